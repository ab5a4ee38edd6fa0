<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToJava_old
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToJava_old))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkExcelIn = New System.Windows.Forms.CheckBox
        Me.txtDirInputBase = New System.Windows.Forms.TextBox
        Me.lblSrcFrom = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkExcelOut = New System.Windows.Forms.CheckBox
        Me.txtDirOutputBase = New System.Windows.Forms.TextBox
        Me.lblSrcTo = New System.Windows.Forms.Label
        Me.btnEnd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenDialogExcelFile = New System.Windows.Forms.Button
        Me.txtConvertNameExcelFile = New System.Windows.Forms.TextBox
        Me.btnStart = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSheet1 = New System.Windows.Forms.ComboBox
        Me.cboABC1From = New System.Windows.Forms.ComboBox
        Me.cboABC1ToSub = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboABC1ToCls = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboABC2To = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboABC2From = New System.Windows.Forms.ComboBox
        Me.cboSheet2 = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExcelIn)
        Me.GroupBox1.Controls.Add(Me.txtDirInputBase)
        Me.GroupBox1.Controls.Add(Me.lblSrcFrom)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 65)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "変換元情報"
        '
        'chkExcelIn
        '
        Me.chkExcelIn.AutoSize = True
        Me.chkExcelIn.Location = New System.Drawing.Point(210, 20)
        Me.chkExcelIn.Name = "chkExcelIn"
        Me.chkExcelIn.Size = New System.Drawing.Size(213, 16)
        Me.chkExcelIn.TabIndex = 9
        Me.chkExcelIn.Text = "中間ファイルをExcelから生成(暫定)"
        Me.chkExcelIn.UseVisualStyleBackColor = True
        Me.chkExcelIn.Visible = False
        '
        'txtDirInputBase
        '
        Me.txtDirInputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirInputBase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDirInputBase.Location = New System.Drawing.Point(10, 40)
        Me.txtDirInputBase.MaxLength = 255
        Me.txtDirInputBase.Name = "txtDirInputBase"
        Me.txtDirInputBase.ReadOnly = True
        Me.txtDirInputBase.Size = New System.Drawing.Size(665, 19)
        Me.txtDirInputBase.TabIndex = 4
        '
        'lblSrcFrom
        '
        Me.lblSrcFrom.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblSrcFrom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSrcFrom.ForeColor = System.Drawing.Color.White
        Me.lblSrcFrom.Location = New System.Drawing.Point(10, 15)
        Me.lblSrcFrom.Name = "lblSrcFrom"
        Me.lblSrcFrom.Size = New System.Drawing.Size(190, 20)
        Me.lblSrcFrom.TabIndex = 0
        Me.lblSrcFrom.Text = "Label1"
        Me.lblSrcFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkExcelOut)
        Me.GroupBox2.Controls.Add(Me.txtDirOutputBase)
        Me.GroupBox2.Controls.Add(Me.lblSrcTo)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(680, 65)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "出力先情報"
        '
        'chkExcelOut
        '
        Me.chkExcelOut.AutoSize = True
        Me.chkExcelOut.Location = New System.Drawing.Point(210, 20)
        Me.chkExcelOut.Name = "chkExcelOut"
        Me.chkExcelOut.Size = New System.Drawing.Size(193, 16)
        Me.chkExcelOut.TabIndex = 8
        Me.chkExcelOut.Text = "中間ファイルをExcel出力(暫定)"
        Me.chkExcelOut.UseVisualStyleBackColor = True
        Me.chkExcelOut.Visible = False
        '
        'txtDirOutputBase
        '
        Me.txtDirOutputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirOutputBase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDirOutputBase.Location = New System.Drawing.Point(10, 40)
        Me.txtDirOutputBase.MaxLength = 255
        Me.txtDirOutputBase.Name = "txtDirOutputBase"
        Me.txtDirOutputBase.ReadOnly = True
        Me.txtDirOutputBase.Size = New System.Drawing.Size(665, 19)
        Me.txtDirOutputBase.TabIndex = 7
        '
        'lblSrcTo
        '
        Me.lblSrcTo.BackColor = System.Drawing.Color.Gold
        Me.lblSrcTo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSrcTo.ForeColor = System.Drawing.Color.White
        Me.lblSrcTo.Location = New System.Drawing.Point(10, 15)
        Me.lblSrcTo.Name = "lblSrcTo"
        Me.lblSrcTo.Size = New System.Drawing.Size(190, 20)
        Me.lblSrcTo.TabIndex = 0
        Me.lblSrcTo.Text = "Label1"
        Me.lblSrcTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(590, 420)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(90, 25)
        Me.btnEnd.TabIndex = 2
        Me.btnEnd.Text = "閉じる"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "↓"
        '
        'btnOpenDialogExcelFile
        '
        Me.btnOpenDialogExcelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogExcelFile.Image = CType(resources.GetObject("btnOpenDialogExcelFile.Image"), System.Drawing.Image)
        Me.btnOpenDialogExcelFile.Location = New System.Drawing.Point(640, 15)
        Me.btnOpenDialogExcelFile.Name = "btnOpenDialogExcelFile"
        Me.btnOpenDialogExcelFile.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogExcelFile.TabIndex = 24
        Me.btnOpenDialogExcelFile.UseVisualStyleBackColor = True
        '
        'txtConvertNameExcelFile
        '
        Me.txtConvertNameExcelFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConvertNameExcelFile.Location = New System.Drawing.Point(10, 25)
        Me.txtConvertNameExcelFile.MaxLength = 255
        Me.txtConvertNameExcelFile.Name = "txtConvertNameExcelFile"
        Me.txtConvertNameExcelFile.Size = New System.Drawing.Size(630, 19)
        Me.txtConvertNameExcelFile.TabIndex = 23
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(10, 420)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(90, 25)
        Me.btnStart.TabIndex = 28
        Me.btnStart.Text = "実行"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(110, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 12)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "変換対象シート"
        '
        'cboSheet1
        '
        Me.cboSheet1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSheet1.FormattingEnabled = True
        Me.cboSheet1.Location = New System.Drawing.Point(200, 80)
        Me.cboSheet1.Name = "cboSheet1"
        Me.cboSheet1.Size = New System.Drawing.Size(115, 20)
        Me.cboSheet1.TabIndex = 30
        '
        'cboABC1From
        '
        Me.cboABC1From.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABC1From.FormattingEnabled = True
        Me.cboABC1From.Location = New System.Drawing.Point(405, 80)
        Me.cboABC1From.Name = "cboABC1From"
        Me.cboABC1From.Size = New System.Drawing.Size(55, 20)
        Me.cboABC1From.TabIndex = 31
        '
        'cboABC1ToSub
        '
        Me.cboABC1ToSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABC1ToSub.FormattingEnabled = True
        Me.cboABC1ToSub.Location = New System.Drawing.Point(595, 80)
        Me.cboABC1ToSub.Name = "cboABC1ToSub"
        Me.cboABC1ToSub.Size = New System.Drawing.Size(55, 20)
        Me.cboABC1ToSub.TabIndex = 32
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(105, 420)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(480, 25)
        Me.Label4.TabIndex = 33
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cboABC1ToCls)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cboABC2To)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cboABC2From)
        Me.GroupBox3.Controls.Add(Me.cboSheet2)
        Me.GroupBox3.Controls.Add(Me.txtConvertNameExcelFile)
        Me.GroupBox3.Controls.Add(Me.btnOpenDialogExcelFile)
        Me.GroupBox3.Controls.Add(Me.cboABC1ToSub)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cboABC1From)
        Me.GroupBox3.Controls.Add(Me.cboSheet1)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(5, 175)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(680, 135)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙ指定"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(475, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(115, 12)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "変換後の列(ｸﾗｽ名)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(475, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 12)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "変換後の列(ｻﾌﾞID)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(475, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 12)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "変換後の列"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(330, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 12)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "変換前の列"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(330, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 12)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "変換前の列"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.PaleGreen
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Location = New System.Drawing.Point(10, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 20)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "ｻﾌﾞID"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboABC1ToCls
        '
        Me.cboABC1ToCls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABC1ToCls.FormattingEnabled = True
        Me.cboABC1ToCls.Location = New System.Drawing.Point(595, 105)
        Me.cboABC1ToCls.Name = "cboABC1ToCls"
        Me.cboABC1ToCls.Size = New System.Drawing.Size(55, 20)
        Me.cboABC1ToCls.TabIndex = 39
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.PaleGreen
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Location = New System.Drawing.Point(10, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 20)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "ﾌｫｰﾑｺﾝﾄﾛｰﾙ"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboABC2To
        '
        Me.cboABC2To.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABC2To.FormattingEnabled = True
        Me.cboABC2To.Location = New System.Drawing.Point(595, 55)
        Me.cboABC2To.Name = "cboABC2To"
        Me.cboABC2To.Size = New System.Drawing.Size(55, 20)
        Me.cboABC2To.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 12)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "変換対象シート"
        '
        'cboABC2From
        '
        Me.cboABC2From.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABC2From.FormattingEnabled = True
        Me.cboABC2From.Location = New System.Drawing.Point(405, 55)
        Me.cboABC2From.Name = "cboABC2From"
        Me.cboABC2From.Size = New System.Drawing.Size(55, 20)
        Me.cboABC2From.TabIndex = 35
        '
        'cboSheet2
        '
        Me.cboSheet2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSheet2.FormattingEnabled = True
        Me.cboSheet2.Location = New System.Drawing.Point(200, 55)
        Me.cboSheet2.Name = "cboSheet2"
        Me.cboSheet2.Size = New System.Drawing.Size(115, 20)
        Me.cboSheet2.TabIndex = 34
        '
        'frmToJava_old
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 453)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmToJava_old"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Java(StrutsWebApplication)への変換設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSrcFrom As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSrcTo As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDirInputBase As System.Windows.Forms.TextBox
    Friend WithEvents txtDirOutputBase As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenDialogExcelFile As System.Windows.Forms.Button
    Friend WithEvents txtConvertNameExcelFile As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSheet1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboABC1From As System.Windows.Forms.ComboBox
    Friend WithEvents cboABC1ToSub As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboABC2To As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboABC2From As System.Windows.Forms.ComboBox
    Friend WithEvents cboSheet2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboABC1ToCls As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkExcelOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelIn As System.Windows.Forms.CheckBox
End Class
