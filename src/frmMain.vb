''' <summary>
''' Main window of a source converter. It restores and saves its layout and choices through
''' frmRegistInfo's profile calls, checks an input and an output folder, and walks the input tree
''' converting matching files into the output tree. btnStart_Click runs the steps in order: save
''' settings, confirm that the output folder will be wiped, warn about trial mode, run ExecCheck,
''' delete the output folder, then call ConvertDir, which recurses through subfolders and hands each
''' file to ConvertFile. ConvertFile picks a ConvertBaseClass subtype from the selected radio button
''' and the file extension, detects the file's encoding and calls ConvertToAsp. The flag
''' blnOutputEnd is set once an unlicensed run has converted one file, and from then on ConvertDir
''' and ConvertFile return success without doing any work. The Java choice instead passes both
''' folders to frmToJava and skips the checks and the deletion here.
''' </summary>
Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stop flag for the current run. btnStart_Click clears it, and ConvertFile sets it after a
    ''' converted file when HasLicense is False. ConvertDir and ConvertFile both return True at once
    ''' while it is set.
    ''' </summary>
    Public blnOutputEnd As Boolean
    ''' <summary>
    ''' Cache for HasLicense that holds the newest last-access day found, as yyyyMMdd text. It is
    ''' Shared, so it is filled on the first call and kept for the whole process; an empty value
    ''' means it is not filled yet.
    ''' </summary>
    Friend Shared _system_last_ymd As String = ""
    ''' <summary>
    ''' End stops the whole process at once, so a modeless help window opened by btnHelp_Click
    ''' closes along with this form. Settings are not saved here; btnStart_Click is where this form
    ''' writes them.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        End
    End Sub
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MakeTransparent makes the bitmap's default transparent colour see-through, so that
        ' colour is not drawn around the icons.
        DirectCast(PictureBox1.Image, Bitmap).MakeTransparent()
        DirectCast(btnInfo.Image, Bitmap).MakeTransparent()
        ' Called before any profile value is read and before this form can run HasLicense.
        frmRegistInfo.ResetLicenseKey() '2008/05/31
        ' A saved value is applied only when it is not empty. The strings are converted implicitly
        ' to the property types, so stored text that is not a number would throw here.
        If frmRegistInfo.XGetProfile("Left") <> "" Then Me.Left = frmRegistInfo.XGetProfile("Left")
        If frmRegistInfo.XGetProfile("Top") <> "" Then Me.Top = frmRegistInfo.XGetProfile("Top")
        If frmRegistInfo.XGetProfile("Width") <> "" Then Me.Width = frmRegistInfo.XGetProfile("Width")
        If frmRegistInfo.XGetProfile("Height") <> "" Then Me.Height = frmRegistInfo.XGetProfile("Height")
        ' WindowState is stored as the enum's integer value, so CInt turns it back.
        If frmRegistInfo.XGetProfile("WindowState") <> "" Then Me.WindowState = CInt(frmRegistInfo.XGetProfile("WindowState"))
        ' RadioButton1 to RadioButton4 hold Boolean text such as "True", written by btnStart_Click
        ' and converted back implicitly.
        If frmRegistInfo.XGetProfile("RadioButton1") <> "" Then Me.rbSrcVB2008.Checked = frmRegistInfo.XGetProfile("RadioButton1")
        If frmRegistInfo.XGetProfile("RadioButton2") <> "" Then Me.rbSrcVB2005.Checked = frmRegistInfo.XGetProfile("RadioButton2")
        If frmRegistInfo.XGetProfile("RadioButton3") <> "" Then Me.rbSrcVB2003.Checked = frmRegistInfo.XGetProfile("RadioButton3")
        If frmRegistInfo.XGetProfile("RadioButton4") <> "" Then Me.rbSrcVB6.Checked = frmRegistInfo.XGetProfile("RadioButton4")
        If frmRegistInfo.XGetProfile("TextBox1") <> "" Then
            txtDirInputBase.Text = frmRegistInfo.XGetProfile("TextBox1")
        Else
            ' When nothing is stored, both folders default to the user's Documents folder.
            txtDirInputBase.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        If frmRegistInfo.XGetProfile("TextBox2") <> "" Then
            txtDirOutputBase.Text = frmRegistInfo.XGetProfile("TextBox2")
        Else
            txtDirOutputBase.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        If frmRegistInfo.XGetProfile("TextBox4") <> "" Then
            txtNewProjectName.Text = frmRegistInfo.XGetProfile("TextBox4")
        Else
            txtNewProjectName.Text = "WebApplication1"
        End If
        If frmRegistInfo.XGetProfile("CheckBox1") <> "" Then Me.chkOutputUnknownToLabel.Checked = frmRegistInfo.XGetProfile("CheckBox1")
        ' Runs after the restored radio states, so the VB2008 source type is selected whatever was
        ' saved. The caption and enable checks below then see that state.
        Me.rbSrcVB2008.Checked = True  '2008/04/02

        ' Matches the radio Click handlers. The Java choice shows the next-step caption and
        ' disables the project name; every other choice shows the run caption.
        If Me.rbSrcJava.Checked Then
            Me.btnStart.Text = "次へ"
        Else
            Me.btnStart.Text = "実行"
        End If
        If Me.rbSrcJava.Checked Then
            Me.txtNewProjectName.Enabled = False
        Else
            Me.txtNewProjectName.Enabled = True
        End If
        ' As in rbSrcVB6_Click, VB6 disables the option group and clears the checkbox, so
        ' btnStart_Click passes False for both options.
        If Me.rbSrcVB6.Checked Then
            gbOption.Enabled = False
            chkOutputUnknownToLabel.Checked = False
        End If
    End Sub
    Private Sub btnOpenDialogInputDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.Click
        Try
            ' The dialog opens on the current text only if that text names an existing folder.
            ' Otherwise SelectedPath is cleared so the dialog starts from its default location.
            ' The text box changes only when the user presses OK.
            If System.IO.Directory.Exists(Me.txtDirInputBase.Text) Then
                Me.FolderBrowserDialog1.SelectedPath = Me.txtDirInputBase.Text
            Else
                Me.FolderBrowserDialog1.SelectedPath = ""
            End If
            If DialogResult.OK = Me.FolderBrowserDialog1.ShowDialog Then
                Me.txtDirInputBase.Text = Me.FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Private Sub btnOpenDialogOutputDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.Click
        Try
            ' Same steps as btnOpenDialogInputDir_Click, applied to the output box and
            ' FolderBrowserDialog2.
            If System.IO.Directory.Exists(Me.txtDirOutputBase.Text) Then
                Me.FolderBrowserDialog2.SelectedPath = Me.txtDirOutputBase.Text
            Else
                Me.FolderBrowserDialog2.SelectedPath = ""
            End If
            If DialogResult.OK = Me.FolderBrowserDialog2.ShowDialog Then
                Me.txtDirOutputBase.Text = Me.FolderBrowserDialog2.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました。" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Try
            ' When maximized, the position and size are saved as empty strings. frmMain_Load skips
            ' empty values, so the normal bounds stay at the designer defaults, and only
            ' WindowState brings back the maximized state.
            If Me.WindowState = FormWindowState.Maximized Then
                frmRegistInfo.XSetProfile("Left", "")
                frmRegistInfo.XSetProfile("Top", "")
                frmRegistInfo.XSetProfile("Width", "")
                frmRegistInfo.XSetProfile("Height", "")
                frmRegistInfo.XSetProfile("WindowState", CInt(Me.WindowState).ToString)
                frmRegistInfo.XSetProfile("RadioButton1", Me.rbSrcVB2008.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton2", Me.rbSrcVB2005.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton3", Me.rbSrcVB2003.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton4", Me.rbSrcVB6.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton5", Me.rbSrcJava.Checked.ToString)
                frmRegistInfo.XSetProfile("TextBox1", Me.txtDirInputBase.Text)
                frmRegistInfo.XSetProfile("TextBox2", Me.txtDirOutputBase.Text)
                frmRegistInfo.XSetProfile("TextBox4", Me.txtNewProjectName.Text)
                frmRegistInfo.XSetProfile("CheckBox1", Me.chkOutputUnknownToLabel.Checked.ToString)
            Else
                frmRegistInfo.XSetProfile("Left", Me.Left.ToString)
                frmRegistInfo.XSetProfile("Top", Me.Top.ToString)
                frmRegistInfo.XSetProfile("Width", Me.Width.ToString)
                frmRegistInfo.XSetProfile("Height", Me.Height.ToString)
                frmRegistInfo.XSetProfile("WindowState", CInt(Me.WindowState).ToString)
                frmRegistInfo.XSetProfile("RadioButton1", Me.rbSrcVB2008.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton2", Me.rbSrcVB2005.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton3", Me.rbSrcVB2003.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton4", Me.rbSrcVB6.Checked.ToString)
                frmRegistInfo.XSetProfile("RadioButton5", Me.rbSrcJava.Checked.ToString)
                frmRegistInfo.XSetProfile("TextBox1", Me.txtDirInputBase.Text)
                frmRegistInfo.XSetProfile("TextBox2", Me.txtDirOutputBase.Text)
                frmRegistInfo.XSetProfile("TextBox4", Me.txtNewProjectName.Text)
                frmRegistInfo.XSetProfile("CheckBox1", Me.chkOutputUnknownToLabel.Checked.ToString)
            End If
            ' The Java choice skips the confirmation, the trial warning, ExecCheck and the
            ' deletion. frmToJava receives the folder texts exactly as typed.
            If Me.rbSrcJava.Checked Then
            Else
                ' DefaultButton2 makes Cancel the default button, so pressing Enter does not wipe
                ' the output folder.
                If MsgBoxResult.Cancel = MsgBox("出力先のディレクトリにある情報は全て削除されます、よろしいですか？", _
                    MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text) Then
                    Exit Sub
                End If
                ' In trial mode the run continues after OK, and ConvertFile stops further work
                ' after the first converted file.
                If Not (HasLicense()) Then
                    ' ライセンスキーが有効ではない場合
                    If MsgBoxResult.Cancel = MsgBox("試用版です。１ファイルのみ変換されます。", _
                        MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical, Me.Text) Then
                        Exit Sub
                    End If
                End If
                ' ExecCheck may rewrite both folder texts: it trims them and makes a relative
                ' output path absolute. The deletion below therefore works on the checked path.
                If ExecCheck() = False Then
                    Exit Sub
                End If
                ' Deletes the output folder itself along with everything in it; ConvertDir
                ' recreates it with CreateDirectory. ExecCheck has already rejected an output
                ' folder that contains, or lies inside, the input folder.
                IO.Directory.Delete(Me.txtDirOutputBase.Text, True)
            End If

            ' Cleared before every run, so a trial stop left from an earlier run does not make
            ' this run skip every file.
            Me.blnOutputEnd = False
            If Me.rbSrcJava.Checked Then
                frmToJava.txtDirInputBase.Text = txtDirInputBase.Text
                frmToJava.txtDirOutputBase.Text = txtDirOutputBase.Text
                ' Shown modally, so the Java form finishes before this handler continues.
                frmToJava.ShowDialog()
            Else
                ' コンバート処理実行
                opt2003OutOfExceptControl = Me.chkOutputUnknownToLabel.Checked
                opt2008OutOfExceptControl = Me.chkOutputUnknownToLabel.Checked
                ' Label4 shows a busy message and the wait cursor is set. DoEvents lets the label
                ' repaint before ConvertDir blocks the UI thread.
                Label4.Text = "実行中です。しばらくお待ちください。"
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()
                ' ConvertDir returns False at the first failing entry, so after a failure the
                ' output folder may hold only part of the results.
                If ConvertDir(Me.txtDirInputBase.Text, Me.txtDirOutputBase.Text) Then
                    Cursor.Current = Cursors.Default
                    MsgBox("コンバートが終了しました。", MsgBoxStyle.Information, Me.Text)
                    Label4.Text = ""
                Else
                    Cursor.Current = Cursors.Default
                    MsgBox("コンバートに失敗しました。", MsgBoxStyle.Information, Me.Text)
                    Label4.Text = ""
                End If
            End If
        Catch ex As Exception
            ' Exceptions not handled inside the steps above, such as a failing Directory.Delete,
            ' end up here as one message.
            MsgBox("エラーが発生しました。" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub
    Private Sub txtNewProjectName_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewProjectName.MouseHover
        ' Label4 works as a hint line: each MouseHover handler writes a hint, and the matching
        ' MouseLeave clears it.
        Me.Label4.Text = "出力されたソースファイルを追加するプロジェクトを指定します。"
    End Sub
    Private Sub txtNewProjectName_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewProjectName.MouseLeave
        Me.Label4.Text = ""
    End Sub
    Private Sub gbSrcType_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbSrcType.MouseHover
        Me.Label4.Text = "変換対象となるソースの種類を指定します。"
    End Sub
    Private Sub gbSrcType_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbSrcType.MouseLeave
        Me.Label4.Text = ""
    End Sub

    ' 変換元ディレクトリ
    Private Sub txtDirInputBase_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirInputBase.MouseHover
        Me.Label4.Text = "変換するソースファイルを含むディレクトリを指定します。"
    End Sub
    Private Sub txtDirInputBase_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirInputBase.MouseLeave
        Me.Label4.Text = ""
    End Sub
    ' 変換先ディレクトリ
    Private Sub txtDirOutputBase_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirOutputBase.MouseHover
        Me.Label4.Text = "変換したソースファイルを出力するディレクトリを指定します。"
    End Sub
    Private Sub txtDirOutputBase_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirOutputBase.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnStart_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.MouseHover
        If Me.rbSrcJava.Checked Then
            ' The hint uses the same Java test as the Start button caption.
            Me.Label4.Text = "Java変換画面に遷移します。"
        Else
            Me.Label4.Text = "変換処理を実行します"
        End If
    End Sub
    Private Sub btnStart_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnEnd_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnd.MouseHover
        Me.Label4.Text = "アプリケーションを終了します。"
    End Sub
    Private Sub btnEnd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnd.MouseLeave
        Me.Label4.Text = ""
    End Sub

    '------------------------------------------------------------------------------
    Private Sub rbSrcVB2008_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2008.MouseHover
        Me.Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2008_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2008.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub rbSrcVB2005_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2005.MouseHover
        Me.Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2005_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2005.MouseLeave
        Me.Label4.Text = ""
    End Sub

    '------------------------------------------------------------------------------
    Private Sub rbSrcVB2003_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003.MouseHover
        Me.Label4.Text = ""
    End Sub
    Private Sub rbSrcVB2003_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003.MouseLeave
        Me.Label4.Text = ""
    End Sub
    '------------------------------------------------------------------------------
    Private Sub rbSrcVB6_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB6.MouseHover
        Me.Label4.Text = ""
    End Sub
    Private Sub rbSrcVB6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB6.MouseLeave
        Me.Label4.Text = ""
    End Sub

    '------------------------------------------------------------------------------
    Private Sub btnHelp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.MouseHover
        Me.Label4.Text = "ヘルプを表示します。"
    End Sub
    Private Sub btnHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.MouseLeave
        Me.Label4.Text = ""
    End Sub

    Private Sub btnOpenDialogInputDir_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.MouseHover
        Me.Label4.Text = "ディレクトリ指定ダイアログを開きます。"
    End Sub
    Private Sub btnOpenDialogInputDir_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDialogInputDir.MouseLeave
        Me.Label4.Text = ""
    End Sub
    Private Sub btnOpenDialogOutputDir_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.MouseHover
        Me.Label4.Text = "ディレクトリ指定ダイアログを開きます。"
    End Sub
    Private Sub btnOpenDialogOutputDir_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDialogOutputDir.MouseLeave
        Me.Label4.Text = ""
    End Sub

    ' エラーチェック関数
    Private Function ExecCheck() As Boolean
        ' The trimmed text is written back to the boxes, so the caller and the later checks use
        ' the trimmed paths. The checks run in order and stop at the first failure. Each failure
        ' shows a message, moves focus to the faulty field or to btnStart, and returns False.
        Me.txtDirInputBase.Text = Me.txtDirInputBase.Text.Trim
        Me.txtDirOutputBase.Text = Me.txtDirOutputBase.Text.Trim
        ' 入力ディレクトリのチェック
        If Me.txtDirInputBase.Text = "" Then
            MsgBox("入力ディレクトリを指定してください。", MsgBoxStyle.Exclamation, Me.Text)
            Me.txtDirInputBase.Focus()
            Me.txtDirInputBase.SelectAll()
            Return False
        End If
        If Not (System.IO.Directory.Exists(Me.txtDirInputBase.Text)) Then
            ' 指定されたディレクトリが存在しない場合
            MsgBox("指定されたディレクトリが存在しません。", MsgBoxStyle.Exclamation, Me.Text)
            Me.txtDirInputBase.Focus()
            Me.txtDirInputBase.SelectAll()
            Return False
        End If

        ' 出力ディレクトリのチェック
        If Me.txtDirOutputBase.Text = "" Then
            MsgBox("出力ディレクトリを指定してください。", MsgBoxStyle.Exclamation, Me.Text)
            Me.txtDirOutputBase.Focus()
            Me.txtDirOutputBase.SelectAll()
            Return False
        End If
        If Not (System.IO.Path.IsPathRooted(Me.txtDirOutputBase.Text)) Then
            ' 相対パスの場合
            If MsgBoxResult.Ok = MsgBox("相対パスですが、そのまま処理してもよろしいですか？", _
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text) Then
                ' 絶対パスに変換
                Try
                    ' The trailing separator makes Uri treat the current folder as a directory, so
                    ' the relative text resolves inside it. For example, current folder C:\work
                    ' and text out give C:\work\out; without the separator, out would replace work
                    ' and give C:\out.
                    Dim strCurrentDir As String = System.IO.Directory.GetCurrentDirectory + "\"
                    Dim uriCurrentDir As New Uri(strCurrentDir)
                    Dim uriTemp As New Uri(uriCurrentDir, Me.txtDirOutputBase.Text)
                    ' LocalPath turns the file URI back into a plain Windows path.
                    Me.txtDirOutputBase.Text = uriTemp.LocalPath.Trim
                Catch ex As Exception
                    MsgBox("処理に失敗しました。", MsgBoxStyle.Exclamation, Me.Text)
                    Me.btnStart.Focus()
                    Return False
                End Try
            Else
                MsgBox("処理を中断しました。", MsgBoxStyle.Information, Me.Text)
                Me.btnStart.Focus()
                Return False
            End If
        End If

        ' 出力先が入力先の部分文字列を含まないかのチェック
        ' Both paths are made absolute and upper case, since folder names ignore case, and end in
        ' the separator before the substring test, so siblings are not confused.
        ' "C:\SRC2\" does not contain "C:\SRC\", but "C:\SRC2" would contain "C:\SRC".
        Dim strOutputDir As String = System.IO.Path.GetFullPath(Me.txtDirOutputBase.Text).ToUpper
        Dim strInputDir As String = System.IO.Path.GetFullPath(Me.txtDirInputBase.Text).ToUpper
        If Not (strOutputDir.EndsWith(System.IO.Path.DirectorySeparatorChar)) Then
            strOutputDir = strOutputDir + System.IO.Path.DirectorySeparatorChar
        End If
        If Not (strInputDir.EndsWith(System.IO.Path.DirectorySeparatorChar)) Then
            strInputDir = strInputDir + System.IO.Path.DirectorySeparatorChar
        End If
        ' The shorter path is searched for inside the longer one, so nesting in either direction
        ' is caught. Input C:\SRC\ with output C:\SRC\OUT\ fails here; output C:\SRC\ with input
        ' C:\SRC\A\ fails in the Else branch. Paths of equal length go to the Else branch, where
        ' Contains is true only when the two paths are the same.
        If strInputDir.Length < strOutputDir.Length Then
            If strOutputDir.Contains(strInputDir) Then
                MsgBox("出力先ディレクトリを変更してください。" + vbCrLf + vbCrLf + "出力先ディレクトリは、" + vbCrLf + "変換元ディレクトリとは別の場所を指定してください。", MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDirOutputBase.Focus()
                Me.txtDirOutputBase.SelectAll()
                Return False
            End If
        Else
            If strInputDir.Contains(strOutputDir) Then
                MsgBox("出力先ディレクトリを変更してください。" + vbCrLf + vbCrLf + "出力先ディレクトリは、" + vbCrLf + "変換元ディレクトリとは別の場所を指定してください。", MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDirOutputBase.Focus()
                Me.txtDirOutputBase.SelectAll()
                Return False
            End If
        End If

        ' This test uses the box text, which may have been made absolute above, not the upper-case
        ' copy. Creating the folder here keeps Directory.Delete in btnStart_Click from throwing on
        ' a missing folder.
        If Not (System.IO.Directory.Exists(Me.txtDirOutputBase.Text)) Then
            ' 指定されたディレクトリが存在しない場合
            If MsgBoxResult.Ok = MsgBox("指定されたディレクトリが存在しません。作成してもよろしいですか？", _
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, Me.Text) Then
                ' ディレクトリの作成を試みる
                Try
                    System.IO.Directory.CreateDirectory(Me.txtDirOutputBase.Text)
                Catch ex As Exception
                    MsgBox("ディレクトリの作成に失敗しました。", MsgBoxStyle.Exclamation, Me.Text)
                    Me.btnStart.Focus()
                    Return False
                End Try
            Else
                MsgBox("処理を中断しました。", MsgBoxStyle.Information, Me.Text)
                Me.btnStart.Focus()
                Return False
            End If
        End If

        ' 入力ディレクトリと出力ディレクトリが同じ場合はエラー
        If Me.txtDirInputBase.Text = Me.txtDirOutputBase.Text Then
            MsgBox("入力ディレクトリと出力ディレクトリを同一にすることはできません。", MsgBoxStyle.Exclamation, Me.Text)
            Me.btnStart.Focus()
            Return False
        End If

        ' プロジェクト名のチェック
        If Me.txtNewProjectName.Text.Trim = "" Then
            MsgBox("プロジェクト名を指定してください。", MsgBoxStyle.Exclamation, Me.Text)
            Me.txtNewProjectName.Focus()
            Me.txtNewProjectName.SelectAll()
            Return False
        End If

        Return True
    End Function
    ' コンバート処理関数
    Private Function ConvertDir(ByVal InputDir As String, ByVal OutputDir As String) As Boolean
        ' Mirrors InputDir into OutputDir recursively: each folder is created in the output tree,
        ' subfolders recurse, and files go to ConvertFile. Returns False at the first failing
        ' entry or on any exception, such as an unreadable folder. Returns True once every entry
        ' is handled, or at once when the stop flag is already set.
        Try
            ' Checked before CreateDirectory, so once a trial run has stopped, no more output
            ' folders are created.
            If Me.blnOutputEnd Then Return True
            Dim item As System.IO.FileAttributes
            Dim strFullpath As String = ""
            Dim strFilename As String = ""
            ' CreateDirectory also creates any missing parent folders and does nothing if the
            ' folder already exists. It therefore works both for the root deleted by
            ' btnStart_Click and for each nested call.
            System.IO.Directory.CreateDirectory(OutputDir)
            Dim strTemp As String
            ' Entries are handled in the order GetFileSystemEntries returns them, and that order
            ' decides which file a trial run converts.
            For Each strTemp In System.IO.Directory.GetFileSystemEntries(InputDir)
                item = System.IO.File.GetAttributes(strTemp)
                strFullpath = System.IO.Path.GetFullPath(strTemp)
                strFilename = System.IO.Path.GetFileName(strFullpath)
                ' The Directory bit is masked because an entry can carry other attributes, such as
                ' ReadOnly or Hidden, at the same time.
                If (item And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                    ' Child paths are built from the parent path plus the entry name, so the input
                    ' and output trees stay aligned name for name.
                    If Not (ConvertDir(InputDir + "\" + strFilename, OutputDir + "\" + strFilename)) Then
                        Return False
                    End If
                Else
                    If Not (ConvertFile(InputDir + "\" + strFilename, OutputDir + "\" + strFilename)) Then
                        Return False
                    End If
                End If

            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ' ファイルのコンバート関数
    Private Function ConvertFile(ByVal InputFile As String, ByVal OutputFile As String) As Boolean
        ' Chooses a converter from the selected source type and the file's extension. A file that
        ' does not match returns True, so it does not fail the run and nothing is written for it
        ' here. oldSystemName is the file name with the matched suffix removed.
        Try
            If Me.blnOutputEnd Then Return True

            Dim oldSystemName As String = ""
            Dim fs As System.IO.FileStream = Nothing
            Dim objConvert As ConvertBaseClass = Nothing
            Dim strFullpath As String = ""
            Dim strFilename As String = ""
            strFullpath = System.IO.Path.GetFullPath(InputFile)
            strFilename = System.IO.Path.GetFileName(InputFile)

            If Me.rbSrcVB2008.Checked Then
                ' ToUpper makes the suffix test ignore case. 12 is the length of .DESIGNER.VB, so
                ' Form1.Designer.vb gives Form1.
                If strFilename.ToUpper.EndsWith(".DESIGNER.VB") Then
                    oldSystemName = strFilename.Substring(0, strFilename.Length - 12)
                    objConvert = New VB2008
                Else
                    Return True
                End If
            ElseIf Me.rbSrcVB2005.Checked Then
                If strFilename.ToUpper.EndsWith(".DESIGNER.VB") Then
                    oldSystemName = strFilename.Substring(0, strFilename.Length - 12)
                    objConvert = New VB2005
                Else
                    Return True
                End If
            ElseIf Me.rbSrcVB2003.Checked Then
                ' For VB2003 any .vb file matches, and removing 3 characters strips .vb, so
                ' Form1.vb gives Form1.
                If strFilename.ToUpper.EndsWith(".VB") Then
                    oldSystemName = strFilename.Substring(0, strFilename.Length - 3)
                    objConvert = New VB2003
                Else
                    Return True
                End If
            ElseIf Me.rbSrcVB6.Checked Then
                ' Removing 4 characters strips .frm, so Form1.frm gives Form1.
                If strFilename.ToUpper.EndsWith(".FRM") Then
                    oldSystemName = strFilename.Substring(0, strFilename.Length - 4)
                    objConvert = New VB6
                Else
                    Return True
                End If
            ElseIf Me.rbSrcJava.Checked Then
                If strFilename.ToUpper.EndsWith(".VB") Then
                    oldSystemName = strFilename.Substring(0, strFilename.Length - 3)
                    objConvert = New VB2003toJava
                Else
                    Return True
                End If
            End If

            ' The whole file is read into memory so its encoding can be found. A zero-length file
            ' gives an empty array. It is opened only now, so a skipped file is never left open.
            fs = New System.IO.FileStream(InputFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The bytes are used here only to choose the encoding. ConvertToAsp receives the path
            ' and the detected encoding, not the bytes.
            Dim lngFileSize As Long = fs.Length
            Dim byteTemp() As Byte = New Byte(lngFileSize - 1) {}
            fs.Read(byteTemp, 0, byteTemp.Length)
            'コード判定
            Dim enc As System.Text.Encoding = Common.GetCode(byteTemp)

            fs.Close()
            ' objConvert is Nothing only when none of the radio buttons tested above is checked.
            ' Returning False then stops the whole ConvertDir walk.
            If objConvert Is Nothing Then
                Return False
            End If
            If Not (objConvert.ConvertToAsp(InputFile, OutputFile, oldSystemName, txtNewProjectName.Text, enc)) Then
                Return False
            End If
            ' ライセンスチェック 2008/02/05
            If Not (HasLicense()) Then
                Me.blnOutputEnd = True
            End If
            objConvert = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Dim frm As frmHelpInfo = New frmHelpInfo
            ' Centres the help window on the primary working area. The / result is a Double and is
            ' converted implicitly to the integer Top and Left. Show(Me) keeps the window modeless
            ' but owned by this form.
            frm.Top = (System.Windows.Forms.SystemInformation.WorkingArea.Height - frm.Height) / 2
            frm.Left = (System.Windows.Forms.SystemInformation.WorkingArea.Width - frm.Width) / 2
            frm.Show(Me)
        Catch ex As Exception
            MsgBox("エラーが発生しました。" + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        ' Shown modally and disposed right after, so each click builds a new registration window.
        Dim frm As New frmRegistInfo
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Reports whether the license is still valid by comparing a reference day with
    ''' frmRegistInfo.LicenseLastYMD as yyyyMMdd text. The reference day is the later of today and
    ''' the newest last-access day among the files in the C:\ root. Setting the system clock back
    ''' before that day therefore does not extend the license. Zero-padded yyyyMMdd text sorts in
    ''' date order, so plain string comparison orders the days correctly.
    ''' </summary>
    Friend Shared Function HasLicense() As Boolean
        ' The scan runs only while the cache is empty. If the root holds no files, the cache stays
        ' empty and the scan runs again on the next call.
        If _system_last_ymd = "" Then
            Try
                Dim drive As String = ""
                drive = "C:\"
                If System.IO.Directory.Exists(drive) = False Then
                    drive = "D:\"
                    If System.IO.Directory.Exists(drive) = False Then
                        drive = ""
                    End If
                End If
                ' If neither drive exists, an exception is thrown. That, or any failure while
                ' listing or reading the files, sets the cache to today's date in the Catch.
                If drive = "" Then
                    Throw New Exception("想定ドライブなし")
                End If
                For Each targetFile As String In IO.Directory.GetFiles("C:\")
                    Dim yyyymmdd As String = Format(IO.File.GetLastAccessTime(targetFile), "yyyyMMdd")
                    ' Keeps the largest day seen. String comparison works because every value has
                    ' the same eight-digit form.
                    If _system_last_ymd < yyyymmdd Then
                        _system_last_ymd = yyyymmdd
                    End If
                Next
            Catch ex As Exception
                _system_last_ymd = Format(DateTime.Now, "yyyyMMdd")
            End Try
        End If
        ' currYmd starts at today and is raised to the cached day when that day is later. The
        ' function returns True while that day is not after LicenseLastYMD.
        Dim currYmd As String = Format(DateTime.Now, "yyyyMMdd")

        ' 2009/01/21 一つ上の条件のあとにインスタンス時刻を追加。すり替え回避策。
        If currYmd < _system_last_ymd Then
            ' 2009/02/10 再更新
            currYmd = _system_last_ymd
        End If

        ' ユーザーキーは保存基準にしない
        Return (currYmd <= frmRegistInfo.LicenseLastYMD)
    End Function

    Private Sub selsaTor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles selsaTor.LinkClicked
        frmRegistInfo.GoUrl_Tec()
    End Sub
    ''' <summary>
    ''' Each radio Click handler sets the Start caption, the project-name field and the option group
    ''' to match the chosen source type. This is the same state frmMain_Load sets at startup.
    ''' </summary>
    Private Sub rbSrcVB2008_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2008.Click
        Me.btnStart.Text = "実行"
        Me.txtNewProjectName.Enabled = True
        Me.gbOption.Enabled = True
    End Sub
    Private Sub rbSrcVB2005_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2005.Click
        Me.btnStart.Text = "実行"
        Me.txtNewProjectName.Enabled = True
        Me.gbOption.Enabled = True
    End Sub
    Private Sub rbSrcVB2003_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003.Click
        Me.btnStart.Text = "実行"
        Me.txtNewProjectName.Enabled = True
        Me.gbOption.Enabled = True
    End Sub
    ''' <summary>
    ''' VB6 disables the option group and clears the checkbox, so btnStart_Click passes False for
    ''' both options.
    ''' </summary>
    Private Sub rbSrcVB6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB6.Click
        Me.btnStart.Text = "実行"
        Me.txtNewProjectName.Enabled = True
        Me.gbOption.Enabled = False
        Me.chkOutputUnknownToLabel.Checked = False
    End Sub
    Private Sub rbSrcVB2003toJava_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcVB2003toJava.Click
        Me.btnStart.Text = "次へ"
        Me.txtNewProjectName.Enabled = False
        Me.gbOption.Enabled = False
        Me.chkOutputUnknownToLabel.Checked = False
    End Sub
    ''' <summary>
    ''' Leaves the checkbox value as it is; the Java path in btnStart_Click does not read it.
    ''' </summary>
    Private Sub rbSrcJava_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSrcJava.Click
        Me.btnStart.Text = "次へ"
        Me.txtNewProjectName.Enabled = False
        Me.gbOption.Enabled = False
    End Sub

End Class
