' Converts one VB6 form file into an ASP.NET Web Forms page (.aspx) and a matching code-behind
' file. ConvertToAsp reads every source line into _InputDt and seeds _OutputDt with fixed header
' rows. It then hands the form block to CreateControl, which walks the nested Begin/End blocks
' recursively. The walk adds one output row per supported control and records sizes, positions,
' colors and font settings in hashtables keyed by each row's Key. ConvertToAsp then turns those
' entries into a style attribute for each row, fills or blanks the markup placeholders and writes
' the rows in order. Last, it copies a code-behind template with the class name swapped for the
' form name.
Imports System.IO
Imports System.Web
Friend Class VB6
    Inherits ConvertBaseClass

    ''' <summary>入力用
    ''' </summary>
    Private _InputDt As DataTable
    ''' <summary>出力用
    ''' </summary>
    Private _OutputDt As DataTable
    ''' <summary>ウィンドウの幅
    ''' </summary>
    Private hsWidth As Hashtable
    ''' <summary>ウィンドウの高さ
    ''' </summary>
    Private hsHeight As Hashtable
    ''' <summary>ウィンドウの左端の位置
    ''' </summary>
    Private hsLeft As Hashtable
    ''' <summary>ウィンドウの上部の位置
    ''' </summary>
    Private hsTop As Hashtable
    ''' <summary>背景色
    ''' </summary>
    Private hsBackColor As Hashtable
    ''' <summary>前景色
    ''' </summary>
    Private hsForeColor As Hashtable
    ''' <summary>フォントの大きさ
    ''' </summary>
    Private hsFontSize As Hashtable
    ''' <summary>使用するフォント
    ''' </summary>
    Private hsFontFamily As Hashtable
    ''' <summary>フォントの太さ
    ''' </summary>
    Private hsFontWeight As Hashtable
    ''' <summary>フォントのスタイル
    ''' </summary>
    Private hsFontStyle As Hashtable
    ''' <summary>テキストの装飾
    ''' </summary>
    Private hsTextDecoration As Hashtable
    ''' <summary>ソートキー
    ''' </summary>
    Private _SortKey As Integer
    ''' <summary>VB6でのデフォルトdpi(横)
    ''' </summary>
    Private Const dblDpiX As Double = 96
    ''' <summary>VB6でのデフォルトdpi(縦)
    ''' </summary>
    Private Const dblDpiY As Double = 96
