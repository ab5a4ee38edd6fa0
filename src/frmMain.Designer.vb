<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtDirInputBase = New System.Windows.Forms.TextBox
        Me.txtDirOutputBase = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOpenDialogInputDir = New System.Windows.Forms.Button
        Me.btnOpenDialogOutputDir = New System.Windows.Forms.Button
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
        Me.txtNewProjectName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbSrcType = New System.Windows.Forms.GroupBox
        Me.rbSrcJava = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.rbSrcVB6 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2003 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2005 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2008 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2003toJava = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnInfo = New System.Windows.Forms.Button
        Me.selsaTor = New System.Windows.Forms.LinkLabel
        Me.chkOutputUnknownToLabel = New System.Windows.Forms.CheckBox
        Me.gbOption = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.gbSrcType.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDirInputBase
        '
        Me.txtDirInputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirInputBase.Location = New System.Drawing.Point(12, 243)
        Me.txtDirInputBase.MaxLength = 255
        Me.txtDirInputBase.Name = "txtDirInputBase"
        Me.txtDirInputBase.Size = New System.Drawing.Size(403, 19)
        Me.txtDirInputBase.TabIndex = 3
        '
        'txtDirOutputBase
        '
        Me.txtDirOutputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirOutputBase.Location = New System.Drawing.Point(12, 299)
        Me.txtDirOutputBase.MaxLength = 255
        Me.txtDirOutputBase.Name = "txtDirOutputBase"
        Me.txtDirOutputBase.Size = New System.Drawing.Size(403, 19)
        Me.txtDirOutputBase.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "変換元ディレクトリ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 284)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "出力先ディレクトリ"
        '
        'btnOpenDialogInputDir
        '
        Me.btnOpenDialogInputDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogInputDir.Image = CType(resources.GetObject("btnOpenDialogInputDir.Image"), System.Drawing.Image)
        Me.btnOpenDialogInputDir.Location = New System.Drawing.Point(423, 233)
        Me.btnOpenDialogInputDir.Name = "btnOpenDialogInputDir"
        Me.btnOpenDialogInputDir.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogInputDir.TabIndex = 4
        Me.btnOpenDialogInputDir.UseVisualStyleBackColor = True
        '
        'btnOpenDialogOutputDir
        '
        Me.btnOpenDialogOutputDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogOutputDir.Image = CType(resources.GetObject("btnOpenDialogOutputDir.Image"), System.Drawing.Image)
        Me.btnOpenDialogOutputDir.Location = New System.Drawing.Point(423, 289)
        Me.btnOpenDialogOutputDir.Name = "btnOpenDialogOutputDir"
        Me.btnOpenDialogOutputDir.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogOutputDir.TabIndex = 7
        Me.btnOpenDialogOutputDir.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.Location = New System.Drawing.Point(24, 414)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 28)
        Me.btnStart.TabIndex = 11
        Me.btnStart.Text = "実行"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(383, 414)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(80, 28)
        Me.btnEnd.TabIndex = 12
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'txtNewProjectName
        '
        Me.txtNewProjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewProjectName.Location = New System.Drawing.Point(12, 352)
        Me.txtNewProjectName.MaxLength = 255
        Me.txtNewProjectName.Name = "txtNewProjectName"
        Me.txtNewProjectName.Size = New System.Drawing.Size(403, 19)
        Me.txtNewProjectName.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "プロジェクト名"
        '
        'gbSrcType
        '
        Me.gbSrcType.Controls.Add(Me.rbSrcJava)
        Me.gbSrcType.Controls.Add(Me.Label6)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB6)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2003)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2005)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2008)
        Me.gbSrcType.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbSrcType.Location = New System.Drawing.Point(10, 60)
        Me.gbSrcType.Name = "gbSrcType"
        Me.gbSrcType.Size = New System.Drawing.Size(225, 155)
        Me.gbSrcType.TabIndex = 0
        Me.gbSrcType.TabStop = False
        Me.gbSrcType.Text = "変換元ソースの種類"
        '
        'rbSrcJava
        '
        Me.rbSrcJava.AutoSize = True
        Me.rbSrcJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcJava.Location = New System.Drawing.Point(15, 120)
        Me.rbSrcJava.Name = "rbSrcJava"
        Me.rbSrcJava.Size = New System.Drawing.Size(172, 16)
        Me.rbSrcJava.TabIndex = 5
        Me.rbSrcJava.Text = "Java(StrutsWebApp)への変換"
        Me.rbSrcJava.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(27, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "※専用の画面へ遷移します"
        '
        'rbSrcVB6
        '
        Me.rbSrcVB6.AutoSize = True
        Me.rbSrcVB6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB6.Location = New System.Drawing.Point(15, 95)
        Me.rbSrcVB6.Name = "rbSrcVB6"
        Me.rbSrcVB6.Size = New System.Drawing.Size(158, 16)
        Me.rbSrcVB6.TabIndex = 3
        Me.rbSrcVB6.Text = "Microsoft Visual Basic 6.0"
        Me.rbSrcVB6.UseVisualStyleBackColor = True
        '
        'rbSrcVB2003
        '
        Me.rbSrcVB2003.AutoSize = True
        Me.rbSrcVB2003.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2003.Location = New System.Drawing.Point(15, 70)
        Me.rbSrcVB2003.Name = "rbSrcVB2003"
        Me.rbSrcVB2003.Size = New System.Drawing.Size(192, 16)
        Me.rbSrcVB2003.TabIndex = 2
        Me.rbSrcVB2003.Text = "Microsoft Visual Basic.NET 2003"
        Me.rbSrcVB2003.UseVisualStyleBackColor = True
        '
        'rbSrcVB2005
        '
        Me.rbSrcVB2005.AutoSize = True
        Me.rbSrcVB2005.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2005.Location = New System.Drawing.Point(15, 45)
        Me.rbSrcVB2005.Name = "rbSrcVB2005"
        Me.rbSrcVB2005.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2005.TabIndex = 1
        Me.rbSrcVB2005.Text = "Microsoft Visual Basic 2005"
        Me.rbSrcVB2005.UseVisualStyleBackColor = True
        '
        'rbSrcVB2008
        '
        Me.rbSrcVB2008.AutoSize = True
        Me.rbSrcVB2008.Checked = True
        Me.rbSrcVB2008.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2008.Location = New System.Drawing.Point(15, 20)
        Me.rbSrcVB2008.Name = "rbSrcVB2008"
        Me.rbSrcVB2008.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2008.TabIndex = 0
        Me.rbSrcVB2008.TabStop = True
        Me.rbSrcVB2008.Text = "Microsoft Visual Basic 2008"
        Me.rbSrcVB2008.UseVisualStyleBackColor = True
        '
        'rbSrcVB2003toJava
        '
        Me.rbSrcVB2003toJava.AutoSize = True
        Me.rbSrcVB2003toJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2003toJava.Location = New System.Drawing.Point(16, 65)
        Me.rbSrcVB2003toJava.Name = "rbSrcVB2003toJava"
        Me.rbSrcVB2003toJava.Size = New System.Drawing.Size(172, 16)
        Me.rbSrcVB2003toJava.TabIndex = 20
        Me.rbSrcVB2003toJava.Text = "Java(StrutsWebApp)への変換"
        Me.rbSrcVB2003toJava.UseVisualStyleBackColor = True
        Me.rbSrcVB2003toJava.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(0, 387)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(492, 27)
        Me.Label4.TabIndex = 10
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.MediumBlue
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(492, 36)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "プログラムコンバートツール for ASP.NET"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(392, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 28)
        Me.btnHelp.TabIndex = 14
        Me.btnHelp.Text = "　ヘルプ"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(146, 418)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 35)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'btnInfo
        '
        Me.btnInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInfo.Image = CType(resources.GetObject("btnInfo.Image"), System.Drawing.Image)
        Me.btnInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInfo.Location = New System.Drawing.Point(287, 48)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(100, 28)
        Me.btnInfo.TabIndex = 13
        Me.btnInfo.Text = "　　登録情報"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'selsaTor
        '
        Me.selsaTor.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.selsaTor.AutoSize = True
        Me.selsaTor.Location = New System.Drawing.Point(178, 446)
        Me.selsaTor.Name = "selsaTor"
        Me.selsaTor.Size = New System.Drawing.Size(133, 12)
        Me.selsaTor.TabIndex = 16
        Me.selsaTor.TabStop = True
        Me.selsaTor.Text = "http://www.convert-vendor.example/"
        Me.selsaTor.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'chkOutputUnknownToLabel
        '
        Me.chkOutputUnknownToLabel.AutoSize = True
        Me.chkOutputUnknownToLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOutputUnknownToLabel.Location = New System.Drawing.Point(16, 28)
        Me.chkOutputUnknownToLabel.Name = "chkOutputUnknownToLabel"
        Me.chkOutputUnknownToLabel.Size = New System.Drawing.Size(212, 16)
        Me.chkOutputUnknownToLabel.TabIndex = 0
        Me.chkOutputUnknownToLabel.Text = "未対応のコントロールはラベルとして出力"
        Me.chkOutputUnknownToLabel.UseVisualStyleBackColor = True
        '
        'gbOption
        '
        Me.gbOption.Controls.Add(Me.chkOutputUnknownToLabel)
        Me.gbOption.Controls.Add(Me.rbSrcVB2003toJava)
        Me.gbOption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbOption.Location = New System.Drawing.Point(250, 90)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Size = New System.Drawing.Size(235, 100)
        Me.gbOption.TabIndex = 1
        Me.gbOption.TabStop = False
        Me.gbOption.Text = "オプション"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(12, 435)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "テスト用"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(111, 284)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(282, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "※出力先のディレクトリにある情報は全て削除されます"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 466)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.gbOption)
        Me.Controls.Add(Me.selsaTor)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.gbSrcType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNewProjectName)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnOpenDialogOutputDir)
        Me.Controls.Add(Me.btnOpenDialogInputDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDirOutputBase)
        Me.Controls.Add(Me.txtDirInputBase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 500)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プログラムコンバートツール for ASP.NET"
        Me.gbSrcType.ResumeLayout(False)
        Me.gbSrcType.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOption.ResumeLayout(False)
        Me.gbOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDirInputBase As System.Windows.Forms.TextBox
    Friend WithEvents txtDirOutputBase As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOpenDialogInputDir As System.Windows.Forms.Button
    Friend WithEvents btnOpenDialogOutputDir As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtNewProjectName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbSrcType As System.Windows.Forms.GroupBox
    Friend WithEvents rbSrcVB6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2003 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2005 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2008 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents selsaTor As System.Windows.Forms.LinkLabel
    Friend WithEvents chkOutputUnknownToLabel As System.Windows.Forms.CheckBox
    Friend WithEvents gbOption As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents rbSrcVB2003toJava As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rbSrcJava As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
