' Converts a tree of source files into Java and related output, driven by this form. A Start click
' first saves the settings to profile keys. It then validates and normalizes the folders and
' package name, deletes the output folder, and loads the optional control-name workbook into the
' two shared Common tables. Last, it walks the input tree recursively. Each file is matched by
' extension against the selected source kind, and a ConvertBaseClass subclass turns it into a work
' table, an optional workbook and finally source. frmMain.blnOutputEnd, shared with frmMain, ends
' the walk after one converted file when no license is present.
Option Strict Off
Imports System.Text.RegularExpressions
Imports System.IO
Public Class frmToJava

    ''' <summary>
    ''' Copies both folder paths back into frmMain's text boxes before closing, so the main form
    ''' shows the folders last used here. If anything throws, the form stays open and the message is
    ''' shown instead.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            frmMain.txtDirInputBase.Text = txtDirInputBase.Text
            frmMain.txtDirOutputBase.Text = txtDirOutputBase.Text
            Me.Close()
        Catch ex As Exception
            ' Every handler in this form catches its own exceptions and reports them in a critical
            ' box titled with the form caption, so a failure never escapes the event.
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one conversion in a fixed order: save settings, confirm deletion, warn about the trial
    ''' limit, validate with ExecCheck, delete the output folder, load the mapping workbook, then
    ''' convert. Each confirmation or check that fails returns before anything on disk is touched.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Try
            ' These hold the user's package name and mapping path, because both text boxes are
            ' changed temporarily below and restored once ConvertDir returns.
            Dim SavesPackageName As String
            Dim SavesExcelFileName As String

            'Profileに現在の情報を書き込む
            frmRegistInfo.XSetProfile("TextBox1", Me.txtDirInputBase.Text)
            frmRegistInfo.XSetProfile("TextBox2", Me.txtDirOutputBase.Text)
            frmRegistInfo.XSetProfile("TextBox5", Me.txtConvertNameExcelFile.Text)
            frmRegistInfo.XSetProfile("RadioButton6", Me.rbSrcUse.Checked.ToString)
            frmRegistInfo.XSetProfile("RadioButton7", Me.rbSrcNotUse.Checked.ToString)
            frmRegistInfo.XSetProfile("TextBox6", Me.txtNewPackageName.Text)
            frmRegistInfo.XSetProfile("CheckBox2", Me.chkOutputUnknownToLabel.Checked.ToString)

            ' DefaultButton2 makes Cancel the default, so pressing Enter aborts. This question is
            ' asked before ExecCheck, so the user confirms the deletion even when validation then
            ' fails.
            If MsgBoxResult.Cancel = _
                MsgBox("出力先のディレクトリにある情報は全て削除されます、よろしいですか？", _
                       MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text) Then Return

            ' The one-file limit announced here is enforced in ConvertFile, which sets
            ' frmMain.blnOutputEnd after the first converted file when there is no license.
            If Not frmMain.HasLicense() Then
                If MsgBoxResult.Cancel = MsgBox("試用版です。１ファイルのみ変換されます。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical, Me.Text) Then
                    Return
                End If
            End If

            ' ExecCheck may trim the folder text boxes, make the output path absolute and create
            ' the output folder, so the deletion below uses the normalized path.
            If Not ExecCheck() Then Return

            ' Removes the output folder and everything in it, including the folder itself.
            ' ExecCheck has already rejected any output folder that contains or lies inside the
            ' input folder. If the folder is missing, the exception lands in the Catch below.
            Directory.Delete(txtDirOutputBase.Text, True)

            'ｺﾝﾄﾛｰﾙ名称変換ファイルを存在しないことにして処理をすすめる
            'ファイルの読み込みに時間がかかるため
            SavesExcelFileName = Me.txtConvertNameExcelFile.Text
            ' Blanking the path makes convertNameExcelFile return at once with empty tables. It
            ' also means ConvertFile passes an empty path to the converters. The saved path is put
            ' back after ConvertDir.
            If Me.rbSrcNotUse.Checked Then
                Me.txtConvertNameExcelFile.Text = ""
            End If

            'ｺﾝﾄﾛｰﾙ名称変換ファイルを読み込む
            If convertNameExcelFile() = False Then Return

            'ファイルコンバートループを制御するフラグを初期化
            frmMain.blnOutputEnd = False

            'パッケージ名に"."がない場合、追加する
            SavesPackageName = Me.txtNewPackageName.Text

            ' Example: "com.example" becomes "com.example." and "com.example." stays unchanged, so
            ' the converters always receive a name that ends in a dot.
            If Me.txtNewPackageName.Text.Trim.EndsWith(".") = False Then
                Me.txtNewPackageName.Text = Me.txtNewPackageName.Text + "."
            End If

            'ファイルコンバートループ開始
            Me.Label4.Text = "実行中です。しばらくお待ちください。"
            ' The wait cursor and DoEvents let the status label repaint before ConvertDir blocks
            ' the UI thread for the whole walk.
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            ' Both branches restore the package name and mapping path, so the temporary values
            ' never stay in the form after a normal finish. The Catch path below resets only the
            ' cursor and the label.
            If ConvertDir(txtDirInputBase.Text, txtDirOutputBase.Text) Then
                Me.txtNewPackageName.Text = SavesPackageName
                If Me.rbSrcNotUse.Checked Then
                    Me.txtConvertNameExcelFile.Text = SavesExcelFileName
                End If
                Cursor.Current = Cursors.Default
                MsgBox("コンバートが終了しました。", MsgBoxStyle.Information, Me.Text)
                Me.Label4.Text = ""
            Else
                Me.txtNewPackageName.Text = SavesPackageName
                If Me.rbSrcNotUse.Checked Then
                    Me.txtConvertNameExcelFile.Text = SavesExcelFileName
                End If
                Cursor.Current = Cursors.Default
                MsgBox("コンバートに失敗しました。", MsgBoxStyle.Information, Me.Text)
                Me.Label4.Text = ""
            End If

        Catch ex As Exception
            ' Exceptions thrown by Directory.Delete, Excel automation or validation all end here,
            ' after the output folder may already have been removed.
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
            Cursor.Current = Cursors.Default
            Me.Label4.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' A path that does not exist becomes an empty SelectedPath, so the dialog opens at its default
    ''' location rather than failing.
    ''' </summary>
    Private Sub btnOpenDialogInputDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.Click
        Try
            '現在入力されているパスをFolderBrowserDialog1の初期パスに設定
            If System.IO.Directory.Exists(txtDirInputBase.Text) Then
                FolderBrowserDialog1.SelectedPath = Me.txtDirInputBase.Text
            Else
                FolderBrowserDialog1.SelectedPath = ""
            End If

            'FolderBrowserDialog1ダイアログを表示する
            If System.Windows.Forms.DialogResult.OK = FolderBrowserDialog1.ShowDialog Then
                '選択されたディレクトリをセットする
                Me.txtDirInputBase.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the input-folder dialog for the output folder text box.
    ''' </summary>
    Private Sub btnOpenDialogOutputDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.Click
        Try
            '現在入力されているパスをFolderBrowserDialog2の初期パスに設定
            If System.IO.Directory.Exists(txtDirOutputBase.Text) Then
                FolderBrowserDialog2.SelectedPath = Me.txtDirOutputBase.Text
            Else
                FolderBrowserDialog2.SelectedPath = ""
            End If

            'FolderBrowserDialog2ダイアログを表示する
            If System.Windows.Forms.DialogResult.OK = FolderBrowserDialog2.ShowDialog Then
                '選択されたディレクトリをセットする
                Me.txtDirOutputBase.Text = FolderBrowserDialog2.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' コントロール変換Excelの存在チェックと読み込み
    ''' </summary>
    ''' <returns>処理結果</returns>
    Private Function convertNameExcelFile() As Boolean
        ' Rebuilds Common.exNameConvDT1 and exNameConvDT2 on every call, so a previous run's
        ' mapping never carries over. The sheet names come from lblSheet1 and lblSheet2, and the
        ' column letters from the lblABC labels. It returns True with empty tables when no path is
        ' given. It returns False, after a message and with Excel shut down, when the file, either
        ' sheet or the headers are wrong.
        Dim objSheet As Object
        Dim blnRetShtExistFromName As Boolean
        Dim blnRetShtExistToName As Boolean
        Dim drowParam As DataRow
        Dim i As Integer
        Dim intSheetCount As Integer

        ' The first sheet fills Before, After1 and After2 for each row. The second table gets only
        ' Before and After1, so its After2 stays null.
        Common.exNameConvDT1 = New DataTable()
        Common.exNameConvDT1.Columns.Add("Before", GetType(System.String))      '変換前
        Common.exNameConvDT1.Columns.Add("After1", GetType(System.String))      '変換後１
        Common.exNameConvDT1.Columns.Add("After2", GetType(System.String))      '変換後２

        Common.exNameConvDT2 = New DataTable()
        Common.exNameConvDT2.Columns.Add("Before", GetType(System.String))      '変換前
        Common.exNameConvDT2.Columns.Add("After1", GetType(System.String))      '変換後１
        Common.exNameConvDT2.Columns.Add("After2", GetType(System.String))      '変換後２

        'Excelファイル名がない場合は、終了
        If txtConvertNameExcelFile.Text.Trim.Length = 0 Then
            ' An empty or blank path means no mapping is used, and both tables are left with
            ' columns but no rows.
            Return True
        End If

        'Excelファイルが存在するとき
        If IO.File.Exists(txtConvertNameExcelFile.Text) Then
            'Nothing
        Else
            ' Only existence is checked here; whether the file is a readable workbook shows up
            ' when Excel opens it.
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙが存在しません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If

        '名称変換Excelファイルを読み込む
        Label4.Text = "名称変換Excelファイルを読み込んでいます..."
        Application.DoEvents()
        Dim excel As Object
        Dim strExcelFileName As String
        Dim xlbook As Object
        strExcelFileName = txtConvertNameExcelFile.Text
        ' Late-bound COM automation needs Excel to be installed, and it works only because Option
        ' Strict is Off. If CreateObject throws, the error reaches btnStart_Click's Catch.
        excel = CreateObject("Excel.Application")

        ' The third argument opens the workbook read-only. Because this Excel instance was just
        ' created, ActiveWorkbook is the workbook just opened.
        excel.Workbooks.Open(strExcelFileName, , True)
        xlbook = excel.ActiveWorkbook

        intSheetCount = xlbook.Sheets.Count
        blnRetShtExistFromName = False
        blnRetShtExistToName = False
        ' Excel sheet indexes start at 1. The loop stops early once both names have been found,
        ' and each name is compared with its label text after trimming.
        For i = 1 To intSheetCount
            If xlbook.Sheets(i).Name = lblSheet1.Text.Trim Then
                blnRetShtExistFromName = True
            End If
            If xlbook.Sheets(i).Name = lblSheet2.Text.Trim Then
                blnRetShtExistToName = True
            End If

            If blnRetShtExistFromName And blnRetShtExistToName Then Exit For
        Next

        ' Both sheets must exist. A workbook that has only one of them is rejected just like one
        ' that has neither.
        If Not (blnRetShtExistFromName And blnRetShtExistToName) Then
            MsgBox("シート名に、「ｻﾌﾞID」及び「ﾌｫｰﾑｺﾝﾄﾛｰﾙ」が存在しません", _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   Me.Text)
            ' Turning DisplayAlerts off around Close suppresses any save prompt. Quit then ends
            ' the hidden Excel instance this function created.
            excel.DisplayAlerts = False
            xlbook.Close()
            xlbook = Nothing
            excel.DisplayAlerts = True
            excel.Quit()
            excel = Nothing
            Label4.Text = ""
            Application.DoEvents()
            Return False
        End If

        '★変換前と変換後名称が明記されていなかった場合は脱退
        blnRetShtExistFromName = False
        blnRetShtExistToName = False

        ' The flags are reused here to record whether each sheet's header row is valid.
        objSheet = xlbook.Sheets(lblSheet1.Text.Trim)

        ' The first sheet's headers sit in row 1, in the three configured columns, and must match
        ' the expected texts exactly.
        If (objSheet.Range(lblABC1From.Text.Trim + CStr(1)).Value = "現名称" _
            And objSheet.Range(lblABC1ToSub.Text.Trim + CStr(1)).Value = "新名称①" _
            And objSheet.Range(lblABC1ToCls.Text.Trim + CStr(1)).Value = "新名称②") Then
            blnRetShtExistFromName = True
        End If
        objSheet = Nothing

        objSheet = xlbook.Sheets(lblSheet2.Text.Trim)
        ' The second sheet's headers sit in row 2. Both sides go through StrConv with vbWide, so
        ' half-width katakana typed in the cells still matches the full-width expected text.
        If StrConv(objSheet.range(lblABC2From.Text.Trim + CStr(2)).value, vbWide) = "現コントロール名" _
            And StrConv(objSheet.range(lblABC2To.Text.Trim + CStr(2)).value, vbWide) = "新コントロール名" Then
            blnRetShtExistToName = True
        End If
        objSheet = Nothing

        If Not (blnRetShtExistFromName And blnRetShtExistToName) Then
            MsgBox("見出しは、指定した文字列にしてください", _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   Me.Text)
            excel.DisplayAlerts = False
            xlbook.Close()
            xlbook = Nothing
            excel.DisplayAlerts = True
            excel.Quit()
            excel = Nothing
            Label4.Text = ""
            Application.DoEvents()
            Return False
        Else
            '取込開始 ｻﾌﾞテーブル
            If Not lblSheet1.Text.Trim.Length = 0 Then
                ' Data starts in row 2, just under the row-1 header. Rows are read until the first
                ' row whose Before cell is blank after trimming. Example: data in rows 2 to 4 with
                ' row 5 empty gives three rows, and anything after row 5 is ignored.
                objSheet = xlbook.Sheets(lblSheet1.Text.Trim)

                i = 2
                ' An empty cell yields Nothing, which Trim turns into an empty string, so an empty
                ' cell ends the loop the same way blank text does.
                Do Until (Trim(objSheet.Range(lblABC1From.Text.Trim + CStr(i)).Value) = "")
                    drowParam = Common.exNameConvDT1.NewRow()
                    ' The row is added to the table before its fields are set; its values are
                    ' filled in place afterwards.
                    Common.exNameConvDT1.Rows.Add(drowParam)
                    drowParam("Before") = objSheet.Range(lblABC1From.Text.Trim + CStr(i)).Value
                    drowParam("After1") = objSheet.Range(lblABC1ToSub.Text.Trim + CStr(i)).Value
                    drowParam("After2") = objSheet.Range(lblABC1ToCls.Text.Trim + CStr(i)).Value
                    i += 1
                Loop
                objSheet = Nothing
            End If

            If Not lblSheet2.Text.Trim.Length = 0 Then
                objSheet = xlbook.Sheets(lblSheet2.Text.Trim)

                ' The second sheet's header is in row 2, so its data starts in row 3, under the
                ' same blank-cell stop rule.
                i = 3
                Do Until (Trim(objSheet.Range(lblABC2From.Text.Trim + CStr(i)).Value) = "")
                    drowParam = Common.exNameConvDT2.NewRow()
                    Common.exNameConvDT2.Rows.Add(drowParam)
                    drowParam("Before") = objSheet.Range(lblABC2From.Text.Trim + CStr(i)).Value
                    drowParam("After1") = objSheet.Range(lblABC2To.Text.Trim + CStr(i)).Value
                    i += 1
                Loop

                objSheet = Nothing
            End If
        End If
        ' The normal exit repeats the cleanup of the two error paths, so on every return path of
        ' this function after Workbooks.Open, the workbook is closed and Excel is quit.
        excel.DisplayAlerts = False
        xlbook.Close()
        xlbook = Nothing

        excel.DisplayAlerts = True
        excel.Quit()
        excel = Nothing

        Label4.Text = ""
        Application.DoEvents()
        Return True
    End Function

    ''' <summary>
    ''' Walks the input tree depth first and mirrors it into OutputDir by appending each entry's
    ''' name to both paths. The first child that fails makes every caller return False at once. Once
    ''' frmMain.blnOutputEnd is set, each later call returns True without doing anything, so a trial
    ''' run ends as a success.
    ''' </summary>
    Private Function ConvertDir(ByVal InputDir As String, ByVal OutputDir As String) As Boolean

        Dim fa As FileAttributes
        Try
            'ｺﾝﾄﾛｰﾙの変換指示が出ている場合は中止
            If frmMain.blnOutputEnd = True Then Return True

            Dim strFullPath As String = ""
            Dim strFileName As String = ""

            'フォルダ内のオブジェクトごとにループ
            Dim objects As String() = Directory.GetFileSystemEntries(InputDir)
            For Each obj As String In objects
                '属性を調べる
                fa = File.GetAttributes(obj)
                ' Only the entry's name is kept. Both paths are then rebuilt from InputDir and
                ' OutputDir, which keeps the output tree parallel to the input tree.
                strFullPath = System.IO.Path.GetFullPath(obj)
                strFileName = System.IO.Path.GetFileName(strFullPath)

                ' Masks out the Directory bit, since an entry can carry other attributes such as
                ' ReadOnly or Hidden at the same time.
                If (fa And FileAttributes.Directory) = FileAttributes.Directory Then
                    'ディレクトリのときは再帰処理
                    If ConvertDir(InputDir + "\" + strFileName, OutputDir + "\" + strFileName) Then
                        'Nothing
                    Else
                        Return False
                    End If
                Else
                    'ファイルのときは処理
                    If ConvertFile(InputDir + "\" + strFileName, OutputDir + "\" + strFileName) Then
                        'Nothing
                    Else
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception, such as a folder that cannot be listed, becomes False with no
            ' message; btnStart_Click then reports a failed conversion.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses a converter from the form options and the file extension. A file that matches no
    ''' selected kind returns True, is skipped and writes nothing. A matched file is read to detect
    ''' its encoding, then goes through work-table conversion, an optional workbook export and
    ''' source generation, in that order.
    ''' </summary>
    Private Function ConvertFile(ByVal InputFile As String, ByVal OutputFile As String) As Boolean
        Dim objConvert As ConvertBaseClass

        Try
            'ｺﾝﾄﾛｰﾙの変換指示が出ている場合は中止
            If frmMain.blnOutputEnd = True Then Return True

            Dim bytes() As Byte
            Dim strFileNameNoExtension As String = ""
            objConvert = Nothing

            Dim strFileName As String
            Dim strFullPath As String = ""
            strFileName = ""
            Dim encode As Text.Encoding
            Dim blnNeedConvert As Boolean = False

            strFullPath = System.IO.Path.GetFullPath(InputFile)
            strFileName = System.IO.Path.GetFileName(InputFile)

            ' chkExcelIn takes precedence over every radio button. An .xls file of any case goes
            ' to VB2003toJava with the TEC tag, and strFileNameNoExtension stays empty for it. A
            ' .xlsx file does not match this test and falls through to the branches below.
            If chkExcelIn.Checked And strFileName.ToUpper.EndsWith(".XLS") Then
                objConvert = New VB2003toJava
                ' Common.strStrutsHtmlCustomTag is set for each file, before its conversion. The
                ' four frmMain branches below do not set it, so there it keeps the value from the
                ' last file that did.
                Common.strStrutsHtmlCustomTag = Common.HTMLCUSTAG_TEC

            ElseIf frmMain.rbSrcVB2008.Checked Then
                ' The radio buttons on frmMain are tested before this form's Java buttons and so
                ' win when checked. 12 is the length of ".DESIGNER.VB": "Form1.Designer.vb"
                ' becomes "Form1", and plain code-behind .vb files are skipped.
                If strFileName.ToUpper.EndsWith(".DESIGNER.VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 12)
                    objConvert = New VB2008
                Else
                    Return True
                End If


            ElseIf frmMain.rbSrcVB2005.Checked Then
                ' Same designer-file rule and 12-character trim as the VB2008 branch.
                If strFileName.ToUpper.EndsWith(".DESIGNER.VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 12)
                    objConvert = New VB2005
                Else
                    Return True
                End If

            ElseIf frmMain.rbSrcVB2003.Checked Then
                ' Here every .vb file is taken. 3 is the length of ".VB", so "Form1.vb" becomes
                ' "Form1".
                If strFileName.ToUpper.EndsWith(".VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 3)
                    objConvert = New VB2003
                Else
                    Return True
                End If

            ElseIf frmMain.rbSrcVB6.Checked Then
                ' 4 is the length of ".FRM", so "Main.frm" becomes "Main". Other files in the tree
                ' are skipped.
                If strFileName.ToUpper.EndsWith(".FRM") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 4)
                    objConvert = New VB6
                Else
                    Return True
                End If

            ElseIf rbSrcVB2003toJava.Checked Then
                ' Like the VB2003 branch, every .vb file is taken, but a Java converter with the
                ' normal tag is used.
                If strFileName.ToUpper.EndsWith(".VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 3)
                    objConvert = New VB2003toJava
                    Common.strStrutsHtmlCustomTag = Common.HTMLCUSTAG_NORMAL
                Else
                    Return True
                End If

            ElseIf rbSrcVB2008toJava.Checked Then
                ' Only designer files are taken, trimmed by 12 characters as above.
                If strFileName.ToUpper.EndsWith(".DESIGNER.VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 12)
                    objConvert = New VB2008toJava
                    Common.strStrutsHtmlCustomTag = Common.HTMLCUSTAG_NORMAL
                Else
                    Return True
                End If

            ElseIf rbSrcVB2005toJava.Checked Then
                ' Same rule as VB2008→Java, with the VB2005 Java converter.
                If strFileName.ToUpper.EndsWith(".DESIGNER.VB") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 12)
                    objConvert = New VB2005toJava
                    Common.strStrutsHtmlCustomTag = Common.HTMLCUSTAG_NORMAL
                Else
                    Return True
                End If

            ElseIf rbSrcVB6toJava.Checked Then
                ' Only .frm files are taken. This form's handlers keep control-name mapping off
                ' while this option is checked.
                If strFileName.ToUpper.EndsWith(".FRM") Then
                    strFileNameNoExtension = strFileName.Substring(0, strFileName.Length - 4)
                    objConvert = New VB6toJava
                    Common.strStrutsHtmlCustomTag = Common.HTMLCUSTAG_NORMAL
                Else
                    Return True
                End If

            End If

            ' The whole file is read into memory so the encoding can be determined before
            ' conversion. A zero-length file gives ReDim(-1), which is an empty array. It is
            ' opened only now, so a skipped file is never left open.
            Dim fs As New FileStream(InputFile, FileMode.Open, FileAccess.Read)
            ' fs.Length is a Long and is narrowed to the array bound here. The whole file is then
            ' loaded in a single Read.
            ReDim bytes(fs.Length - 1)
            fs.Read(bytes, 0, bytes.Length)
            ' The encoding is detected from the raw bytes and handed to ConvertToWorkTable, so the
            ' converter decodes the source in that encoding.
            encode = Common.GetCode(bytes)
            fs.Close()

            ' This is reached when no branch matched, for instance when no source kind is checked.
            ' The False it returns stops the whole directory walk.
            If objConvert Is Nothing Then Return False

            ' When chkExcelIn is checked, the input file itself is the workbook, and it is always
            ' treated as needing the later steps.
            If chkExcelIn.Checked Then
                If Not objConvert.ExcelToWorkTable(InputFile) Then Return False
                blnNeedConvert = True
            Else
                ' blnNeedConvert is passed in as False, and the later steps run only if the
                ' converter sets it to True.
                If Not objConvert.ConvertToWorkTable(InputFile, OutputFile, strFileNameNoExtension, Me.txtConvertNameExcelFile.Text, encode, blnNeedConvert) Then Return False
            End If

            ''ソースをデータテーブルに変換
            If Not blnNeedConvert Then
                ' A file the converter marks as not needing conversion counts as success. It
                ' produces nothing from the later steps and does not use up the trial's single
                ' file.
                Return True
            End If
            'ウィンドウフォームだった場合のみ以降の処理を行う

            If chkExcelOut.Checked() AndAlso Not objConvert.WorkTableToExcel(OutputFile) Then
                Return False
            End If
            ''データテーブルをSourceに変換
            If Not objConvert.ConvertToSource() Then
                Return False
            End If

            ' After the first file that completes every step, an unlicensed run sets the shared
            ' flag. From then on, ConvertFile and ConvertDir return True immediately.
            If Not frmMain.HasLicense() Then
                frmMain.blnOutputEnd = True
            End If

            objConvert = Nothing
            Return True

        Catch ex As Exception
            ' Any exception, including one thrown inside a converter, is reported only as False,
            ' which ends the walk.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick the mapping workbook, starting from the folder and name currently in the
    ''' text box.
    ''' </summary>
    Private Sub btnOpenDialogExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogExcelFile.Click
        Try
            Dim ofd As New OpenFileDialog()
            Dim intNameStart As Integer
            Dim strPath As String
            Dim strFileName As String

            ' The filter string holds display/pattern pairs, and FilterIndex starts at 1, so 2
            ' preselects the Excel entry.
            ofd.Filter = "すべてのファイル (*.*)|*.*|Excel ファイル (*.xls; *.xlsx)|*.xls;*.xlsx"
            ofd.FilterIndex = 2
            ofd.Title = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定してください"
            ' With no path typed, the dialog starts in the process's current directory.
            If Me.txtConvertNameExcelFile.Text = "" Then
                ofd.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
            Else
                strPath = Me.txtConvertNameExcelFile.Text
                intNameStart = 0
                ' Finds the last backslash. For "C:\work\map.xls" intNameStart is 8, giving folder
                ' "C:\work" and name "map.xls". A path with no backslash leaves intNameStart at 0, and
                ' Substring(0, -1) then throws into the error message below.
                For i As Integer = 0 To strPath.Length - 1
                    If strPath.Substring(i, 1) = "\" Then
                        intNameStart = i + 1
                    End If
                Next
                strFileName = strPath.Substring(intNameStart)
                strPath = strPath.Substring(0, intNameStart - 1)
                ofd.InitialDirectory = strPath
                ofd.FileName = strFileName
            End If

            If ofd.ShowDialog() = DialogResult.OK Then
                Me.txtConvertNameExcelFile.Text = ofd.FileName
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Opens help as a modeless window owned by this form, centred in the screen's working area.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Dim frm As frmHelpInfo

            frm = New frmHelpInfo
            ' Integer division is not used, so the result is a Double, which Option Strict Off
            ' rounds into the Integer property. Example: working height 768 and form height 401
            ' give 183.5, which rounds to 184.
            frm.Top = (SystemInformation.WorkingArea.Height - frm.Height) / 2
            frm.Left = (SystemInformation.WorkingArea.Width - frm.Width) / 2
            frm.Show(Me)

        Catch ex As Exception
            MsgBox("※エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Applies built-in defaults first, then overrides them with any values saved by
    ''' btnStart_Click. Calling MakeTransparent with no argument treats the bitmap's lower-left
    ''' pixel colour as transparent.
    ''' </summary>
    Private Sub frmToJava_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CType(PictureBox1.Image, Bitmap).MakeTransparent()
        CType(btnInfo.Image, Bitmap).MakeTransparent()


        'ｺﾝﾄﾛｰﾙ名称変換テーブルExcelファイルパス初期設定
        Me.txtConvertNameExcelFile.Text = System.IO.Directory.GetCurrentDirectory()
        Me.txtConvertNameExcelFile.Text = Me.txtConvertNameExcelFile.Text + "\名称変換テーブル.xls"

        rbSrcNotUse.Checked = True
        Me.GroupBox4.Enabled = False

        ' An empty profile value means the setting was never saved, so the default is kept. A
        ' saved value is the "True"/"False" text written by btnStart_Click.
        If Not frmRegistInfo.XGetProfile("TextBox5") = "" Then Me.txtConvertNameExcelFile.Text = frmRegistInfo.XGetProfile("TextBox5")
        ' The two radio buttons were saved together, and setting one Checked clears the other, so
        ' the second line settles the final state.
        If Not frmRegistInfo.XGetProfile("RadioButton6") = "" Then Me.rbSrcUse.Checked = CType(frmRegistInfo.XGetProfile("RadioButton6"), Boolean)
        If Not frmRegistInfo.XGetProfile("RadioButton7") = "" Then Me.rbSrcNotUse.Checked = CType(frmRegistInfo.XGetProfile("RadioButton7"), Boolean)

        ' GroupBox4 is synced by hand because rbSrcUse_Click and rbSrcNotUse_Click react only to
        ' clicks, not to Checked being set in code.
        If rbSrcUse.Checked Then
            GroupBox4.Enabled = True
        Else
            GroupBox4.Enabled = False
        End If

        'パッケージ名初期設定
        If Not frmRegistInfo.XGetProfile("TextBox6") = "" Then
            Me.txtNewPackageName.Text = frmRegistInfo.XGetProfile("TextBox6")
        Else
            Me.txtNewPackageName.Text = ""
        End If

        If Not frmRegistInfo.XGetProfile("CheckBox2") = "" Then Me.chkOutputUnknownToLabel.Checked = CType(frmRegistInfo.XGetProfile("CheckBox2"), Boolean)

        ' Repeats the lock of rbSrcVB6toJava_CheckedChanged, so profile values restored above
        ' cannot turn mapping back on while VB6→Java is selected when the form loads.
        If Me.rbSrcVB6toJava.Checked Then
            'VB6->Javaが選択されている場合は、コントロール名変換不可
            Me.rbSrcNotUse.Checked = True
            Me.GroupBox4.Enabled = False
            Me.rbSrcUse.Enabled = False
            Me.chkOutputUnknownToLabel.Checked = False
            Me.gbOption.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only a real click enables the mapping group. Code that sets Checked must also set GroupBox4,
    ''' as Load and the VB6 handler do.
    ''' </summary>
    Private Sub rbSrcUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcUse.Click
        Me.GroupBox4.Enabled = True
    End Sub

    Private Sub rbSrcNotUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcNotUse.Click
        Me.GroupBox4.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the mapping workbook in a new, visible Excel instance so the user can edit it. The COM
    ''' references are then released without closing the workbook, leaving Excel to the user. The
    ''' prompt asks the user to close the workbook because convertNameExcelFile opens the same file
    ''' again.
    ''' </summary>
    Private Sub btnEditingExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditingExcelFile.Click
        Try
            Dim excel As Object
            Dim xlbook As Object
            Dim xlsFile As String

            xlsFile = Me.txtConvertNameExcelFile.Text
            If xlsFile.Trim.Length = 0 Then
                MsgBox("Excelﾌｧｲﾙを選択してください", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
                Return
            Else
                '存在チェック
                If Not IO.File.Exists(xlsFile) Then
                    MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙが存在しません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
                    Return
                Else
                    ' Any extension that begins with .XLS passes, such as .xls, .xlsx or .xlsm,
                    ' while .csv is rejected.
                    If Not IO.Path.GetExtension(xlsFile).ToUpper.StartsWith(".XLS") And Not IO.Path.GetExtension(xlsFile).ToUpper.StartsWith(".XLSX") Then
                        MsgBox("Excelファイルを選んでください", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
                        Return
                    End If
                End If
            End If

            MsgBox("編集したExcelファイルは、必ず閉じてください", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Me.Text)

            excel = CreateObject("Excel.Application")
            ' The second argument is UpdateLinks. ReadOnly is not given, so the workbook opens
            ' editable and the user's changes can be saved.
            excel.Workbooks.Open(xlsFile, False)
            xlbook = excel.ActiveWorkbook
            excel.Visible = True
            '閉じない
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlbook)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
        Catch ex As Exception
            MsgBox("エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form and normalizes it in place: it trims both folder paths, may make the
    ''' output path absolute and may create the output folder. Each failure shows a message, usually
    ''' focuses the field at fault and returns False. The output path is made absolute before the
    ''' overlap and existence checks so that both use the final path.
    ''' </summary>
    Private Function ExecCheck() As Boolean

        Me.txtDirInputBase.Text = Me.txtDirInputBase.Text.Trim
        Me.txtDirOutputBase.Text = Me.txtDirOutputBase.Text.Trim

        '入力ディレクトリのチェック
        If Me.txtDirInputBase.Text = "" Then
            'タイトル名
            MsgBox("入力ディレクトリを指定してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtDirInputBase.Focus()
            'テキスト選択
            Me.txtDirInputBase.SelectAll()
            Return False
        ElseIf Not System.IO.Directory.Exists(Me.txtDirInputBase.Text) Then
            MsgBox("指定されたディレクトリが存在しません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtDirInputBase.Focus()
            'テキスト選択
            Me.txtDirInputBase.SelectAll()
            Return False
        End If

        '出力ディレクトリのチェック
        If Me.txtDirOutputBase.Text = "" Then
            MsgBox("出力ディレクトリを指定してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtDirOutputBase.Focus()
            'テキスト選択
            Me.txtDirOutputBase.SelectAll()
            Return False
        ElseIf Not System.IO.Path.IsPathRooted(Me.txtDirOutputBase.Text) Then
            ' The relative path is resolved against the current directory using Uri. The trailing
            ' "\" added below matters: with base C:\app\, "out" gives C:\app\out, whereas without
            ' it Uri would replace the last segment and give C:\out.
            If MsgBoxResult.Ok = MsgBox("相対パスですが、そのまま処理してもよろしいですか？", _
                   MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Me.Text) Then

                Try
                    Dim uriCurrentDir As Uri
                    Dim uriTemp As Uri
                    Dim strCurrentDir As String

                    strCurrentDir = Directory.GetCurrentDirectory & "\"
                    uriCurrentDir = New Uri(strCurrentDir)
                    uriTemp = New Uri(uriCurrentDir, Me.txtDirOutputBase.Text)
                    ' LocalPath turns the file URI back into a Windows path, which replaces the
                    ' text the user typed.
                    Me.txtDirOutputBase.Text = uriTemp.LocalPath.Trim
                Catch ex As Exception
                    MsgBox("処理に失敗しました。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                    Me.btnStart.Focus()
                    Return False
                End Try
            Else
                MsgBox("処理を中断しました。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                Me.btnStart.Focus()
                Return False
            End If
        End If


        '他の指定が出力先に含まれていないか
        Dim strOutputDir As String
        Dim strInputDir As String

        ' Both paths are made absolute and upper case, since folder names ignore case.
        strOutputDir = Path.GetFullPath(Me.txtDirOutputBase.Text).ToUpper
        strInputDir = Path.GetFullPath(Me.txtDirInputBase.Text).ToUpper

        ' The trailing separator stops "C:\SRC" from matching a sibling such as "C:\SRC2\". The
        ' shorter path is then searched for inside the longer one. Input "C:\A\" with output
        ' "C:\A\B\" is rejected, and so is the reverse. Paths of equal length fall to the second
        ' test, which catches the same folder typed with and without a final separator.
        If Not strOutputDir.EndsWith(Path.DirectorySeparatorChar) Then strOutputDir = strOutputDir + Path.DirectorySeparatorChar
        If Not strInputDir.EndsWith(Path.DirectorySeparatorChar) Then strInputDir = strInputDir + Path.DirectorySeparatorChar

        If strInputDir.Length < strOutputDir.Length Then
            If strOutputDir.Contains(strInputDir) Then
                MsgBox("出力先ディレクトリを変更してください。" & vbCrLf & vbCrLf & "出力先ディレクトリは、" & _
                vbCrLf & "変換元ディレクトリとは別の場所を指定してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                'テキストボックスにフォーカス移動
                Me.txtDirOutputBase.Focus()
                'テキスト選択
                Me.txtDirOutputBase.SelectAll()
                Return False
            End If
        Else
            If strInputDir.Contains(strOutputDir) Then
                MsgBox("出力先ディレクトリを変更してください。" & vbCrLf & vbCrLf & "出力先ディレクトリは、" & _
                vbCrLf & "変換元ディレクトリとは別の場所を指定してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                'テキストボックスにフォーカス移動
                Me.txtDirOutputBase.Focus()
                'テキスト選択
                Me.txtDirOutputBase.SelectAll()
                Return False
            End If
        End If

        ' OK is the default button here, unlike the deletion prompt. Declining stops the run
        ' before anything is deleted.
        If Not System.IO.Directory.Exists(Me.txtDirOutputBase.Text) Then
            If MsgBoxResult.Ok = MsgBox("指定されたディレクトリが存在しません。作成してもよろしいですか？", _
                   MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton1, Me.Text) Then
                Try
                    System.IO.Directory.CreateDirectory(Me.txtDirOutputBase.Text)
                Catch ex As Exception
                    MsgBox("ディレクトリの作成に失敗しました。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                    Me.btnStart.Focus()
                    Return False
                End Try
            Else
                MsgBox("処理を中断しました。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                Me.btnStart.Focus()
                Return False
            End If
        End If

        ' A plain text comparison of the two trimmed paths.
        If Me.txtDirInputBase.Text = Me.txtDirOutputBase.Text Then
            MsgBox("入力ディレクトリと出力ディレクトリを同一にすることはできません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Me.btnStart.Focus()
            Return False
        End If

        'パッケージ名のチェック
        If Me.txtNewPackageName.Text.Trim = "" Then
            MsgBox("パッケージ名を指定してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtNewPackageName.Focus()
            'テキスト選択
            Me.txtNewPackageName.SelectAll()
            Return False
        End If

        ' A leading dot is rejected; a trailing dot is allowed, since btnStart_Click adds one when
        ' it is missing.
        If Me.txtNewPackageName.Text.Trim.StartsWith(".") Then
            MsgBox("初めの文字は'.'以外にしてください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtNewPackageName.Focus()
            'テキスト選択
            Me.txtNewPackageName.SelectAll()
            Return False
        End If

        ' Rejects the name if it contains backslash, slash, colon, comma, semicolon, asterisk,
        ' question mark, double quote, angle bracket or pipe. A single occurrence is enough, since
        ' the + quantifiers do not change what matches. Example: "com/app" is rejected and
        ' "com.app" passes.
        If Regex.IsMatch(Me.txtNewPackageName.Text.Trim, "\\+|/+|:+|,+|;+|\*+|\?+|""+|<+|>+|\|+") Then
            MsgBox("使用出来ない文字が含まれています。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            'テキストボックスにフォーカス移動
            Me.txtNewPackageName.Focus()
            'テキスト選択
            Me.txtNewPackageName.SelectAll()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Shows the registration form modally and disposes it once the dialog closes.
    ''' </summary>
    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Try
            Dim frm As frmRegistInfo

            frm = New frmRegistInfo()
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MsgBox("※エラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
                   MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

#Region "ToolTip"
    ''ｿｰｽ変換関連
    Private Sub gbSrcType_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbSrcType.MouseHover
        ' Label4 doubles as a hint line and a progress line. Each hover writes a hint, and each
        ' MouseLeave clears the line.
        Me.Label4.Text = "変換対象となるソースの種類を指定します。"
    End Sub

    Private Sub gbSrcType_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbSrcType.MouseLeave
        Me.Label4.Text = ""

    End Sub

    Private Sub txtDirInputBase_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirInputBase.MouseHover
        Me.Label4.Text = "変換するソースファイルを含むディレクトリを指定します。"
    End Sub

    Private Sub txtDirInputBase_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirInputBase.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnOpenDialogInputDir_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.MouseHover
        Me.Label4.Text = "ディレクトリ指定ダイアログを開きます。"
    End Sub

    Private Sub btnOpenDialogInputDir_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub txtDirOutputBase_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirOutputBase.MouseHover
        Me.Label4.Text = "変換したソースファイルを出力するディレクトリを指定します。"
    End Sub

    Private Sub txtDirOutputBase_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirOutputBase.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnOpenDialogOutputDir_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.MouseHover
        Me.Label4.Text = "ディレクトリ指定ダイアログを開きます。"
    End Sub

    Private Sub btnOpenDialogOutputDir_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnStart_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.MouseHover
        Me.Label4.Text = "変換処理を実行します。"
    End Sub

    Private Sub btnStart_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnEnd_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.MouseHover
        Me.Label4.Text = "Java変換画面を閉じます。"
    End Sub

    Private Sub btnEnd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnHelp_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.MouseHover
        Me.Label4.Text = "ヘルプを表示します。"
    End Sub

    Private Sub btnHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnOpenDialogExcelFile_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogExcelFile.MouseHover
        Me.Label4.Text = "ファイル指定ダイアログを開きます。"
    End Sub

    Private Sub btnOpenDialogExcelFile_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogExcelFile.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnEditingExcelFile_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditingExcelFile.MouseHover
        Me.Label4.Text = "指定したExcelファイルを開きます。"
    End Sub

    Private Sub btnEditingExcelFile_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditingExcelFile.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub txtConvertNameExcelFile_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConvertNameExcelFile.MouseHover
        Me.Label4.Text = "コントロール名称を変換するExcelファイルを指定します。"
    End Sub

    Private Sub txtConvertNameExcelFile_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConvertNameExcelFile.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub rbSrcVB2003toJava_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003toJava.MouseHover
        ' Hovering over the Java source-kind buttons clears Label4 instead of showing a hint.
        Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2003toJava_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003toJava.MouseLeave
        Label4.Text = ""
    End Sub

    Private Sub txtNewPackageName_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPackageName.MouseHover
        Label4.Text = "出力されたソースファイルを追加するパッケージを指定します。"
    End Sub
    Private Sub txtNewPackageName_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPackageName.MouseLeave
        Label4.Text = ""
    End Sub

    Private Sub rbSrcVB2008toJava_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2008toJava.MouseHover
        Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2008toJava_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2008toJava.MouseLeave
        Label4.Text = ""
    End Sub

    Private Sub rbSrcVB2005toJava_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2005toJava.MouseHover
        Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2005toJava_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2005toJava.MouseLeave
        Label4.Text = ""
    End Sub

    Private Sub rbSrcVB6toJava_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB6toJava.MouseHover
        Label4.Text = ""
    End Sub
    Private Sub rbSrcVB6toJava_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB6toJava.MouseLeave
        Label4.Text = ""
    End Sub

    '-----------変換元種類選択
    Private Sub rbSrcVB6toJava_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcVB6toJava.CheckedChanged
        ' Acts only when VB6→Java becomes checked. It forces mapping off, unchecks the
        ' unknown-control option and disables the option groups. Leaving VB6→Java does nothing
        ' here; the other Java buttons' handlers undo the lock.
        If Me.rbSrcVB6toJava.Checked Then
            Me.rbSrcNotUse.Checked = True
            Me.GroupBox4.Enabled = False
            Me.rbSrcUse.Enabled = False
            Me.chkOutputUnknownToLabel.Checked = False
            Me.gbOption.Enabled = False
        End If
    End Sub

    'VB2008
    Private Sub rbSrcVB2008toJava_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcVB2008toJava.CheckedChanged
        ' Re-enables rbSrcUse and gbOption only. rbSrcUse is not checked again and GroupBox4 stays
        ' disabled until the user clicks rbSrcUse.
        If Me.rbSrcVB2008toJava.Checked Then
            Me.rbSrcUse.Enabled = True
            Me.gbOption.Enabled = True
        End If
    End Sub

    'VB2005
    Private Sub rbSrcVB2005toJava_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcVB2005toJava.CheckedChanged
        ' Same re-enabling as the VB2008→Java handler.
        If Me.rbSrcVB2005toJava.Checked Then
            Me.rbSrcUse.Enabled = True
            Me.gbOption.Enabled = True
        End If
    End Sub

    'VB2003->Java
    Private Sub rbSrcVB2003toJava_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSrcVB2003toJava.CheckedChanged
        ' Same re-enabling as the VB2008→Java handler.
        If Me.rbSrcVB2003toJava.Checked Then
            Me.rbSrcUse.Enabled = True
            Me.gbOption.Enabled = True
        End If
    End Sub
#End Region

End Class