#Region "コンバートメインメソッド"
    ''' <summary>
    ''' ファイルのコンバート処理を行う
    ''' </summary>
    ''' <param name="inputFilePath">入力元（VB6のフォームファイル）のファイルパス</param>
    ''' <param name="outputFilePath">出力先（aspxファイル）のファイルパス</param>
    ''' <param name="codeFileName">コードビハインド対象ファイル名</param>
    ''' <param name="projectName">プロジェクト名</param>
    ''' <param name="inputFileEncode">入力ファイルの文字コード</param>
    ''' <returns>true:成功　false:失敗</returns>
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, ByRef outputFilePath As String, _
                                  ByVal codeFileName As String, ByVal projectName As String, _
                                  ByVal inputFileEncode As System.Text.Encoding) As Boolean
        ' Declared outside Try so the Finally block can close whichever stream is open.
        Dim srFileName As StreamReader = Nothing
        Dim swFileName As StreamWriter = Nothing
        Try
            ' Third token of the "Begin VB.Form" line; it fills the Inherits class in the page
            ' directive and the class name in the generated code-behind.
            Dim frmName As String = ""
            ' Value of Attribute VB_Name without quotes; it becomes the id of the server-side form
            ' element.
            Dim name As String = ""
            ' Row index of the form header; CreateControl later moves it ByRef to the row of the
            ' form's closing End.
            Dim lineNo As Integer = 0
            ' Rebuilt empty for every output row and filled only from that row's hashtable
            ' entries.
            Dim Sty As String = ""
            Dim LinkTopic As String = ""
            Dim aspxFilePath As String = ""
            Dim strReadLine As String = ""
            Dim MarkUpPage As String = ""

            ''VB6のフォームファイルの読み込み
            Dim dt As New DataTable
            ''ウィンドウの幅を指定する
            hsWidth = New Hashtable
            ''ウィンドウの高さを指定する
            hsHeight = New Hashtable
            ''ウィンドウの左端の位置を指定する
            hsLeft = New Hashtable
            ''ウィンドウの上部の位置を指定する
            hsTop = New Hashtable
            ''背景色を指定する
            hsBackColor = New Hashtable
            ''前景色を指定する
            hsForeColor = New Hashtable
            ''フォントの大きさを指定する
            hsFontSize = New Hashtable
            ''使用するフォントを指定する
            hsFontFamily = New Hashtable
            ''フォントの太さを指定する
            hsFontWeight = New Hashtable
            ''フォントのスタイルを指定する
            hsFontStyle = New Hashtable
            ''テキストの装飾を指定する
            hsTextDecoration = New Hashtable
            ''ソートキーの初期化
            _SortKey = 0

            '列設定
            dt.Columns.Add("Text", System.Type.GetType("System.String"))
            '行追加処理
            If Not (inputFileEncode Is Nothing) Then
                '文字コードの指定あり
                srFileName = New StreamReader(inputFilePath, inputFileEncode)
            Else
                '文字コード指定なし
                srFileName = New StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            End If

            ' Blank lines are kept as empty rows, so row indexes match source line positions;
            ' CreateControl and GetControlIndex navigate purely by these indexes.
            While (srFileName.EndOfStream <> True)
                Dim dr As DataRow = dt.NewRow()
                dr(0) = srFileName.ReadLine
                dt.Rows.Add(dr)
            End While

            Dim fileName As String = Path.GetFileName(outputFilePath)
            ' Drops the last four characters as the extension, so "Form1.frm" becomes
            ' "Form1.aspx"; a name shorter than four characters makes Substring throw, and the
            ' Catch then returns False.
            Dim aspxFileName As String = fileName.Substring(0, fileName.Length - 4) + ".aspx"
            fileName = Path.GetDirectoryName(outputFilePath) + "\" + aspxFileName
            aspxFilePath = Path.GetDirectoryName(outputFilePath) + "\" + aspxFileName
            ' Passing False overwrites any existing .aspx, so the file exists from this point even
            ' if a later step returns early.
            swFileName = New StreamWriter(aspxFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' Both tables must be assigned before CreateControl runs, because it reads _InputDt
            ' rows and appends to _OutputDt.
            _InputDt = dt
            _OutputDt = New DataTable
            ' Key links a row to its hashtable entries and to the Caption/Text fill; Type is "0"
            ' for header rows, "1" for a control's opening row, "2" for a closing Panel row and
            ' "3" for footer rows.
            _OutputDt.Columns.Add("Key", GetType(String))
            _OutputDt.Columns.Add("Type", GetType(String))
            _OutputDt.Columns.Add("Markup", GetType(String))
            _OutputDt.Columns.Add("Control", GetType(Object))
            _OutputDt.Columns.Add("SortKey", GetType(Integer))

            ' Four header rows get Key "@Page": the directive, the title, the form and the div.
            ' Later code picks them by position in the Select("Key = '@Page'") result as 0, 1, 2
            ' and 3, in the order they are added here.
            Dim drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Key") = "@Page"
            drOutput("Type") = "0"
            ' {0} becomes the form name, so project "MyApp" and "Begin VB.Form frmMain" give
            ' Inherits="MyApp.frmMain".
            drOutput("MarkUp") = "<%@ Page Language=""VB"" AutoEventWireup=""false"" CodeBehind=""" & (codeFileName) & ".aspx.vb"" Inherits=""" + (projectName) + ".{0}"" %>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "0"
            drOutput("MarkUp") = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "0"
            drOutput("MarkUp") = "<html xmlns=""http://www.w3.org/1999/xhtml"">"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "0"
            drOutput("MarkUp") = "<head runat=""server"">"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Key") = "@Page"
            drOutput("Type") = "0"
            ' {0} is filled by the form's Caption in CreateControl, or blanked before writing if
            ' the form has none.
            drOutput("MarkUp") = "    <title>{0}</title>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "0"
            drOutput("MarkUp") = "</head>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "0"
            drOutput("MarkUp") = "<body>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Key") = "@Page"
            drOutput("Type") = "0"
            ' {0} receives the Attribute VB_Name value found after the form block.
            drOutput("MarkUp") = "<form id=""{0}"" runat=""server"">"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Key") = "@Page"
            drOutput("Type") = "0"
            ' {1} is the only @Page slot that receives the style attribute, so the form's size,
            ' colors and font land on this div.
            drOutput("MarkUp") = "<div {1} >"

            Dim i As Integer
            Dim strValue As String
            ' Only the first trimmed line starting with "Begin VB.Form" is used; later ones are
            ' ignored.
            For i = 0 To _InputDt.Rows.Count - 1 Step 1
                If (_InputDt.Rows(i)(0).ToString().Trim().StartsWith("Begin VB.Form")) Then
                    strValue = _InputDt.Rows(i)(0).ToString().Trim()
                    ' "Begin VB.Form frmMain" splits on single spaces into "Begin", "VB.Form",
                    ' "frmMain", so index 2 is the form name.
                    frmName = strValue.Split(" ")(2)
                    ' Position 0 is the directive row, and only its Inherits holds a {0} to
                    ' replace.
                    _OutputDt.Select("Key = '@Page'")(0)("Markup") = _
                        _OutputDt.Select("Key = '@Page'")(0)("Markup").ToString().Replace("{0}", frmName)

                    lineNo = i
                    Exit For
                End If
            Next

            ' Without a form header nothing is written, yet True is returned and the .aspx opened
            ' above stays empty.
            If lineNo = 0 Then
                Return True
            End If

            ' Moves past the Begin line so CreateControl starts on the first property. Because
            ' lineNo is passed ByRef, it comes back on the row of the form's End.
            lineNo += 1
            ' A failed walk returns False before any markup is written to the .aspx.
            If CreateControl("@Page", "VB.Form", lineNo) = False Then
                Return False
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'CreateControlを実行した後のlineNoに続く行以降に
            'Attribute VB_Nameがあるので、それを取得する
            'その行のAttribute VB_Name = "{フォーム名}"を取得し
            'フォーム名にコントロール名が必要な場合にセットを行う
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            For i = lineNo To _InputDt.Rows.Count - 1 Step 1
                If (_InputDt.Rows(i)(0).ToString().Trim().StartsWith("Attribute VB_Name")) Then
                    strValue = _InputDt.Rows(i)(0).ToString().Trim()
                    ' "Attribute VB_Name = "Form1"" splits into "Attribute", "VB_Name", "=",
                    ' quoted name, so index 3 with its quotes removed gives Form1.
                    name = strValue.Split(" ")(3).Replace("""", "")
                    ' Position 2 is the form row, so the name becomes the form element's id.
                    _OutputDt.Select("Key = '@Page'")(2)("Markup") = _
                        _OutputDt.Select("Key = '@Page'")(2)("Markup").ToString().Replace("{0}", name)
                    lineNo = i
                    Exit For
                End If
            Next
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            drOutput = _OutputDt.NewRow()
            ' Footer rows have no Key, so the placeholder step skips them and they are written as
            ' they are.
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "3"
            drOutput("MarkUp") = "</div>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "3"
            drOutput("MarkUp") = "</form>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "3"
            drOutput("MarkUp") = "</body>"

            drOutput = _OutputDt.NewRow()
            _OutputDt.Rows.Add(drOutput)
            drOutput("Type") = "3"
            drOutput("MarkUp") = "</html>"

            ' Rows are written in insertion order: the header, then controls in the order met in
            ' the source (a Frame's children between its opening and closing rows), then the
            ' footer.
            For Each dr As DataRow In _OutputDt.Rows
                Sty = ""

                '幅を設定する
                If hsWidth(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Width:" & hsWidth(dr("Key").ToString()) & ";"
                End If

                '高さを設定する
                If hsHeight(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Height:" & hsHeight(dr("Key").ToString()) & ";"
                End If

                '左端の位置が設定されている場合はStyleタグを設定する
                If hsLeft(dr("Key").ToString()) IsNot Nothing _
                OrElse hsTop(dr("Key").ToString()) IsNot Nothing _
                OrElse dr("Key").ToString() = "@Page" Then
                    ' Every @Page row is positioned absolutely even without Left/Top. A Panel with
                    ' its own absolute position also becomes the containing block, so child
                    ' Left/Top values taken from VB6 container coordinates stay relative to the
                    ' frame.
                    Sty += "Position:absolute;"
                    If hsLeft(dr("Key").ToString()) IsNot Nothing Then
                        Sty &= "Left:" & hsLeft(dr("Key").ToString()) & ";"
                    End If

                    If hsTop(dr("Key").ToString()) IsNot Nothing Then
                        Sty &= "Top:" & hsTop(dr("Key").ToString()) & ";"
                    End If
                End If

                '背景色を設定する
                If hsBackColor(dr("Key").ToString()) IsNot Nothing Then
                    ' Values are already "#RRGGBB" strings built by CreateControl from VB6 color
                    ' literals.
                    Sty &= "Background-Color:" & hsBackColor(dr("Key").ToString()) & ";"
                End If

                '前景色を設定する
                If hsForeColor(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Color:" & hsForeColor(dr("Key").ToString()) & ";"
                End If

                '使用するフォントを設定する
                If hsFontFamily(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Font-Family:" & hsFontFamily(dr("Key").ToString()) & ";"
                End If

                'フォントの大きさを設定する
                If hsFontSize(dr("Key").ToString()) IsNot Nothing Then
                    ' Sizes carry a "pt" suffix added in CreateControl.
                    Sty &= "Font-Size:" & hsFontSize(dr("Key").ToString()) & ";"
                End If

                'フォントの太さを設定する
                If hsFontWeight(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Font-Weight:" & hsFontWeight(dr("Key").ToString()) & ";"
                End If

                'フォントのスタイル
                If hsFontStyle(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Font-Style:" & hsFontStyle(dr("Key").ToString()) & ";"
                End If

                'テキストの装飾を設定する
                If hsTextDecoration(dr("Key").ToString()) IsNot Nothing Then
                    Sty &= "Text-Decoration:" & hsTextDecoration(dr("Key").ToString()) & ";"
                End If


                ' For example, Width 1215, Height 375, Left 120 and Top 240 twips give style
                ' ="Width:81px;Height:25px;Position:absolute;Left:8px;Top:16px;".
                If Sty <> "" Then
                    Sty = "style =""" & Sty & """"
                End If

                ' Header rows without a Key, such as DOCTYPE, html and head, skip placeholder
                ' handling.
                If dr("Key") IsNot Nothing AndAlso dr("Key") IsNot DBNull.Value Then
                    If dr("Key") = "@Page" Then
                        ' Each @Page row builds the same style, but only the div has a {1} for it.
                        ' A leftover {0}, such as the title when the form had no Caption, is
                        ' blanked here.
                        dr("Markup") = dr("Markup").ToString().Replace("{0}", "")
                        dr("Markup") = dr("Markup").ToString().Replace("{1}", Sty)
                    Else
                        ' For controls, {1} is blanked when no Caption or Text filled it, and then
                        ' {2} takes the style.
                        dr("Markup") = dr("Markup").ToString().Replace("{0}", "")
                        dr("Markup") = dr("Markup").ToString().Replace("{1}", "")
                        dr("Markup") = dr("Markup").ToString().Replace("{2}", Sty)
                    End If

                End If

                'Write the string to the file.
                swFileName.WriteLine(dr("Markup").ToString())
            Next

            ' Close the file.
            srFileName.Close()
            ' Both streams are closed here because the variables are reassigned below, and Finally
            ' only sees the latest instances.
            swFileName.Close()

            Dim strReadFilePath As String
            Dim thisAss As System.Reflection.Assembly
            thisAss = System.Reflection.Assembly.GetExecutingAssembly()
            strReadFilePath = System.IO.Path.GetDirectoryName(thisAss.Location)
            ' The template is expected beside the running assembly under this literal name.
            strReadFilePath = strReadFilePath + "\XXXXX.aspx.vb"

            ' Gives "Form1.aspx.vb" next to the generated page.
            aspxFilePath = Path.GetDirectoryName(outputFilePath) + "\" + aspxFileName + ".vb"
            ' The template is read with StreamReader's default encoding detection, while the
            ' output is written in Shift_JIS.
            srFileName = New StreamReader(strReadFilePath)
            swFileName = New StreamWriter(aspxFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            While Not srFileName.EndOfStream
                strReadLine = srFileName.ReadLine()
                ' Only the class declaration line gets XXXXX replaced, so the class name matches
                ' the Inherits target in the directive; other occurrences of XXXXX are copied
                ' unchanged.
                If (strReadLine.Contains("Partial Public Class XXXXX")) Then
                    strReadLine = strReadLine.Replace("XXXXX", frmName)
                End If
                swFileName.WriteLine(strReadLine)
            End While

            ' Finally closes these again, which has no effect because closing an already closed
            ' stream does nothing.
            swFileName.Close()
            srFileName.Close()
            Return True
        Catch ex As Exception
            ' Any failure returns False; files already written are left in place.
            Return False
        Finally
            ' Closes whichever streams are open on every way out, early returns included.
            If swFileName IsNot Nothing Then
                swFileName.Close()
            End If
            If srFileName IsNot Nothing Then
                srFileName.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' 変換前の実行確認を行う
    ''' </summary>
    ''' <returns>true:処理を続行する</returns>
    Public Overrides Function ConvertExecCheck(ByVal checkFilePaths As Object(,)) As Boolean
        '一般クラス以外は実行確認なし
        Return True
    End Function

    ''' <summary>
    ''' 作業用テーブルへのコンバートを行う
    ''' </summary>
    Public Overrides Function ConvertToWorkTable(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, _
    ByVal inputFileEncode As System.Text.Encoding, ByRef isFormClass As Boolean) As Boolean

        ' Reports success without reading the file or touching any argument, so isFormClass keeps
        ' the caller's value.
        Return True

    End Function

