<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistInfo))
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.txtLastYMD = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.btnRegist = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lnkTEC = New System.Windows.Forms.LinkLabel
        Me.lblSystemVersionTitle = New System.Windows.Forms.Label
        Me.txtSystemVersion = New System.Windows.Forms.TextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Location = New System.Drawing.Point(543, 194)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(76, 27)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(7, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(408, 24)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "プログラムコンバートツール for ASP.NET"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 182)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 35)
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtKey)
        Me.Panel1.Controls.Add(Me.txtLastYMD)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.btnRegist)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(5, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(614, 140)
        Me.Panel1.TabIndex = 0
        '
        'txtKey
        '
        Me.txtKey.AllowDrop = True
        Me.txtKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKey.Location = New System.Drawing.Point(15, 105)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(482, 19)
        Me.txtKey.TabIndex = 4
        '
        'txtLastYMD
        '
        Me.txtLastYMD.BackColor = System.Drawing.Color.LightYellow
        Me.txtLastYMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastYMD.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLastYMD.ForeColor = System.Drawing.Color.Red
        Me.txtLastYMD.Location = New System.Drawing.Point(110, 57)
        Me.txtLastYMD.Name = "txtLastYMD"
        Me.txtLastYMD.ReadOnly = True
        Me.txtLastYMD.Size = New System.Drawing.Size(111, 23)
        Me.txtLastYMD.TabIndex = 3
        Me.txtLastYMD.WordWrap = False
        '
        'txtID
        '
        Me.txtID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID.BackColor = System.Drawing.Color.LightYellow
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtID.ForeColor = System.Drawing.Color.Red
        Me.txtID.Location = New System.Drawing.Point(110, 21)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(468, 23)
        Me.txtID.TabIndex = 1
        Me.txtID.WordWrap = False
        '
        'btnRegist
        '
        Me.btnRegist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegist.BackColor = System.Drawing.SystemColors.Control
        Me.btnRegist.Location = New System.Drawing.Point(503, 102)
        Me.btnRegist.Name = "btnRegist"
        Me.btnRegist.Size = New System.Drawing.Size(102, 25)
        Me.btnRegist.TabIndex = 5
        Me.btnRegist.Text = "ライセンス登録"
        Me.btnRegist.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(38, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "有効期限："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ライセンスＩＤ："
        '
        'lnkTEC
        '
        Me.lnkTEC.AutoSize = True
        Me.lnkTEC.Location = New System.Drawing.Point(43, 212)
        Me.lnkTEC.Name = "lnkTEC"
        Me.lnkTEC.Size = New System.Drawing.Size(133, 12)
        Me.lnkTEC.TabIndex = 1
        Me.lnkTEC.TabStop = True
        Me.lnkTEC.Text = _URL_TEC
        Me.lnkTEC.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblSystemVersionTitle
        '
        Me.lblSystemVersionTitle.AutoSize = True
        Me.lblSystemVersionTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblSystemVersionTitle.Location = New System.Drawing.Point(470, 14)
        Me.lblSystemVersionTitle.Name = "lblSystemVersionTitle"
        Me.lblSystemVersionTitle.Size = New System.Drawing.Size(50, 12)
        Me.lblSystemVersionTitle.TabIndex = 17
        Me.lblSystemVersionTitle.Text = "Version："
        '
        'txtSystemVersion
        '
        Me.txtSystemVersion.BackColor = System.Drawing.Color.LightCyan
        Me.txtSystemVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSystemVersion.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSystemVersion.ForeColor = System.Drawing.Color.Blue
        Me.txtSystemVersion.Location = New System.Drawing.Point(522, 10)
        Me.txtSystemVersion.Name = "txtSystemVersion"
        Me.txtSystemVersion.ReadOnly = True
        Me.txtSystemVersion.Size = New System.Drawing.Size(97, 16)
        Me.txtSystemVersion.TabIndex = 18
        Me.txtSystemVersion.TabStop = False
        Me.txtSystemVersion.Text = "x.x.x.xxxxx"
        '
        'frmRegistInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(623, 231)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSystemVersion)
        Me.Controls.Add(Me.lblSystemVersionTitle)
        Me.Controls.Add(Me.lnkTEC)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnClose)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents txtLastYMD As System.Windows.Forms.TextBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents btnRegist As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkTEC As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSystemVersionTitle As System.Windows.Forms.Label
    Friend WithEvents txtSystemVersion As System.Windows.Forms.TextBox
End Class
