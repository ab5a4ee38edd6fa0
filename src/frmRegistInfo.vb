' Lets the user register a license key, typed into txtKey or dropped onto it as a file or text,
' and shows the user ID and last date held in the current license. Registering first checks that
' Security.DecryptString accepts the key, then writes the raw key to licenses.licx beside the
' program and redisplays. The shared ResetLicenseKey reads that file's first non-empty line,
' decrypts it and fills the shared LicenseKeyString and LicenseKeyAry, which LicenseUserID and
' LicenseLastYMD index. XGetProfile and XSetProfile read and write add entries under the
' appSettings root of tec.config in the assembly's folder.
Imports System.IO
Imports System.Xml
Imports System.Text
Friend Class frmRegistInfo
    Private Const _INIT_MSG As String = "ここにライセンスファイルをドラッグ＆ドロップしてください。またはライセンスキーを入力してください"
    Private _START_FONT_COLOR As System.Drawing.Color = System.Drawing.Color.Gray
    Private _INPUT_FONT_COLOR As System.Drawing.Color = System.Drawing.Color.Black
    Friend Const _TEST_USE_MSG As String = "＜試用中＞"

    Friend Const _URL_TEC As String = "http://www.converttool-vendor.example/"

    ''' <summary>
    ''' True while txtKey shows the gray prompt. The first focus clears the prompt and sets it
    ''' False, so later focus keeps typed text. Load sets it True again.
    ''' </summary>
    Private _InputKeyInitFlg As Boolean = True


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRegistInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DirectCast(PictureBox1.Image, Bitmap).MakeTransparent()
        txtKey.Text = _INIT_MSG
        txtKey.ForeColor = _START_FONT_COLOR
        _InputKeyInitFlg = True

        txtSystemVersion.Text = Application.ProductVersion
        DisplayLicenseInfo()
    End Sub
    Private Const _licensesExt As String = ".licx"

    Const _licensesFileName As String = "licenses.licx"
    Private Const _PROFILE_FILENAME As String = "tec.config"

    ''' <summary>
    ''' Shared license state, set only by ResetLicenseKey. An empty string with a Nothing array
    ''' means no usable license.
    ''' </summary>
    Friend Shared LicenseKeyString As String = ""
    Friend Shared LicenseKeyAry As String() = Nothing

    ''' <summary>
    ''' Effect is set in steps and later branches override earlier ones. When the first dropped file
    ''' is missing, the exit keeps the effect from the string check, which is usually None.
    ''' </summary>
    Private Sub txtKey_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtKey.DragEnter

        '文字列を受け入れる
        If e.Data.GetDataPresent(GetType(String)) = True Then
            'OKならコピーOK
            e.Effect = DragDropEffects.Move
        Else
            '受け入れない
            e.Effect = DragDropEffects.None
        End If

        'ファイルがドロップされた時
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filePath() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped path is checked and used.
            If Not File.Exists(filePath(0)) Then
                Exit Sub
            End If

            'コピーとする
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent(DataFormats.StringFormat) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub txtKey_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtKey.DragDrop
        '文字列が落とされた時

        'ドロップされたデータがFileDrop形式か調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) _
        Then
            Dim filePath() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            If Not File.Exists(filePath(0)) Then
                Exit Sub
            End If
            ' Reads with the system default code page. Blank lines are skipped and the first
            ' non-empty line is taken as the key. A file with only blank lines leaves txtKey
            ' unchanged.
            Dim SR As StreamReader = New StreamReader(filePath(0), System.Text.Encoding.Default)
            Dim outString As String = ""
            Do While SR.Peek >= 0
                outString = SR.ReadLine
                If outString = "" Then Continue Do
                Exit Do
            Loop
            SR.Close()
            If outString <> "" Then
                ' Focus comes before the text is set. If the prompt is still showing, GotFocus
                ' clears it first, and so it cannot wipe the dropped key afterwards.
                txtKey.Focus()
                txtKey.Text = outString
            End If
        ElseIf e.Data.GetDataPresent(DataFormats.StringFormat) Then
            Dim strText As String = CStr(e.Data.GetData(GetType(String)))
            If strText = "" Then Exit Sub
            txtKey.Focus()
            txtKey.Text = strText

        End If
    End Sub

    Private Sub txtKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.GotFocus
        If _InputKeyInitFlg Then
            txtKey.Text = ""
            txtKey.ForeColor = _INPUT_FONT_COLOR
            _InputKeyInitFlg = False
        End If
    End Sub

    Private Sub btnRegist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegist.Click
        Try
            'キーの識別
            Dim sec As New Security
            ' An empty result and any exception are both reported as an unrecognized key, and
            ' nothing is written.
            Dim dc As String = sec.DecryptString(txtKey.Text)
            If dc = "" Then
                MsgBox("ライセンスキーが認識できません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("ライセンスキーが認識できません。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try

        Dim btn As MsgBoxResult = MsgBox("ライセンス登録をします。よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, Me.Text)
        If btn <> MsgBoxResult.Ok Then Exit Sub
        '書き込み

        Dim sw As New StreamWriter(GetLicenseFileName)
        ' The writer overwrites the file, so this key becomes its only line, which ResetLicenseKey
        ' reads back.
        sw.WriteLine(txtKey.Text)
        sw.Close()
        txtKey.Text = ""
        '表示
        DisplayLicenseInfo()


        MsgBox("登録しました", MsgBoxStyle.Information, Me.Text)

    End Sub
    Private Sub DisplayLicenseInfo()
        Try
            ResetLicenseKey()

            ' Must run after ResetLicenseKey, because both properties read the shared state it
            ' fills.
            txtID.Text = LicenseUserID

            Dim _YMD As String = LicenseLastYMD
            If _YMD = "" Then
                txtLastYMD.Text = _TEST_USE_MSG
                Exit Sub
            End If
            ' Inserts slashes by length. For example "12345678" becomes "1234/56/78" and "123456"
            ' becomes "1234/56". A value shorter than four characters yields an empty display.
            Dim e As String = ""
            If _YMD.Length >= 4 Then e += _YMD.Substring(0, 4)
            If _YMD.Length >= 6 Then e += "/" & _YMD.Substring(4, 2)
            If _YMD.Length >= 8 Then e += "/" & _YMD.Substring(6, 2)
            txtLastYMD.Text = e
        Catch ex As Exception
            txtID.Text = ""
            txtLastYMD.Text = _TEST_USE_MSG
        End Try
    End Sub

    Private Sub lnkTEC_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTEC.LinkClicked
        GoUrl_Tec()
    End Sub

    ''' <summary>
    ''' Returns the first field of the decrypted key, or "" when no license is loaded.
    ''' LicenseKeyString is checked first because the array is Nothing whenever the string is empty.
    ''' </summary>
    Friend Shared ReadOnly Property LicenseUserID() As String
        Get
            If LicenseKeyString <> "" Then
                If LicenseKeyAry.Length > 0 Then
                    Return LicenseKeyAry(0)
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
    End Property

    Friend Shared ReadOnly Property LicenseLastYMD() As String
        Get
            If LicenseKeyString <> "" Then
                If LicenseKeyAry.Length > 0 Then
                    ' The date is the third field. A key with fewer than three fields returns "",
                    ' which DisplayLicenseInfo shows as test use.
                    If LicenseKeyAry.Length > 2 Then
                        Return LicenseKeyAry(2)
                    Else
                        Return ""
                    End If
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
    End Property

    '共通的に使用
    Friend Shared Sub ResetLicenseKey()

        ' Called by DisplayLicenseInfo on every display, and shared so other code can refresh the
        ' license without the form.
        Try
            Dim s As String = ""
            Dim licFile As String = GetLicenseFileName()
            If File.Exists(licFile) Then
                Dim SR As StreamReader = New StreamReader(licFile, System.Text.Encoding.Default)

                Do While SR.Peek >= 0
                    s = SR.ReadLine
                    If s = "" Then Continue Do
                    Exit Do
                Loop
                SR.Close()
            End If

            ' A missing file, or a file with no non-empty line, clears the license state.
            If s = "" Then
                LicenseKeyString = ""
                LicenseKeyAry = Nothing
                Exit Sub
            End If

            'キーの解析
            Dim sec As New Security
            Dim dc As String = sec.DecryptString(s)


            LicenseKeyString = dc
            ' Fields are assumed to be bracketed and joined by "],[". For example, "[A],[B],[C]"
            ' splits into "[A", "B" and "C]". The first character of the first part and the last
            ' character of the last part are then removed, giving A, B and C.
            LicenseKeyAry = Split(dc, "],[")
            If LicenseKeyAry.Length >= 1 Then
                LicenseKeyAry(0) = LicenseKeyAry(0).Substring(1)
                If LicenseKeyAry.Length >= 2 Then
                    LicenseKeyAry(LicenseKeyAry.Length - 1) = LicenseKeyAry(LicenseKeyAry.Length - 1).Substring(0, LicenseKeyAry(LicenseKeyAry.Length - 1).Length - 1)
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as a decrypt failure or a substring on an empty part, leaves no
            ' license loaded.
            LicenseKeyString = ""
            LicenseKeyAry = Nothing
        End Try
    End Sub

    Friend Shared Function GetLicenseFileName() As String
        ' Uses the application base directory and adds a backslash only when it is missing.
        Dim s As String = System.AppDomain.CurrentDomain.BaseDirectory
        If Not s.EndsWith("\") Then s += "\"
        s += _licensesFileName

        Return s
    End Function

    Friend Shared Sub GoUrl_Tec()
        Try
            ' Any failure to open the link is ignored.
            System.Diagnostics.Process.Start(_URL_TEC)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the value of the first add element whose key attribute matches, or "" when none
    ''' matches. doc.Item finds appSettings only as the document's root element. Load errors are not
    ''' caught here and reach the caller.
    ''' </summary>
    Friend Shared Function XGetProfile( _
           ByVal pstrProfileKeyString As String) As String

        Dim strValue As String = Nothing

        Dim appAssembly As System.Reflection.Assembly
        appAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim ppath As String = System.IO.Path.GetDirectoryName(appAssembly.Location)
        Dim strProfile As String = ppath & "\" & _PROFILE_FILENAME

        Dim xDoc As System.Xml.XmlDocument
        xDoc = New System.Xml.XmlDocument()
        ' With no resolver, external references in the file are not fetched while loading.
        xDoc.XmlResolver = Nothing
        xDoc.Load(strProfile)

        Dim xNode As System.Xml.XmlNode
        Dim xNode2 As System.Xml.XmlNode

        xNode2 = xDoc.Item("appSettings")

        For Each xNode In xDoc.Item("appSettings")
            If xNode.Name = "add" Then
                If xNode.Attributes.GetNamedItem("key").Value = pstrProfileKeyString Then
                    strValue = xNode.Attributes.GetNamedItem("value").Value
                    Exit For
                End If
            End If
        Next

        If strValue Is Nothing Then strValue = ""

        Return strValue

    End Function

    ''' <summary>
    ''' Updates the first add element with a matching key, or appends a new add under appSettings,
    ''' then saves the file in place. Any exception, including a missing file or a missing
    ''' appSettings root, returns False without changing the file.
    ''' </summary>
    Friend Shared Function XSetProfile( _
           ByVal key As String, ByVal value As String) As Boolean

        Try
            Dim appAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim ppath As String = System.IO.Path.GetDirectoryName(appAssembly.Location)
            Dim strProfile As String = ppath & "\" & _PROFILE_FILENAME
            Dim doc As New System.Xml.XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(strProfile)
            Dim xAppsettings As System.Xml.XmlNode
            xAppsettings = doc.Item("appSettings")
            Dim matchFlg As Boolean = False
            For Each xChild As System.Xml.XmlNode In doc.Item("appSettings")
                If xChild.Name = "add" Then
                    If xChild.Attributes.GetNamedItem("key").Value = key Then
                        xChild.Attributes.GetNamedItem("value").Value = value
                        matchFlg = True
                        Exit For
                    End If
                End If
            Next
            If matchFlg = False Then
                Dim xElem As System.Xml.XmlElement
                xElem = doc.CreateElement("add")
                xElem.SetAttribute("key", key)
                xElem.SetAttribute("value", value)
                xAppsettings.AppendChild(xElem)
            End If
            doc.Save(strProfile)

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function
End Class
