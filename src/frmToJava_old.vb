' Reads an optional Excel workbook of name mappings into two DataTables, then walks an input
' folder tree, converting each matching file with a converter object picked from the source type
' selected on frmMain and writing under a mirrored output tree. The Start button runs the steps in
' order: load the mapping tables, save the chosen sheets and columns to the profile, clear
' frmMain.blnOutputEnd, then recurse through ConvertDir into ConvertFile. blnOutputEnd is shared
' with frmMain and, once set in ConvertFile, makes every later ConvertDir and ConvertFile call
' return True without doing work. The workbook browse button fills the sheet and column lists and
' reselects the values last saved to the profile.
Imports ConvertTool_For_ASPNET.Common

Public Class frmToJava_old

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim retb As Boolean

        ' The mapping tables must be loaded before any file is converted; if validation or loading
        ' fails, nothing is converted and no profile values are written.
        retb = convertNameExcelFile()
        If retb = False Then
            Return
        End If

        ' Choices are saved only when a mapping workbook is named, because only then has
        ' convertNameExcelFile checked that every sheet and column box holds text.
        If txtConvertNameExcelFile.Text.Trim.Length <> 0 Then
            frmRegistInfo.XSetProfile("Sheet1", cboSheet1.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("Sheet2", cboSheet2.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("ABC1From", cboABC1From.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("ABC1ToSub", cboABC1ToSub.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("ABC1ToCls", cboABC1ToCls.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("ABC2From", cboABC2From.SelectedItem.ToString)
            frmRegistInfo.XSetProfile("ABC2To", cboABC2To.SelectedItem.ToString)
        End If

        ' Must be reset on every run: a previous run without a license leaves it True, which would
        ' make ConvertDir return at once.
        frmMain.blnOutputEnd = False
        ' The result only says whether every visited file succeeded; skipped files and a run cut
        ' short by blnOutputEnd both count as success.
        retb = ConvertDir(txtDirInputBase.Text, txtDirOutputBase.Text)
        If retb Then
            MsgBox("コンバートが終了しました。", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("コンバートに失敗しました。", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Function convertNameExcelFile() As Boolean
        ' Both tables are replaced with fresh, empty ones before any check, so a run without a
        ' mapping workbook leaves them empty and returns True.
        exNameConvDT1 = New DataTable
        exNameConvDT1.Columns.Add("Before", GetType(String))
        exNameConvDT1.Columns.Add("After1", GetType(String))
        exNameConvDT1.Columns.Add("After2", GetType(String))

        exNameConvDT2 = New DataTable
        exNameConvDT2.Columns.Add("Before", GetType(String))
        exNameConvDT2.Columns.Add("After1", GetType(String))
        exNameConvDT2.Columns.Add("After2", GetType(String))

        ' Checks run in a fixed order: file exists, both sheets chosen, then the three first-sheet
        ' columns and the two second-sheet columns; the first failure shows a message and returns
        ' False.
        If txtConvertNameExcelFile.Text.Trim.Length = 0 Then Return True

        If System.IO.File.Exists(txtConvertNameExcelFile.Text) = False Then
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙが存在しません")
            Return False
        End If

        If cboSheet1.Text.Trim.Length = 0 Then
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定している場合、変換対象シートを選択してください。")
            Return False
        End If
        If cboSheet2.Text.Trim.Length = 0 Then
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定している場合、変換対象シートを選択してください。")
            Return False
        End If
        If cboABC1From.Text.Trim.Length = 0 Or cboABC1ToSub.Text.Trim.Length = 0 Or cboABC1ToCls.Text.Trim.Length = 0 Then
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定している場合、変換対象列を選択してください。")
            Return False
        End If
        If cboABC2From.Text.Trim.Length = 0 Or cboABC2To.Text.Trim.Length = 0 Then
            MsgBox("ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定している場合、変換対象列を選択してください。")
            Return False
        End If

        Label4.Text = "名称変換Excelファイルを読み込んでいます..."

        Dim drBuf As DataRow
        Dim strExcelFileName As String
        Dim objApp As Object
        Dim objBook As Object
        Dim objSheet As Object
        Dim index As Integer

        strExcelFileName = txtConvertNameExcelFile.Text
        ' Excel is driven by late-bound COM automation; the third Open argument opens the workbook
        ' read-only.
        objApp = CreateObject("Excel.Application")
        objApp.Workbooks.Open(strExcelFileName, , True)
        objBook = objApp.ActiveWorkbook

        ' A nonzero length converts to True, so the sheet is read only when its name is not blank.
        If cboSheet1.Text.Trim.Length Then
            objSheet = objBook.Sheets(cboSheet1.Text.Trim)
            ' Reading starts at row 2 and stops at the first row whose From cell is blank. With
            ' From column "B", the first cell read is "B2", then "B3", and so on.
            index = 2
            Do While Trim(objSheet.Range(cboABC1From.Text.Trim & index).Value) <> ""
                drBuf = exNameConvDT1.NewRow
                ' The row is added before its cells are filled; the DataRow is the same object, so
                ' the later assignments land in the table.
                exNameConvDT1.Rows.Add(drBuf)
                drBuf.Item("Before") = objSheet.Range(cboABC1From.Text.Trim & index).Value
                drBuf.Item("After1") = objSheet.Range(cboABC1ToSub.Text.Trim & index).Value
                drBuf.Item("After2") = objSheet.Range(cboABC1ToCls.Text.Trim & index).Value
                index += 1
            Loop
            objSheet = Nothing
        End If

        ' The second sheet fills only Before and After1; After2 is left unset for every row of
        ' exNameConvDT2.
        If cboSheet2.Text.Trim.Length Then
            objSheet = objBook.Sheets(cboSheet2.Text.Trim)
            index = 2
            Do While Trim(objSheet.Range(cboABC2From.Text.Trim & index).Value) <> ""
                drBuf = exNameConvDT2.NewRow
                exNameConvDT2.Rows.Add(drBuf)
                drBuf.Item("Before") = objSheet.Range(cboABC2From.Text.Trim & index).Value
                drBuf.Item("After1") = objSheet.Range(cboABC2To.Text.Trim & index).Value
                index += 1
            Loop
            objSheet = Nothing
        End If

        ' Alerts are turned off only around Close so Excel does not stop on a save prompt, and are
        ' turned back on before Quit.
        objApp.DisplayAlerts = False
        objBook.Close()
        objBook = Nothing
        objApp.DisplayAlerts = True
        objApp.Quit()
        objApp = Nothing

        Label4.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Recursive walk that creates OutputDir, then sends each subfolder back into ConvertDir and
    ''' each file into ConvertFile with matching output paths. The first False from either stops the
    ''' whole walk, and any exception is turned into False.
    ''' </summary>
    Private Function ConvertDir(ByVal InputDir As String, ByVal OutputDir As String) As Boolean
        Dim Attr As IO.FileAttributes
        Dim Files() As String
        Dim Filepath As String
        Dim Filename As String

        Try
            ' Once a converted file has set blnOutputEnd, every remaining folder is left out while
            ' still reporting success.
            If frmMain.blnOutputEnd Then Return True
            Filepath = ""
            Filename = ""

            '基準のOutputフォルダを作成
            IO.Directory.CreateDirectory(OutputDir)

            'InputDirに存在するすべてのファイルとディレクトリを取得
            Files = IO.Directory.GetFileSystemEntries(InputDir)
            'フォルダ内の全てのファイルやフォルダに対して処理を実行する
            For Each sub1 As String In Files
                Attr = IO.File.GetAttributes(sub1)
                Filepath = IO.Path.GetFullPath(sub1)
                Filename = IO.Path.GetFileName(Filepath)
                'ディレクトリ?
                If (Attr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
                    ' Child paths are built from InputDir plus the bare name rather than the full
                    ' path, so output keeps the same relative layout as input.
                    If ConvertDir(InputDir & "\" & Filename, OutputDir & "\" & Filename) = False Then
                        Return False
                    End If
                Else
                    'ファイル
                    If ConvertFile(InputDir & "\" & Filename, OutputDir & "\" & Filename) = False Then
                        Return False
                    End If
                End If
            Next sub1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Picks a converter from the file extension and the settings, detects the file's encoding,
    ''' fills the converter's work table, then writes an optional Excel copy and the converted
    ''' source. Returns True for files that are skipped, False on any failure or exception.
    ''' </summary>
    Private Function ConvertFile(ByVal InputFile As String, ByVal OutputFile As String) As Boolean
        Try
            If frmMain.blnOutputEnd Then Return True
            Dim bytes() As Byte
            Dim VB2005codeName As String = ""

            Dim objConvert As ConvertBaseClass

            objConvert = Nothing
            Dim Fullpath As String = ""
            Dim Filename As String = ""
            Dim blnNeedConvert As Boolean = False
            Fullpath = IO.Path.GetFullPath(InputFile)
            Filename = IO.Path.GetFileName(InputFile)

            ' Excel input takes priority: a .XLS file with the box checked always uses
            ' VB2003toJava with the TEC tag set, whatever source type is selected on frmMain.
            If chkExcelIn.Checked = True And Filename.ToUpper.EndsWith(".XLS") Then
                objConvert = New VB2003toJava
                strStrutsHtmlCustomTag = HTMLCUSTAG_TEC
            Else
                If frmMain.rbSrcVB2008.Checked Then
                    If Filename.ToUpper.EndsWith(".DESIGNER.VB") Then
                        ' Strips the 12-character ".DESIGNER.VB" suffix, e.g. "Form1.Designer.vb"
                        ' (17 characters) gives "Form1".
                        VB2005codeName = Filename.Substring(0, Filename.Length - 12)
                        objConvert = New VB2008
                    Else
                        ' A file without the extension the chosen source type needs is skipped and
                        ' counts as success, so the walk goes on.
                        Return True
                    End If
                ElseIf frmMain.rbSrcVB2005.Checked Then
                    If Filename.ToUpper.EndsWith(".DESIGNER.VB") Then
                        VB2005codeName = Filename.Substring(0, Filename.Length - 12)
                        objConvert = New VB2005
                    Else
                        Return True
                    End If
                ElseIf frmMain.rbSrcVB2003.Checked Then
                    If Filename.ToUpper.EndsWith(".VB") Then
                        ' Strips ".vb" (3 characters); the VB6 branch below strips ".frm" (4
                        ' characters) in the same way.
                        VB2005codeName = Filename.Substring(0, Filename.Length - 3)
                        objConvert = New VB2003
                    Else
                        Return True
                    End If
                ElseIf frmMain.rbSrcVB6.Checked Then
                    If Filename.ToUpper.EndsWith(".FRM") Then
                        VB2005codeName = Filename.Substring(0, Filename.Length - 4)
                        objConvert = New VB6
                    Else
                        Return True
                    End If
                ElseIf frmMain.rbSrcVB2003toJava.Checked Then
                    If Filename.ToUpper.EndsWith(".VB") Then
                        VB2005codeName = Filename.Substring(0, Filename.Length - 3)
                        objConvert = New VB2003toJava
                        strStrutsHtmlCustomTag = HTMLCUSTAG_NORMAL
                    Else
                        Return True
                    End If
                End If
            End If


            ' The whole file is read only to detect its encoding. An empty file gives ReDim
            ' bytes(-1), which is a zero-length array. It is opened only now, so a skipped file
            ' is never left open.
            Dim fs As New System.IO.FileStream(InputFile, IO.FileMode.Open, IO.FileAccess.Read)
            ReDim bytes(fs.Length - 1)
            fs.Read(bytes, 0, bytes.Length)
            ' GetCode looks at the raw bytes and returns the encoding that is later passed to
            ' ConvertToWorkTable.
            Dim fxCode As System.Text.Encoding = GetCode(bytes)         '文字コードの種類を調べる
            fs.Close()

            ' Reached only when no source type radio button on frmMain is checked; the file has
            ' already been read, and the run stops with False.
            If objConvert Is Nothing Then
                'ｺﾝﾊﾞｰﾄ非対応は処理しない
                Return False
            End If

            ' Excel input loads the work table straight from the workbook; otherwise
            ' ConvertToWorkTable reads the source, using the mapping file name and detected
            ' encoding, and reports whether conversion is needed.
            If chkExcelIn.Checked = True Then
                If objConvert.ExcelToWorkTable(InputFile) = False Then
                    Return False
                End If
                blnNeedConvert = True
            Else
                If objConvert.ConvertToWorkTable( _
                    InputFile, OutputFile, VB2005codeName, txtConvertNameExcelFile.Text, fxCode, blnNeedConvert) = False Then
                    Return False
                End If
            End If

            ' A workbook read in is always converted. If blnNeedConvert is still False after the
            ' work-table step, no source is produced and the file counts as success.
            If blnNeedConvert = False Then
                Return True
            End If

            ' AndAlso makes the Excel copy of the work table happen only when the output box is
            ' checked.
            If ((chkExcelOut.Checked = True) AndAlso (objConvert.WorkTableToExcel(OutputFile) = False)) Then
                Return False
            End If
            If objConvert.ConvertToSource = False Then Return False
            ' Without a license the first converted file sets the shared flag, so ConvertDir and
            ' ConvertFile return True at once for every later entry.
            If frmMain.HasLicense = False Then
                'ﾗｲｾﾝｽが設定されていなければ、最初の1件をｺﾝﾊﾞｰﾄして終了
                frmMain.blnOutputEnd = True
            End If
            objConvert = Nothing

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick the mapping workbook, lists its sheets and the columns A to L, and
    ''' restores the selections last saved by btnStart_Click.
    ''' </summary>
    Private Sub btnOpenDialogExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogExcelFile.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Filter = "Excelファイル(*.xls)|*.xls|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 0
        ofd.Title = "ｺﾝﾄﾛｰﾙ名変換Excelﾌｧｲﾙを指定してください"

        ofd.RestoreDirectory = True
        If ofd.ShowDialog <> DialogResult.OK Then
            Return
        End If
        txtConvertNameExcelFile.Text = ofd.FileName

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim objApp As Object
        Dim objBook As Object
        Dim index1 As Integer

        objApp = CreateObject("Excel.Application")
        objApp.Workbooks.Open(ofd.FileName, , True)
        objBook = objApp.ActiveWorkbook

        cboSheet1.Items.Clear()
        cboSheet2.Items.Clear()
        For index1 = 0 To objBook.Sheets.Count - 1
            ' Excel's Sheets collection is 1-based, hence index1 + 1; both sheet lists get the
            ' same names in the same order.
            cboSheet1.Items.Add(objBook.Sheets(index1 + 1).Name)
            cboSheet2.Items.Add(objBook.Sheets(index1 + 1).Name)
        Next
        objApp.DisplayAlerts = False
        objBook.Close()
        objBook = Nothing
        objApp.DisplayAlerts = True
        objApp.Quit()
        objApp = Nothing

        cboABC1From.Items.Clear()
        cboABC1ToSub.Items.Clear()
        cboABC1ToCls.Items.Clear()
        cboABC2From.Items.Clear()
        cboABC2To.Items.Clear()

        ' Adds the twelve letters A to L: Chr(65) is "A" and Chr(76) is "L".
        For index1 = 0 To 12 - 1
            cboABC1From.Items.Add(Chr(65 + index1))
            cboABC1ToSub.Items.Add(Chr(65 + index1))
            cboABC1ToCls.Items.Add(Chr(65 + index1))
            cboABC2From.Items.Add(Chr(65 + index1))
            cboABC2To.Items.Add(Chr(65 + index1))
        Next

        ''前回の仮選択
        For index1 = 0 To cboSheet1.Items.Count - 1
            If cboSheet1.Items(index1).ToString = frmRegistInfo.XGetProfile("Sheet1") Then
                cboSheet1.SelectedIndex = index1
                Exit For
            Else
                ' Index 0 is set on every miss, so the box ends on the first sheet when no saved
                ' name matches and on the match when one is found. With no sheets the loop does
                ' not run and nothing is selected.
                cboSheet1.SelectedIndex = 0
            End If
        Next
        ' cboSheet1's count works here because both lists were filled with the same sheet names.
        For index1 = 0 To cboSheet1.Items.Count - 1
            If cboSheet2.Items(index1).ToString = frmRegistInfo.XGetProfile("Sheet2") Then
                cboSheet2.SelectedIndex = index1
                Exit For
            Else
                cboSheet2.SelectedIndex = 0
            End If
        Next
        If frmRegistInfo.XGetProfile("ABC1From") <> "" Then
            ' The saved column letter maps back to its position, e.g. "C" gives Asc 67 − 65 = 2,
            ' the third item.
            cboABC1From.SelectedIndex = Asc(frmRegistInfo.XGetProfile("ABC1From").ToString) - 65
        Else
            cboABC1From.SelectedIndex = 0
        End If
        If frmRegistInfo.XGetProfile("ABC1ToSub") <> "" Then
            cboABC1ToSub.SelectedIndex = Asc(frmRegistInfo.XGetProfile("ABC1ToSub").ToString) - 65
        Else
            cboABC1ToSub.SelectedIndex = 0
        End If
        If frmRegistInfo.XGetProfile("ABC1ToCls") <> "" Then
            cboABC1ToCls.SelectedIndex = Asc(frmRegistInfo.XGetProfile("ABC1ToCls").ToString) - 65
        Else
            cboABC1ToCls.SelectedIndex = 0
        End If
        If frmRegistInfo.XGetProfile("ABC2From") <> "" Then
            cboABC2From.SelectedIndex = Asc(frmRegistInfo.XGetProfile("ABC2From").ToString) - 65
        Else
            cboABC2From.SelectedIndex = 0
        End If
        If frmRegistInfo.XGetProfile("ABC2To") <> "" Then
            cboABC2To.SelectedIndex = Asc(frmRegistInfo.XGetProfile("ABC2To").ToString) - 65
        Else
            cboABC2To.SelectedIndex = 0
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