#End Region
#Region "内部処理用メソッド"
    ''' <summary>
    ''' Walks _InputDt from line and leaves line ByRef on the row where it stopped. With an empty
    ''' name it only skips a block, nesting included. Otherwise it records the block's properties
    ''' under name and adds rows for supported nested controls. It returns True at the block's End
    ''' or EndProperty, and False if the rows run out or any exception occurs.
    ''' </summary>
    Private Function CreateControl(name As String, className As String, ByRef line As Integer) As Boolean
        Try
            Dim strMarkup As String = ""
            Dim strClassName As String = ""
            Dim strLine As String = ""
            Dim OutputDr As DataRow

            Dim strControl As String = ""

            ' Skip mode: nothing is recorded and no rows are added; it only tracks nesting so the
            ' matching End is found.
            If name = "" Then
                For line = line To _InputDt.Rows.Count - 1 Step 1
                    strLine = _InputDt.Rows(line)(0).ToString().Trim()
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If strLine.Split(" ")(0).Equals("Begin") OrElse _
                    strLine.Split(" ")(0).Equals("BeginProperty") Then
                        ' Nested blocks are skipped recursively, so an inner End does not end the
                        ' outer skip.
                        line += 1
                        If CreateControl("", "", line) = False Then
                            Return False
                        End If
                    ElseIf strLine.Equals("End") OrElse _
                    strLine.Equals("EndProperty") Then
                        ' Returns with line on the closing row; the caller's Next then moves past
                        ' it.
                        Return True
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                Next

            End If

            ' Property mode. If skip mode ran out of rows, line already equals the row count, so
            ' this loop does not run and False is returned.
            For line = line To _InputDt.Rows.Count - 1 Step 1
                strLine = _InputDt.Rows(line)(0).ToString().Trim()
                '''''''''''''''''''''''''''''''''''''''''''''''''''''
                If strLine.Split(" ")(0).Equals("Begin") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    strControl = strLine.Split(" ")(1)
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''

                    If strControl.Equals("VB.CommandButton") Then
                        strClassName = "VB.CommandButton"
                        ' The key is the control name plus its Index, so "Begin VB.CommandButton
                        ' cmdOK" without an Index gives "cmdOK_0", and control-array members stay
                        ' distinct.
                        strControl = strLine.Split(" ")(2) + "_" + GetControlIndex(line + 1)
                        OutputDr = _OutputDt.NewRow
                        _OutputDt.Rows.Add(OutputDr)
                        OutputDr("Key") = strControl
                        OutputDr("Type") = "1"
                        OutputDr("Control") = "Button"
                        ' {1} is filled from a Caption or Text line. {2} receives the style
                        ' attribute in ConvertToAsp, where any unfilled slot is blanked.
                        OutputDr("MarkUp") = "<asp:Button ID=""" + strControl + """ runat=""server"" Text=""{1}"" {2} />"

                        ' The control's own block is walked under its key, so its properties land
                        ' in the hashtables under that key, and line comes back on the control's
                        ' End.
                        line += 1
                        If CreateControl(strControl, strClassName, line) = False Then
                            Return False
                        End If
                    ElseIf strControl.Equals("VB.TextBox") Then
                        strClassName = "VB.TextBox"
                        strControl = strLine.Split(" ")(2) + "_" + GetControlIndex(line + 1)
                        OutputDr = _OutputDt.NewRow
                        _OutputDt.Rows.Add(OutputDr)
                        OutputDr("Key") = strControl
                        OutputDr("Type") = "1"
                        OutputDr("Control") = "TextBox"
                        OutputDr("MarkUp") = "<asp:TextBox ID=""" + strControl + """ runat=""server"" Text=""{1}"" {2} ></asp:TextBox>"

                        line += 1
                        If CreateControl(strControl, strClassName, line) = False Then
                            Return False
                        End If
                    ElseIf strControl.Equals("VB.Frame") Then
                        strClassName = "VB.Frame"
                        strControl = strLine.Split(" ")(2) + "_" + GetControlIndex(line + 1)
                        OutputDr = _OutputDt.NewRow
                        _OutputDt.Rows.Add(OutputDr)
                        OutputDr("Key") = strControl
                        OutputDr("Type") = "1"
                        OutputDr("Control") = "Panel"
                        ' A Frame becomes a Panel whose GroupingText takes the Caption, and its
                        ' children are emitted inside it.
                        OutputDr("MarkUp") = "<asp:Panel ID=""" + strControl + """ runat=""server"" GroupingText=""{1}"" {2} >"

                        line += 1
                        If CreateControl(strControl, strClassName, line) = False Then
                            Return False
                        Else
                            ' Added after the recursive walk, so the closing tag follows every
                            ' child row. It carries the enclosing key but has no placeholder, so
                            ' the style computed for it is discarded.
                            OutputDr = _OutputDt.NewRow
                            _OutputDt.Rows.Add(OutputDr)
                            OutputDr("Key") = name
                            OutputDr("Type") = "2"
                            OutputDr("Control") = "Panel"
                            OutputDr("MarkUp") = "</asp:Panel>"
                        End If
                    Else
                        ' Any other control type is skipped together with everything nested in it,
                        ' children of containers included.
                        line += 1
                        If CreateControl("", "", line) = False Then
                            Return False
                        End If
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                ElseIf strLine.Split(" ")(0).Equals("BeginProperty") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    strControl = strLine.Split(" ")(1)
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If strControl.Equals("Font") Then
                        'フォント情報
                        line += 1
                        ' The Font block is walked under the same name and className, so its Name,
                        ' Size, Weight and flags attach to the owning control or form; the walk
                        ' returns at EndProperty.
                        If CreateControl(name, className, line) = False Then
                            Return False
                        End If
                    Else
                        'ヘッダーフォント情報など
                        line += 1
                        ' Any other block, such as HdrFont or DataFormat, is skipped with everything
                        ' in it.
                        If CreateControl("", "", line) = False Then
                            ' A failure in a skipped block also fails the whole conversion.
                            Return False
                        End If
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                ElseIf strLine.Split("=")(0).Trim.Equals("BorderStyle") Then
                    '変換対象外
                ElseIf strLine.Split("=")(0).Trim.Equals("Caption") OrElse strLine.Split("=")(0).Trim.Equals("Text") Then
                    'Form/Form Control にはCaption=がある
                    '必要に応じてNameを書き出し
                    '''''''''''''''''''''''''''''''''''''''''''''''''
                    If className = "VB.Form" Then
                        ' Position 1 of the @Page rows is the title, so a form Caption becomes the
                        ' page title.
                        Dim dr As DataRow = _OutputDt.Select("Key = '@Page'")(1)
                        dr("Markup") = dr("Markup").ToString().Replace("{0}", strLine.Substring(strLine.IndexOf("=") + 1).Trim.Replace("""", ""))
                    Else
                        ' Takes the text after the first "=", trimmed and with quotes removed, so
                        ' Caption = "OK" gives Text="OK"; if a control has both Caption and Text,
                        ' only the first one finds a {1} to fill.
                        Dim dr As DataRow = _OutputDt.Select("Key = '" + name + "'")(0)
                        dr("Markup") = dr("Markup").ToString().Replace("{1}", strLine.Substring(strLine.IndexOf("=") + 1).Trim.Replace("""", ""))
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''''''''
                ElseIf strLine.Split("=")(0).Trim.Equals("ClientHeight") Then
                    'Form/Form Control ClientHeight=

                ElseIf strLine.Split("=")(0).Trim.Equals("ClientLeft") Then
                    'Form/Form Control にもClientLeft=があるので変換対象としない
                ElseIf strLine.Split("=")(0).Trim.Equals("ClientTop") Then
                    'Form/Form Control にもClientTop=があるので変換対象としない
                ElseIf strLine.Split("=")(0).Trim.Equals("ClientWidth") Then
                    'Form/Form Control にもClientWidth=があるので変換対象としない
                ElseIf strLine.Split("=")(0).Trim.Equals("ForeColor") OrElse strLine.Split("=")(0).Trim.Equals("BackColor") Then
                    '前景色・背景色
                    Dim strForeColor As String = ""
                    strControl = strLine.Split("=")(1).Trim
                    ' Only literals of the form &H followed by eight hex digits and & are read;
                    ' any other length is ignored.
                    If strControl.Length = 11 Then
                        If strControl.Substring(2, 2).Equals("00") Then
                            strForeColor = "#"
                            ' The hex digits are stored as 00BBGGRR and are rearranged to #RRGGBB,
                            ' so &H00FF8000& becomes #0080FF.
                            strForeColor += strControl.Substring(8, 2)
                            strForeColor += strControl.Substring(6, 2)
                            strForeColor += strControl.Substring(4, 2)
                            If strLine.Split("=")(0).Trim.Equals("BackColor") Then
                                hsBackColor.Add(name, strForeColor)
                            Else
                                hsForeColor.Add(name, strForeColor)
                            End If
                        Else
                            ' A high byte other than 00, as in system colors like &H8000000F&,
                            ' records nothing and moves to the next line.
                            Continue For
                        End If
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Icon") Then
                    'Form/Form ControlにIcon=があるので変換対象としない
                ElseIf strLine.Split("=")(0).Trim.Equals("LinkTopic") Then
                    '変換対象としない
                ElseIf strLine.Split("=")(0).Trim.Equals("LockControls") Then
                    '変換対象外
                ElseIf strLine.Split("=")(0).Trim.Equals("MaxButton") Then
                    '変換対象外
                ElseIf strLine.Split("=")(0).Trim.Equals("PaletteMode") Then
                    '変換対象外
                ElseIf strLine.Split("=")(0).Trim.Equals("ScaleHeight") Then
                    'ウインドウの高さ
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strScaleHeight As String = ""
                    strScaleHeight = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strScaleHeight) Then
                        strScaleHeight = MyTwipsToPixelY(strScaleHeight).ToString() + "px"
                        ' Always stored under "@Page" whatever name is being walked, and the value
                        ' is treated as twips; a second ScaleHeight makes Add throw, and the
                        ' conversion then fails.
                        hsHeight.Add("@Page", strScaleHeight)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("ScaleWidth") Then
                    'ウインドウの幅
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strScaleWidth As String = ""
                    strScaleWidth = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strScaleWidth) Then
                        strScaleWidth = MyTwipsToPixelX(strScaleWidth).ToString() + "px"
                        hsWidth.Add("@Page", strScaleWidth)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Name") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strName As String = ""
                    ' Inside a Font block this is the font face, stored with its quotes removed.
                    strName = strLine.Split("=")(1).Trim.Replace("""", "")
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'フォントの種類として使用する
                    hsFontFamily.Add(name, strName)
                ElseIf strLine.Split("=")(0).Trim.Equals("Size") Then
                    'フォントの大きさ
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strSize As String = ""
                    strSize = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strSize) Then
                        ' The number is kept as written, so 9.75 becomes "9.75pt"; a non-numeric
                        ' size is dropped.
                        strSize = strSize + "pt"
                        hsFontSize.Add(name, strSize)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Charset") Then
                    '変換対象外
                    'フォントの文字コード
                ElseIf strLine.Split("=")(0).Trim.Equals("Weight") Then
                    'フォントの太さ
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim srtWeight As String = ""
                    srtWeight = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(srtWeight) Then
                        ' Numeric VB6 weights such as 400 or 700 are passed unchanged as CSS
                        ' font-weight values.
                        hsFontWeight.Add(name, srtWeight)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Underline") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'テキストの装飾 下線
                    If strLine.Split("=")(1).Split("'")(0).Trim.Equals("0") Then

                    Else
                        If hsTextDecoration(name) IsNot Nothing Then
                            ' Appended with a space, so Underline plus Strikethrough gives
                            ' "Underline Line-Through", a valid CSS value list.
                            hsTextDecoration(name) &= " Underline"
                        Else
                            hsTextDecoration.Add(name, "Underline")
                        End If
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Italic") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'フォントスタイル 傾斜体
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If strLine.Split("=")(1).Split("'")(0).Trim.Equals("0") Then

                    Else
                        If hsFontStyle(name) IsNot Nothing Then
                            hsFontStyle(name) &= " Italic"
                        Else
                            hsFontStyle.Add(name, "Italic")
                        End If
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Strikethrough") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'テキスト 打ち消し線
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If strLine.Split("=")(1).Split("'")(0).Trim.Equals("0") Then

                    Else
                        If hsTextDecoration(name) IsNot Nothing Then
                            hsTextDecoration(name) &= " Line-Through"
                        Else
                            hsTextDecoration.Add(name, "Line-Through")
                        End If
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Left") Then
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'コントロールの左上座標.X
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strLeft As String = ""
                    strLeft = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strLeft) Then
                        ' 120 twips divided by 15 gives 8, stored as "8px".
                        strLeft = MyTwipsToPixelX(strLeft).ToString() + "px"
                        ' A second Left under the same key makes Add throw; the Catch below then
                        ' returns False.
                        hsLeft.Add(name, strLeft)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Top") Then
                    'コントロールの左上座標.Y
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strTop As String = ""
                    strTop = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strTop) Then
                        strTop = MyTwipsToPixelY(strTop).ToString() + "px"
                        hsTop.Add(name, strTop)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Width") Then
                    '変換対象
                    'コントロールの幅
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strWidth As String = ""
                    strWidth = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strWidth) Then
                        strWidth = MyTwipsToPixelX(strWidth).ToString() + "px"
                        hsWidth.Add(name, strWidth)
                    End If
                ElseIf strLine.Split("=")(0).Trim.Equals("Height") Then
                    'コントロールの 高さ
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim strHight As String = ""
                    strHight = strLine.Split("=")(1).Trim
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If IsNumeric(strHight) Then
                        ' 375 twips gives 25, stored as "25px".
                        strHight = MyTwipsToPixelY(strHight).ToString() + "px"
                        hsHeight.Add(name, strHight)
                    End If
                ElseIf strLine.Equals("EndProperty") Then
                    Return True
                ElseIf strLine.Equals("End") Then
                    ' Leaves line on the End row so the caller resumes after this block.
                    Return True
                End If
            Next

            ' Reached only when the rows ran out before this block's End.
            Return False

        Catch ex As Exception
            ' Covers errors such as a duplicate Hashtable.Add or a property line without a value
            ' after "=".
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ツイップをピクセルに変換する
    ''' </summary>
    ''' <param name="dblTwips">ツイップ</param>
    ''' <returns>ピクセル</returns>
    Private Function MyTwipsToPixelX(ByVal dblTwips As Double) As Double
        Try
            ' At 1440 twips per inch and 96 dpi, pixels are twips / 15, so 100 twips gives 6.666.
            Dim result As Double = dblTwips * dblDpiX / 1440
            ' Formatting to one decimal and converting back rounds the result, so 6.666 becomes
            ' 6.7 and 1215 twips gives 81, which prints as "81" with no decimal part.
            result = String.Format("{0:0.0}", result)
            Return result
        Catch ex As Exception
            ' A conversion failure yields 0, which ends up as "0px".
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' ツイップをピクセルに変換する
    ''' </summary>
    ''' <param name="dblTwips">ツイップ</param>
    ''' <returns>ピクセル</returns>
    Private Function MyTwipsToPixelY(ByVal dblTwips As Double) As Double
        Try
            ' Same calculation with the vertical dpi; both constants are 96, so the X and Y
            ' results are identical.
            Dim result As Double = dblTwips * dblDpiY / 1440
            result = String.Format("{0:0.0}", result)
            Return result
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' タグ指定位置の次にあるIndex属性を検索する 
    ''' </summary>
    ''' <param name="intLine">タグの位置</param>
    ''' <returns>Index属性の値、無ければ「0」</returns>
    Private Function GetControlIndex(ByVal intLine As Integer) As String
        ' Controls that are not part of a control array have no Index line and keep "0".
        Dim strIdx As String = "0"

        Dim strline As String = ""
        ' Scans the control's own block from the row after its Begin line; the caller's position
        ' is unaffected because intLine is ByVal.
        For i As Integer = intLine To _InputDt.Rows.Count - 1 Step 1
            strline = _InputDt.Rows(i)(0).ToString().Trim()
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If strline.Split(" ")(0).Equals("Begin") OrElse _
            strline.Split(" ")(0).Equals("BeginProperty") Then
                ' Nested blocks such as a Font block are skipped through CreateControl's skip
                ' mode, so an Index after them is still found; i comes back on the nested
                ' EndProperty.
                i += 1
                If CreateControl("", "", i) = False Then
                    ' If the nested skip fails, the default index is returned.
                    Return strIdx
                End If
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf strline.Split("=")(0).Trim.Equals("Index") Then
                ' A non-numeric Index value leaves the result at "0".
                If IsNumeric(strline.Split("=")(1).Trim) Then
                    strIdx = strline.Split("=")(1).Trim
                End If
                Return strIdx
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf strline.Equals("End") OrElse _
            strline.Equals("EndProperty") Then
                ' Reaching the control's own End without an Index line returns "0".
                Return strIdx
            End If
        Next
        ' Running out of rows also returns the default.
        Return strIdx
    End Function

#End Region

End Class
