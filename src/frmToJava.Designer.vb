<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToJava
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToJava))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkExcelIn = New System.Windows.Forms.CheckBox
        Me.lblSrcFrom = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenDialogInputDir = New System.Windows.Forms.Button
        Me.txtDirInputBase = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkExcelOut = New System.Windows.Forms.CheckBox
        Me.lblSrcTo = New System.Windows.Forms.Label
        Me.btnOpenDialogOutputDir = New System.Windows.Forms.Button
        Me.txtDirOutputBase = New System.Windows.Forms.TextBox
        Me.btnEnd = New System.Windows.Forms.Button
        Me.txtConvertNameExcelFile = New System.Windows.Forms.TextBox
        Me.btnStart = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblABC1ToCls = New System.Windows.Forms.Label
        Me.lblABC1ToSub = New System.Windows.Forms.Label
        Me.lblABC2To = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblABC1From = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblABC2From = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblSheet1 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblSheet2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbSrcUse = New System.Windows.Forms.RadioButton
        Me.rbSrcNotUse = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
        Me.Label8 = New System.Windows.Forms.Label
        Me.gbSrcType = New System.Windows.Forms.GroupBox
        Me.rbSrcVB6toJava = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2005toJava = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2008toJava = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2003toJava = New System.Windows.Forms.RadioButton
        Me.rbSrcVB6 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2003 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2005 = New System.Windows.Forms.RadioButton
        Me.rbSrcVB2008 = New System.Windows.Forms.RadioButton
        Me.gbOption = New System.Windows.Forms.GroupBox
        Me.chkOutputUnknownToLabel = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnOpenDialogExcelFile = New System.Windows.Forms.Button
        Me.btnEditingExcelFile = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkTEC = New System.Windows.Forms.LinkLabel
        Me.btnInfo = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtNewPackageName = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbSrcType.SuspendLayout()
        Me.gbOption.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkExcelIn)
        Me.GroupBox1.Controls.Add(Me.lblSrcFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(314, 28)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "↓"
        '
        'btnOpenDialogInputDir
        '
        Me.btnOpenDialogInputDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogInputDir.Image = CType(resources.GetObject("btnOpenDialogInputDir.Image"), System.Drawing.Image)
        Me.btnOpenDialogInputDir.Location = New System.Drawing.Point(423, 194)
        Me.btnOpenDialogInputDir.Name = "btnOpenDialogInputDir"
        Me.btnOpenDialogInputDir.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogInputDir.TabIndex = 4
        Me.btnOpenDialogInputDir.UseVisualStyleBackColor = True
        '
        'txtDirInputBase
        '
        Me.txtDirInputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirInputBase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDirInputBase.Location = New System.Drawing.Point(12, 204)
        Me.txtDirInputBase.MaxLength = 255
        Me.txtDirInputBase.Name = "txtDirInputBase"
        Me.txtDirInputBase.Size = New System.Drawing.Size(403, 19)
        Me.txtDirInputBase.TabIndex = 3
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
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "　ヘルプ"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkExcelOut)
        Me.GroupBox2.Controls.Add(Me.lblSrcTo)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(289, 22)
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
        'btnOpenDialogOutputDir
        '
        Me.btnOpenDialogOutputDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogOutputDir.Image = CType(resources.GetObject("btnOpenDialogOutputDir.Image"), System.Drawing.Image)
        Me.btnOpenDialogOutputDir.Location = New System.Drawing.Point(423, 250)
        Me.btnOpenDialogOutputDir.Name = "btnOpenDialogOutputDir"
        Me.btnOpenDialogOutputDir.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogOutputDir.TabIndex = 7
        Me.btnOpenDialogOutputDir.UseVisualStyleBackColor = True
        '
        'txtDirOutputBase
        '
        Me.txtDirOutputBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirOutputBase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDirOutputBase.Location = New System.Drawing.Point(12, 260)
        Me.txtDirOutputBase.MaxLength = 255
        Me.txtDirOutputBase.Name = "txtDirOutputBase"
        Me.txtDirOutputBase.Size = New System.Drawing.Size(403, 19)
        Me.txtDirOutputBase.TabIndex = 6
        '
        'btnEnd
        '
        Me.btnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(383, 474)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(80, 28)
        Me.btnEnd.TabIndex = 18
        Me.btnEnd.Text = "閉じる"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'txtConvertNameExcelFile
        '
        Me.txtConvertNameExcelFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConvertNameExcelFile.Location = New System.Drawing.Point(6, 13)
        Me.txtConvertNameExcelFile.MaxLength = 255
        Me.txtConvertNameExcelFile.Name = "txtConvertNameExcelFile"
        Me.txtConvertNameExcelFile.Size = New System.Drawing.Size(370, 19)
        Me.txtConvertNameExcelFile.TabIndex = 13
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.Location = New System.Drawing.Point(24, 474)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 28)
        Me.btnStart.TabIndex = 17
        Me.btnStart.Text = "実行"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(0, 447)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(492, 27)
        Me.Label4.TabIndex = 16
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblABC1ToCls)
        Me.GroupBox3.Controls.Add(Me.lblABC1ToSub)
        Me.GroupBox3.Controls.Add(Me.lblABC2To)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.lblABC1From)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.lblABC2From)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.lblSheet1)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblSheet2)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 542)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(485, 48)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙ指定"
        Me.GroupBox3.Visible = False
        '
        'lblABC1ToCls
        '
        Me.lblABC1ToCls.AutoSize = True
        Me.lblABC1ToCls.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblABC1ToCls.Location = New System.Drawing.Point(571, 124)
        Me.lblABC1ToCls.Name = "lblABC1ToCls"
        Me.lblABC1ToCls.Size = New System.Drawing.Size(14, 12)
        Me.lblABC1ToCls.TabIndex = 54
        Me.lblABC1ToCls.Text = "C"
        '
        'lblABC1ToSub
        '
        Me.lblABC1ToSub.AutoSize = True
        Me.lblABC1ToSub.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblABC1ToSub.Location = New System.Drawing.Point(571, 100)
        Me.lblABC1ToSub.Name = "lblABC1ToSub"
        Me.lblABC1ToSub.Size = New System.Drawing.Size(14, 12)
        Me.lblABC1ToSub.TabIndex = 53
        Me.lblABC1ToSub.Text = "B"
        '
        'lblABC2To
        '
        Me.lblABC2To.AutoSize = True
        Me.lblABC2To.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblABC2To.Location = New System.Drawing.Point(571, 73)
        Me.lblABC2To.Name = "lblABC2To"
        Me.lblABC2To.Size = New System.Drawing.Size(14, 12)
        Me.lblABC2To.TabIndex = 52
        Me.lblABC2To.Text = "C"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(443, 124)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(122, 12)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "変換後の列(ｸﾗｽ名)："
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(443, 100)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(119, 12)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "変換後の列(ｻﾌﾞID)："
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(443, 73)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 12)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "変換後の列："
        '
        'lblABC1From
        '
        Me.lblABC1From.AutoSize = True
        Me.lblABC1From.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblABC1From.Location = New System.Drawing.Point(423, 100)
        Me.lblABC1From.Name = "lblABC1From"
        Me.lblABC1From.Size = New System.Drawing.Size(14, 12)
        Me.lblABC1From.TabIndex = 48
        Me.lblABC1From.Text = "A"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(342, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 12)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "変換前の列："
        '
        'lblABC2From
        '
        Me.lblABC2From.AutoSize = True
        Me.lblABC2From.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblABC2From.Location = New System.Drawing.Point(423, 73)
        Me.lblABC2From.Name = "lblABC2From"
        Me.lblABC2From.Size = New System.Drawing.Size(14, 12)
        Me.lblABC2From.TabIndex = 46
        Me.lblABC2From.Text = "B"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(342, 73)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 12)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "変換前の列："
        '
        'lblSheet1
        '
        Me.lblSheet1.AutoSize = True
        Me.lblSheet1.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSheet1.Location = New System.Drawing.Point(237, 100)
        Me.lblSheet1.Name = "lblSheet1"
        Me.lblSheet1.Size = New System.Drawing.Size(39, 12)
        Me.lblSheet1.TabIndex = 44
        Me.lblSheet1.Text = "ｻﾌﾞID"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(107, 100)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(229, 12)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "変換対象シートは、　　　　　　　　　　です。"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.PaleGreen
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Location = New System.Drawing.Point(6, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 20)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "ｻﾌﾞID"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSheet2
        '
        Me.lblSheet2.AutoSize = True
        Me.lblSheet2.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSheet2.Location = New System.Drawing.Point(213, 73)
        Me.lblSheet2.Name = "lblSheet2"
        Me.lblSheet2.Size = New System.Drawing.Size(86, 12)
        Me.lblSheet2.TabIndex = 42
        Me.lblSheet2.Text = "ﾌｫｰﾑｺﾝﾄﾛｰﾙ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(107, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(229, 12)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "変換対象シートは、　　　　　　　　　　です。"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.PaleGreen
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Location = New System.Drawing.Point(6, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 20)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "ﾌｫｰﾑｺﾝﾄﾛｰﾙ"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(37, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(430, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "※変換元ファイルのコントロール名を、日本語から英数字に変換する場合に使用して" & _
            "ください"
        '
        'rbSrcUse
        '
        Me.rbSrcUse.AutoSize = True
        Me.rbSrcUse.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcUse.Location = New System.Drawing.Point(215, 349)
        Me.rbSrcUse.Name = "rbSrcUse"
        Me.rbSrcUse.Size = New System.Drawing.Size(44, 16)
        Me.rbSrcUse.TabIndex = 9
        Me.rbSrcUse.Text = "使う"
        Me.rbSrcUse.UseVisualStyleBackColor = True
        '
        'rbSrcNotUse
        '
        Me.rbSrcNotUse.AutoSize = True
        Me.rbSrcNotUse.Checked = True
        Me.rbSrcNotUse.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcNotUse.Location = New System.Drawing.Point(265, 349)
        Me.rbSrcNotUse.Name = "rbSrcNotUse"
        Me.rbSrcNotUse.Size = New System.Drawing.Size(69, 16)
        Me.rbSrcNotUse.TabIndex = 10
        Me.rbSrcNotUse.TabStop = True
        Me.rbSrcNotUse.Text = "使わない"
        Me.rbSrcNotUse.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 351)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙ指定を"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.CadetBlue
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(492, 36)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "プログラムコンバートツール for Java"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbSrcType
        '
        Me.gbSrcType.Controls.Add(Me.rbSrcVB6toJava)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2005toJava)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2008toJava)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2003toJava)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB6)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2003)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2005)
        Me.gbSrcType.Controls.Add(Me.rbSrcVB2008)
        Me.gbSrcType.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbSrcType.Location = New System.Drawing.Point(10, 60)
        Me.gbSrcType.Name = "gbSrcType"
        Me.gbSrcType.Size = New System.Drawing.Size(225, 116)
        Me.gbSrcType.TabIndex = 0
        Me.gbSrcType.TabStop = False
        Me.gbSrcType.Text = "変換元ソースの種類"
        '
        'rbSrcVB6toJava
        '
        Me.rbSrcVB6toJava.AutoSize = True
        Me.rbSrcVB6toJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB6toJava.Location = New System.Drawing.Point(15, 95)
        Me.rbSrcVB6toJava.Name = "rbSrcVB6toJava"
        Me.rbSrcVB6toJava.Size = New System.Drawing.Size(158, 16)
        Me.rbSrcVB6toJava.TabIndex = 3
        Me.rbSrcVB6toJava.Text = "Microsoft Visual Basic 6.0"
        Me.rbSrcVB6toJava.UseVisualStyleBackColor = True
        '
        'rbSrcVB2005toJava
        '
        Me.rbSrcVB2005toJava.AutoSize = True
        Me.rbSrcVB2005toJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2005toJava.Location = New System.Drawing.Point(15, 45)
        Me.rbSrcVB2005toJava.Name = "rbSrcVB2005toJava"
        Me.rbSrcVB2005toJava.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2005toJava.TabIndex = 1
        Me.rbSrcVB2005toJava.Text = "Microsoft Visual Basic 2005"
        Me.rbSrcVB2005toJava.UseVisualStyleBackColor = True
        '
        'rbSrcVB2008toJava
        '
        Me.rbSrcVB2008toJava.AutoSize = True
        Me.rbSrcVB2008toJava.Checked = True
        Me.rbSrcVB2008toJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2008toJava.Location = New System.Drawing.Point(15, 20)
        Me.rbSrcVB2008toJava.Name = "rbSrcVB2008toJava"
        Me.rbSrcVB2008toJava.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2008toJava.TabIndex = 0
        Me.rbSrcVB2008toJava.TabStop = True
        Me.rbSrcVB2008toJava.Text = "Microsoft Visual Basic 2008"
        Me.rbSrcVB2008toJava.UseVisualStyleBackColor = True
        '
        'rbSrcVB2003toJava
        '
        Me.rbSrcVB2003toJava.AutoSize = True
        Me.rbSrcVB2003toJava.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2003toJava.Location = New System.Drawing.Point(15, 70)
        Me.rbSrcVB2003toJava.Name = "rbSrcVB2003toJava"
        Me.rbSrcVB2003toJava.Size = New System.Drawing.Size(192, 16)
        Me.rbSrcVB2003toJava.TabIndex = 2
        Me.rbSrcVB2003toJava.Text = "Microsoft Visual Basic.NET 2003"
        Me.rbSrcVB2003toJava.UseVisualStyleBackColor = True
        '
        'rbSrcVB6
        '
        Me.rbSrcVB6.AutoSize = True
        Me.rbSrcVB6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB6.Location = New System.Drawing.Point(76, 100)
        Me.rbSrcVB6.Name = "rbSrcVB6"
        Me.rbSrcVB6.Size = New System.Drawing.Size(158, 16)
        Me.rbSrcVB6.TabIndex = 3
        Me.rbSrcVB6.Text = "Microsoft Visual Basic 6.0"
        Me.rbSrcVB6.UseVisualStyleBackColor = True
        Me.rbSrcVB6.Visible = False
        '
        'rbSrcVB2003
        '
        Me.rbSrcVB2003.AutoSize = True
        Me.rbSrcVB2003.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2003.Location = New System.Drawing.Point(81, 94)
        Me.rbSrcVB2003.Name = "rbSrcVB2003"
        Me.rbSrcVB2003.Size = New System.Drawing.Size(192, 16)
        Me.rbSrcVB2003.TabIndex = 2
        Me.rbSrcVB2003.Text = "Microsoft Visual Basic.NET 2003"
        Me.rbSrcVB2003.UseVisualStyleBackColor = True
        Me.rbSrcVB2003.Visible = False
        '
        'rbSrcVB2005
        '
        Me.rbSrcVB2005.AutoSize = True
        Me.rbSrcVB2005.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2005.Location = New System.Drawing.Point(81, 94)
        Me.rbSrcVB2005.Name = "rbSrcVB2005"
        Me.rbSrcVB2005.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2005.TabIndex = 1
        Me.rbSrcVB2005.Text = "Microsoft Visual Basic 2005"
        Me.rbSrcVB2005.UseVisualStyleBackColor = True
        Me.rbSrcVB2005.Visible = False
        '
        'rbSrcVB2008
        '
        Me.rbSrcVB2008.AutoSize = True
        Me.rbSrcVB2008.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSrcVB2008.Location = New System.Drawing.Point(91, 94)
        Me.rbSrcVB2008.Name = "rbSrcVB2008"
        Me.rbSrcVB2008.Size = New System.Drawing.Size(168, 16)
        Me.rbSrcVB2008.TabIndex = 0
        Me.rbSrcVB2008.Text = "Microsoft Visual Basic 2008"
        Me.rbSrcVB2008.UseVisualStyleBackColor = True
        Me.rbSrcVB2008.Visible = False
        '
        'gbOption
        '
        Me.gbOption.Controls.Add(Me.chkOutputUnknownToLabel)
        Me.gbOption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbOption.Location = New System.Drawing.Point(250, 90)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Size = New System.Drawing.Size(235, 100)
        Me.gbOption.TabIndex = 1
        Me.gbOption.TabStop = False
        Me.gbOption.Text = "オプション"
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
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "変換元ディレクトリ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 245)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "出力先ディレクトリ"
        '
        'btnOpenDialogExcelFile
        '
        Me.btnOpenDialogExcelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDialogExcelFile.Image = CType(resources.GetObject("btnOpenDialogExcelFile.Image"), System.Drawing.Image)
        Me.btnOpenDialogExcelFile.Location = New System.Drawing.Point(384, 6)
        Me.btnOpenDialogExcelFile.Name = "btnOpenDialogExcelFile"
        Me.btnOpenDialogExcelFile.Size = New System.Drawing.Size(32, 32)
        Me.btnOpenDialogExcelFile.TabIndex = 14
        Me.btnOpenDialogExcelFile.UseVisualStyleBackColor = True
        '
        'btnEditingExcelFile
        '
        Me.btnEditingExcelFile.AutoSize = True
        Me.btnEditingExcelFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEditingExcelFile.Location = New System.Drawing.Point(6, 34)
        Me.btnEditingExcelFile.Name = "btnEditingExcelFile"
        Me.btnEditingExcelFile.Size = New System.Drawing.Size(131, 23)
        Me.btnEditingExcelFile.TabIndex = 15
        Me.btnEditingExcelFile.Text = "指定したExcelの編集"
        Me.btnEditingExcelFile.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnOpenDialogExcelFile)
        Me.GroupBox4.Controls.Add(Me.btnEditingExcelFile)
        Me.GroupBox4.Controls.Add(Me.txtConvertNameExcelFile)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(39, 383)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 59)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙ指定"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(146, 478)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 35)
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'lnkTEC
        '
        Me.lnkTEC.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lnkTEC.AutoSize = True
        Me.lnkTEC.Location = New System.Drawing.Point(178, 506)
        Me.lnkTEC.Name = "lnkTEC"
        Me.lnkTEC.Size = New System.Drawing.Size(133, 12)
        Me.lnkTEC.TabIndex = 21
        Me.lnkTEC.TabStop = True
        Me.lnkTEC.Text = "http://www.vendor.example/"
        Me.lnkTEC.VisitedLinkColor = System.Drawing.Color.Blue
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
        Me.btnInfo.TabIndex = 19
        Me.btnInfo.Text = "　　登録情報"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(111, 245)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(282, 12)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "※出力先のディレクトリにある情報は全て削除されます"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 297)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 12)
        Me.Label13.TabIndex = 59
        Me.Label13.Text = "パッケージ名"
        '
        'txtNewPackageName
        '
        Me.txtNewPackageName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewPackageName.Location = New System.Drawing.Point(12, 313)
        Me.txtNewPackageName.Name = "txtNewPackageName"
        Me.txtNewPackageName.Size = New System.Drawing.Size(403, 19)
        Me.txtNewPackageName.TabIndex = 8
        '
        'frmToJava
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 526)
        Me.Controls.Add(Me.txtNewPackageName)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.lnkTEC)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.gbOption)
        Me.Controls.Add(Me.gbSrcType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnOpenDialogOutputDir)
        Me.Controls.Add(Me.btnOpenDialogInputDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDirOutputBase)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDirInputBase)
        Me.Controls.Add(Me.rbSrcNotUse)
        Me.Controls.Add(Me.rbSrcUse)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 560)
        Me.Name = "frmToJava"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プログラムコンバートツール for Java"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbSrcType.ResumeLayout(False)
        Me.gbSrcType.PerformLayout()
        Me.gbOption.ResumeLayout(False)
        Me.gbOption.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtConvertNameExcelFile As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkExcelOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelIn As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblSheet2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblABC1From As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblABC2From As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblSheet1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblABC1ToCls As System.Windows.Forms.Label
    Friend WithEvents lblABC1ToSub As System.Windows.Forms.Label
    Friend WithEvents lblABC2To As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbSrcUse As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcNotUse As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOpenDialogInputDir As System.Windows.Forms.Button
    Friend WithEvents btnOpenDialogOutputDir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gbSrcType As System.Windows.Forms.GroupBox
    Friend WithEvents rbSrcVB2003toJava As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2003 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2005 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2008 As System.Windows.Forms.RadioButton
    Friend WithEvents gbOption As System.Windows.Forms.GroupBox
    Friend WithEvents chkOutputUnknownToLabel As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnOpenDialogExcelFile As System.Windows.Forms.Button
    Friend WithEvents btnEditingExcelFile As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkTEC As System.Windows.Forms.LinkLabel
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNewPackageName As System.Windows.Forms.TextBox
    Friend WithEvents rbSrcVB2008toJava As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB2005toJava As System.Windows.Forms.RadioButton
    Friend WithEvents rbSrcVB6toJava As System.Windows.Forms.RadioButton
End Class
