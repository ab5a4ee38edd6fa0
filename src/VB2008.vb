Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Turns the designer source of a Windows Forms form into an ASP.NET page and a code-behind copied
''' from a template. ConvertToAsp registers a ControlClass node in hsAllControl for each declaration
''' it maps, then walks the InitializeComponent rows and lets CodeJudgment sort each statement into
''' ignored, assignment or call. Assignments go to SetProperties, which sets attributes and styles
''' on a node or on the form's div, while Controls.Add and Columns.AddRange calls hang nodes under
''' their containers. Head and closing markup are outDt rows chosen by Type, written around the
''' markup built from the form node. The helpers read fields that ConvertToAsp fills, so they depend
''' on its earlier steps.
''' </summary>
Class VB2008

    '--------------------------------VB WindowsForm用ASP変換処理------------------------------
    Inherits ConvertBaseClass

    '変換用DataTable定義
    Dim defDt As DataTable      'デフォルト領域定義格納用
    ''' <summary>
    ''' Trimmed lines of InitializeComponent. Besides the main loop, SetProperties and
    ''' SetPropertiesFromChildClass rescan these rows to find cell-style assignments.
    ''' </summary>
    Dim cusDt As DataTable      'カスタマイズ領域定義格納用
    Dim appDt As DataTable      'Controls.behindファイル格納用挿入領域用

    Dim outDt As DataTable      '出力用
    ''' <summary>
    ''' Row most recently added to outDt. Each row is added to the table before its columns are set,
    ''' so the assignments that follow change the row that is already in the table.
    ''' </summary>
    Dim outDr As DataRow        '出力データ行

    Dim hsAllControl As New Hashtable       'コントロール情報格納用

    ''' <summary>
    ''' These two values go into the Type column of outDt and choose which rows are written before
    ''' and after the controls.
    ''' </summary>
    Const intMarkupStart As Integer = 0     'マークアップ言語（開始部分）
    Const intMarkupEnd As Integer = 9999    'マークアップ言語（終了部分）

    Dim _SortKey As Integer = 0        'ソート番号

    ''' *************************************************************************************************
    '''　機能：対象ファイル（フルパス）を変換する
    '''
    '''　戻値：True:成功, False:失敗
    ''' *************************************************************************************************
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, ByRef outputFilePath As String, _
        ByVal codeFileName As String, ByVal projectName As String, _
        ByVal inputFileEncode As System.Text.Encoding) As Boolean


        ' 入力ファイル、出力ファイルのストリームを定義
        Dim sw As System.IO.StreamWriter = Nothing
        ' Both streams are declared outside the Try so that the Finally can close whichever one is
        ' still open when a helper returns False or an exception leaves in the middle of reading
        ' or writing.
        Dim sr As System.IO.StreamReader = Nothing

        ' Holds the bare file name of outputFilePath first and the full page path afterwards. The
        ' code-behind path is this value with ".vb" appended.
        Dim outputFile As String
        ' The whole input file as rows of a single String column. The area helpers clone this
        ' layout and import rows from it, so their tables have the same one-column shape and are
        ' read through column 0.
        Dim sourceDt As New DataTable            'ファイル記述内容時保存用

        ' Order: read the file, add the head rows, find the class name, register declared
        ' controls, apply the InitializeComponent lines, write the page, then copy the
        ' code-behind. Any helper returning False ends the method with False.
        Try
            ' A new table is made on each call, so head rows from an earlier conversion on the
            ' same instance are not written again.
            outDt = New DataTable
            outDt.Columns.Add("Key", GetType(String))
            outDt.Columns.Add("GroupKey", GetType(String))
            ' Type is an Integer column. The Select filters later compare it with '0' and '9999',
            ' and the DataTable expression engine converts those literals to the column type.
            outDt.Columns.Add("Type", GetType(Integer))
            outDt.Columns.Add("Markup", GetType(String))
            outDt.Columns.Add("Control", GetType(String))
            outDt.Columns.Add("SortKey", GetType(Integer))

            Dim dr As DataRow
            Dim code As String = ""        'コードを格納する変数
            Dim dirName As String = ""     '対象ファイルディレクトリパスを格納する変数

            Dim designerFileName As String = ""   'designerファイル名を格納する変数

            ' Set from the source below and used twice: in the Inherits value of the page
            ' directive and in the class line of the code-behind. It stays empty when neither
            ' search finds a class.
            Dim className As String = "" ''クラス名を格納する変数

            '------------------------------------------------------
            '初期化
            '------------------------------------------------------
            _SortKey = 0

            '------------------------------------------------------
            'ファイルの読込み
            '------------------------------------------------------
            If inputFileEncode IsNot Nothing Then
                sr = New System.IO.StreamReader(inputFilePath, inputFileEncode)
            Else
                ' With no encoding passed, the designer file is read as Shift_JIS. The page and
                ' the code-behind are always written as Shift_JIS.
                sr = New System.IO.StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            End If

            ''記述内容を追加する
            sourceDt.Columns.Add("Text", System.Type.GetType("System.String"))

            ' One row per source line, untrimmed, in column 0. The area helpers trim the rows they
            ' copy.
            While sr.EndOfStream = False
                dr = sourceDt.NewRow
                ' ReadLine drops the line ending, so the later Contains, StartsWith and EndsWith
                ' tests never see a trailing carriage return.
                dr(0) = sr.ReadLine()
                sourceDt.Rows.Add(dr)
            End While


            '------------------------------------------------------
            'ASPファイルの作成
            '------------------------------------------------------
            '出力ファイル名の作成

            outputFile = System.IO.Path.GetFileName(outputFilePath)
            ' Cuts the last 12 characters, the length of ".Designer.vb". "Form1.Designer.vb"
            ' becomes "Form1" and then "Form1.aspx". A file name shorter than 12 characters raises
            ' in Substring, and the Catch turns that into False.
            Dim asppageFileName = outputFile.Substring(0, outputFile.Length - 12) & ".aspx"

            ' The page is written in the same folder as outputFilePath.
            outputFile = System.IO.Path.GetDirectoryName(outputFilePath) & "\" & asppageFileName
            designerFileName = outputFilePath.Substring(0, outputFilePath.Length - dirName.Length - 1)

            ' False overwrites any existing page of that name.
            sw = New System.IO.StreamWriter(outputFile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' The head rows are added in the order they must appear. The writing step selects them
            ' by Type without a sort and writes them in the order added.
            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            ' Both this directive and the title row below carry Key "@Page". The class name goes
            ' into the first row that matches, so this row has to stay the first @Page row added.
            outDr("Key") = "@Page"
            outDr("Type") = 0
            ' With codeFileName Form1 and projectName App, this row becomes <%@ Page ...
            ' CodeBehind="Form1.aspx.vb" Inherits="App.{0}" %>, and the class name found below
            ' replaces {0}.
            outDr("MarkUp") = "<%@ Page Language=""VB"" AutoEventWireup=""false"" CodeBehind=""" & codeFileName & _
                                    ".aspx.vb"" Inherits=""" & projectName & ".{0}"" %>"

            ' Rows with no Key are fixed text. Only rows keyed "@Page" are looked up again after
            ' being added.
            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = 0
            outDr("MarkUp") = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">"

            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = 0
            outDr("MarkUp") = "<html xmlns=""http://www.w3.org/1999/xhtml"">"

            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = 0
            outDr("MarkUp") = "<head runat=""server"">"

            ' Title row. Its "{0}" is meant for the form's Text.
            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Key") = "@Page"
            outDr("Type") = 0
            outDr("MarkUp") = "    <title>{0}</title>"

            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = 0
            outDr("MarkUp") = "</head>"

            ' The form element is not an outDt row. ctlHtmlForm.CreateMarkUp produces it, and it
            ' is written between the Type 0 rows and the Type 9999 rows.
            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = 0
            outDr("MarkUp") = "<body>"

            '■form
            Dim ctlHtmlForm As New ControlClass(ControlClass.SaveControl.htmlForm)
            ' The form is the root of the control tree. CreateMarkUp on it produces the whole
            ' body.
            ctlHtmlForm.AttributeElemAdd("runat", "server")
            ' Registered under "@Form" so that a Me.Name line can set the form's ID through
            ' hsAllControl.
            hsAllControl.Add("@Form", ctlHtmlForm)

            '■div
            Dim ctlHtmlDiv As New ControlClass(ControlClass.SaveControl.htmlDiv)
            ' The div is the only child of the form. Controls added with Me.Controls.Add are
            ' attached to it, so their absolute Left/Top are measured inside it.
            ctlHtmlForm.SubCtrlElemAdd("@Div", ctlHtmlDiv)
            ' Registered under "@Div" because Me.Controls.Add, Me.ClientSize, Me.BackColor,
            ' Me.ForeColor and Me.Font all find the div by this key.
            hsAllControl.Add("@Div", ctlHtmlDiv)

            'Style
            ctlHtmlDiv.StyleElemAdd("Position", "absolute")

            '------------------------------------------------------
            '該当コントロールのクラスを取得する
            '------------------------------------------------------

            Dim splitChars() As Char
            ' Takes the last space-separated token of every line that contains "Partial Class",
            ' and the last such line wins. "Partial Class Form1" gives Form1.
            For Each dr In sourceDt.Rows
                ' The Contains test also matches the text inside a comment or a string on any
                ' line. A matching line that ends in a space gives an empty last token. If that
                ' line is the last match, className is empty and the search falls to the Inherits
                ' branch below.
                If dr(0).ToString.Contains("Partial Class") Then
                    splitChars = New Char() {" "}
                    Dim keyList As String() = dr(0).ToString.Split(splitChars)
                    className = keyList(keyList.Length - 1)
                End If
            Next

            '■Pageタグ情報
            If className.Length > 0 Then
                Dim insDr As DataRow
                ' Fills the class name into the directive row. The title row keeps its own "{0}".
                insDr = outDt.Select("Key = '@Page' and Type = '0'")(0)
                insDr("MarkUp") = insDr("MarkUp").ToString.Replace("{0}", className)
            Else
                ' For a non-partial class, the search starts at the first line containing
                ' "Inherits" and looks upward for the nearest line containing "Class ".
                For i As Integer = 0 To sourceDt.Rows.Count - 1
                    ' Example: "Public Class Form1" sits two rows above "Inherits
                    ' System.Windows.Forms.Form". The upward scan stops at the class line and
                    ' takes Form1. If no line above the first Inherits contains "Class ",
                    ' className stays empty and the placeholder is later replaced by quotes.
                    dr = sourceDt.Rows(i)
                    If dr(0).ToString.Contains("Inherits") Then
                        ' When the Inherits text is on the first row, i - 1 is -1 and this loop
                        ' does not run.
                        For k As Integer = i - 1 To 0 Step -1
                            Dim Dr2 As DataRow = sourceDt.Rows(k)
                            If Dr2(0).ToString.Contains("Class ") Then
                                splitChars = New Char() {" "}
                                Dim keyList As String() = Dr2(0).ToString.Split(splitChars)
                                className = keyList(keyList.Length - 1)
                                Dim insDr As DataRow
                                insDr = outDt.Select("Key = '@Page' and Type = '0'")(0)
                                insDr("MarkUp") = insDr("MarkUp").ToString.Replace("{0}", className)
                                ' This leaves only the k loop. The Exit For after the Next leaves
                                ' the outer loop.
                                Exit For
                            End If
                        Next
                        ' Only the first "Inherits" line is used.
                        Exit For
                    End If
                Next
            End If

            '------------------------------------------------------
            'ASPコントロール情報を取得する
            '------------------------------------------------------
            '〇デフォルト領域格納
            If GetDefineArea(sourceDt, defDt) = False Then
                ' Each area helper returns False only when it threw, and an empty region just
                ' gives an empty table. The StreamWriter above has already created the page file,
                ' so an early False leaves that file on disk with nothing written, and the Finally
                ' closes it.
                Return False
            End If

            ' Every declaration row becomes an unattached node. It is attached to a parent only
            ' when a later Controls.Add or Columns.AddRange line names it.
            For Each dr In defDt.Rows
                ' Rows are trimmed, so "Friend WithEvents TextBox1 As
                ' System.Windows.Forms.TextBox" splits into five tokens. Token 2 is "TextBox1" and
                ' the last token is the type. This needs exactly one modifier before WithEvents
                ' and single spaces.
                Dim keyList() As String = dr(0).ToString.Split(" ")

                ' ctlKey is the control name used as the key in hsAllControl. ctlType is the full
                ' type name compared below.
                Dim ctlKey As String = keyList(2)
                Dim ctlType As String = keyList(keyList.Length - 1)
                ' Types are compared by their full name. A declaration that uses a short imported
                ' name, such as "As TextBox", matches none of these branches and is handled by the
                ' last one.
                If ctlType = "System.Windows.Forms.TextBox" Then
                    Dim ctlAspTextBox As New ControlClass(ControlClass.SaveControl.aspTextBox)
                    ctlAspTextBox.AttributeElemAdd("runat", "server")
                    ' Hashtable.Add throws when the name is already present, and the outer Catch
                    ' then reports the conversion as failed.
                    hsAllControl.Add(ctlKey, ctlAspTextBox)
                ElseIf ctlType = "System.Windows.Forms.Label" Then
                    Dim ctlAspLabel As New ControlClass(ControlClass.SaveControl.aspLabel)
                    ctlAspLabel.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspLabel)
                ElseIf ctlType = "System.Windows.Forms.Button" Then
                    Dim ctlAspButton As New ControlClass(ControlClass.SaveControl.aspButton)
                    ctlAspButton.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspButton)
                ElseIf ctlType = "System.Windows.Forms.Panel" OrElse ctlType = "System.Windows.Forms.GroupBox" Then
                    ' Panel and GroupBox both map to an asp Panel node. SetProperties later writes
                    ' the Text of either kind as GroupingText.
                    Dim ctlAspPanel As New ControlClass(ControlClass.SaveControl.aspPanel)
                    ctlAspPanel.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspPanel)
                ElseIf ctlType = "System.Windows.Forms.DataGridView" Then
                    Dim ctlAspDataGridView As New ControlClass(ControlClass.SaveControl.aspDataGridView)
                    ctlAspDataGridView.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspDataGridView)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewButtonColumn" Then
                    ' Grid column kinds get no runat attribute, unlike the page controls above.
                    ' The AddRange branch attaches them under the grid's Columns node.
                    Dim ctlAspButtonField As New ControlClass(ControlClass.SaveControl.aspButtonField)
                    ' ButtonType Button makes the field render push buttons rather than the
                    ' default links.
                    ctlAspButtonField.AttributeElemAdd("ButtonType", "Button")
                    hsAllControl.Add(ctlKey, ctlAspButtonField)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                    Dim ctlAspCheckBoxField As New ControlClass(ControlClass.SaveControl.aspCheckBoxField)
                    hsAllControl.Add(ctlKey, ctlAspCheckBoxField)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewComboBoxColumn" Then
                    ' A combo-box column becomes TemplateField, then ItemTemplate, then
                    ' DropDownList. Only the DropDownList is registered, and the field is reached
                    ' from it through ParrentKey.ParrentKey.
                    Dim ctlAspTemplateField As New ControlClass(ControlClass.SaveControl.aspTemplateField)
                    Dim ctlItemtemplate As New ControlClass(ControlClass.SaveControl.aspItemtemplate)
                    Dim ctlAspDropDownList As New ControlClass(ControlClass.SaveControl.aspDropDownList)
                    ctlAspDropDownList.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspDropDownList)
                    ' Both links use an empty key, so the TemplateField and the ItemTemplate are
                    ' never found by name. The DropDownList is the only entry point for this
                    ' column.
                    ctlAspTemplateField.SubCtrlElemAdd("", ctlItemtemplate)
                    ctlItemtemplate.SubCtrlElemAdd("", ctlAspDropDownList)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewImageColumn" Then
                    Dim ctlAspImageField As New ControlClass(ControlClass.SaveControl.aspImageField)
                    hsAllControl.Add(ctlKey, ctlAspImageField)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewLinkColumn" Then
                    Dim ctlAspHyperLinkField As New ControlClass(ControlClass.SaveControl.aspHyperLinkField)
                    hsAllControl.Add(ctlKey, ctlAspHyperLinkField)

                ElseIf ctlType = "System.Windows.Forms.DataGridViewTextBoxColumn" Then
                    Dim ctlAspBoundField As New ControlClass(ControlClass.SaveControl.aspBoundField)
                    hsAllControl.Add(ctlKey, ctlAspBoundField)

                ElseIf ctlType = "System.Windows.Forms.CheckBox" Then
                    Dim ctlAspCheckBox As New ControlClass(ControlClass.SaveControl.aspCheckBox)
                    ctlAspCheckBox.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspCheckBox)

                ElseIf ctlType = "System.Windows.Forms.ComboBox" Then
                    ' A stand-alone ComboBox becomes the same node kind as a grid combo-box
                    ' column, but without the TemplateField and ItemTemplate above it.
                    ' Items.AddRange lines later give it ListItem children.
                    Dim ctlAspDropDownList As New ControlClass(ControlClass.SaveControl.aspDropDownList)
                    ctlAspDropDownList.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspDropDownList)

                ElseIf ctlType = "System.Windows.Forms.LinkLabel" Then
                    Dim ctlAspLinkLabel As New ControlClass(ControlClass.SaveControl.aspLinkLabel)
                    ctlAspLinkLabel.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspLinkLabel)

                ElseIf ctlType = "System.Windows.Forms.ListBox" Then
                    Dim ctlAspListBox As New ControlClass(ControlClass.SaveControl.aspListBox)
                    ctlAspListBox.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspListBox)

                ElseIf ctlType = "System.Windows.Forms.RadioButton" Then
                    Dim ctlAspRadioButton As New ControlClass(ControlClass.SaveControl.aspRadioButton)
                    ctlAspRadioButton.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspRadioButton)

                ElseIf Common.opt2008OutOfExceptControl Then
                    ' Any other declared type becomes a Label when
                    ' Common.opt2008OutOfExceptControl is True. When it is False the control is
                    ' not registered, so its property lines reach SetProperties with an empty key
                    ' and its Controls.Add line places nothing.
                    Dim ctlAspLabel As New ControlClass(ControlClass.SaveControl.aspLabel)
                    ctlAspLabel.AttributeElemAdd("runat", "server")
                    hsAllControl.Add(ctlKey, ctlAspLabel)
                End If
            Next

            '〇カスタマイズ領域格納
            If GetCustomArea(sourceDt, cusDt) = False Then
                Return False
            End If

            ''追記エリアの取得
            If GetAppendArea(sourceDt, appDt) = False Then
                Return False
            End If

            'カスタマイズ領域プロパティ変換
            For intLoopIndex As Integer = 0 To cusDt.Rows.Count - 1
                ' These are reset for every statement because CodeJudgment sets strKey only when
                ' it finds a registered name. Otherwise a key left from the previous statement
                ' would be applied to the wrong control.
                Dim propertyCode As String = ""
                Dim propertyType As Integer = 0
                Dim propertyName As String = ""
                Dim propertyValue As String = ""
                Dim ctlKey As String = ""

                ' Builds one logical statement from continued rows. For rows "A _", "B _" and "C",
                ' the loop forms "A B _" and then "A B C" and adds 2 to intLoopIndex. It then
                ' stops with Exit For at the next row, which starts the next statement.
                For processLoopIndex As Integer = intLoopIndex To cusDt.Rows.Count - 1
                    If propertyCode = "" Then
                        propertyCode = cusDt.Rows(processLoopIndex)(0).ToString()
                    Else
                        If propertyCode.EndsWith(" _") Then
                            ' Only the underscore is cut and the space before it stays. "Me.A.Font
                            ' = New Font(N, _" plus "9!)" gives "Me.A.Font = New Font(N, 9!)".
                            propertyCode = propertyCode.Substring(0, propertyCode.Length - 1) & cusDt.Rows(processLoopIndex)(0).ToString()
                            ' Changing a VB For variable inside the body moves the loop on, so
                            ' rows folded into this statement are not handled again as statements
                            ' of their own.
                            intLoopIndex += 1
                        Else
                            Exit For
                        End If
                    End If
                Next

                ' Type 0 is ignored, type 1 is an assignment passed to SetProperties, and type 2
                ' is a call handled below.
                If CodeJudgment(propertyCode, propertyType, ctlKey, propertyName, propertyValue, outDt) = False Then
                    Return False
                End If

                If propertyType = 1 Then
                    ' An empty ctlKey sends the line to the form-level branch of SetProperties,
                    ' where names such as Me.Text, Me.Name and Me.ClientSize are handled.
                    If SetProperties(ctlKey, propertyName, propertyValue) = False Then
                        Return False
                    End If
                ElseIf propertyType = 2 Then
                    If ctlKey <> "" Then
                        ' "Me.Panel1.Controls.Add" contains "Panel1.Controls.Add", so calls on
                        ' containers are caught here. "Me.Controls.Add" has no key and goes to the
                        ' branch further down.
                        If propertyName.Contains(ctlKey & ".Controls.Add") Then
                            'グループ化にコントロールを追加する
                            Dim ctlName As String = GetArguments(propertyValue)(0).ToString.Replace("Me.", "")
                            ' GetArguments returns the text inside the outer parentheses, so
                            ' "Me.Panel1.Controls.Add(Me.Label1)" gives Me.Label1 and the name
                            ' Label1. All declarations were registered in the earlier pass, so a
                            ' container and its children are found whatever order they were
                            ' declared in.
                            CType(hsAllControl(ctlKey), ControlClass).SubCtrlElemAdd(ctlName, hsAllControl(ctlName))
                            If (hsAllControl(ctlName) IsNot Nothing) Then
                                ' Radio buttons in one container get its name as GroupName, so
                                ' they form one group in the page.
                                If CType(hsAllControl(ctlName), ControlClass)._SaveControl = ControlClass.SaveControl.aspRadioButton Then
                                    ' Example: RadioButton1 and RadioButton2 added to GroupBox1
                                    ' both get GroupName GroupBox1. Radio buttons added to another
                                    ' container get that container's name instead.
                                    CType(hsAllControl(ctlName), ControlClass).AttributeElemAdd("GroupName", ctlKey)
                                End If
                            End If
                        ElseIf propertyName.EndsWith(ctlKey & ".Columns.Add") Then
                            ' Only the Columns node is created here. Columns themselves are
                            ' attached by the AddRange branch.
                            If CType(hsAllControl(ctlKey), ControlClass)("Columns") Is Nothing Then
                                Dim ctlAspColumns As New ControlClass(ControlClass.SaveControl.aspColumns)
                                CType(hsAllControl(ctlKey), ControlClass).SubCtrlElemAdd("Columns", ctlAspColumns)
                            End If

                        ElseIf propertyName.EndsWith(ctlKey & ".Columns.AddRange") Then
                            ' Columns.Add and Columns.AddRange may come in either order. Whichever
                            ' runs first creates the single node under the key "Columns", and both
                            ' read it back through the indexer with that key.
                            If CType(hsAllControl(ctlKey), ControlClass)("Columns") Is Nothing Then
                                Dim ctlAspColumns As New ControlClass(ControlClass.SaveControl.aspColumns)
                                CType(hsAllControl(ctlKey), ControlClass).SubCtrlElemAdd("Columns", ctlAspColumns)
                            End If
                            ' "AddRange(New DataGridViewColumn() {Me.Col1, Me.Col2})" gives the
                            ' names Col1 and Col2. They are appended in this order.
                            Dim argList As ArrayList = GetArguments(propertyValue)
                            ' GetArguments returns a single item here: the whole "New
                            ' ...DataGridViewColumn() {Me.Col1, Me.Col2}" expression. The commas
                            ' inside the braces are nested, so they do not split it.
                            If argList.Count > 0 Then
                                ' Split("{") puts everything after the first "{" in strArray(1),
                                ' and Split("}") then cuts at the first "}", so only the first
                                ' braced list is read. An argument with no brace gives a single
                                ' element, and nothing is attached.
                                Dim strArray() As String = argList(0).ToString.Split("{")
                                If strArray.Length > 1 Then
                                    Dim columnCtl As String = ""
                                    Dim intIndex As Integer = 2
                                    Dim controlList() As String = strArray(1).Split("}")(0).Split(",")

                                    For i As Integer = 0 To controlList.Length - 1
                                        ' Trim removes the space the list carries after each
                                        ' comma, and Replace drops the Me. prefix, so " Me.Col2"
                                        ' becomes Col2 before the lookup.
                                        columnCtl = controlList(i).Trim.Replace("Me.", "")
                                        ' For a combo-box column the registered node is the
                                        ' DropDownList, so its TemplateField grandparent goes into
                                        ' Columns.
                                        If (CType(hsAllControl(columnCtl), ControlClass)._SaveControl = ControlClass.SaveControl.aspDropDownList) Then
                                            CType(hsAllControl(ctlKey), ControlClass)("Columns").SubCtrlElemAdd(columnCtl, CType(hsAllControl(columnCtl), ControlClass).ParrentKey.ParrentKey)
                                        Else
                                            ' Other column kinds are registered as the field node
                                            ' itself, so that node is attached to Columns
                                            ' directly.
                                            CType(hsAllControl(ctlKey), ControlClass)("Columns").SubCtrlElemAdd(columnCtl, hsAllControl(columnCtl))
                                        End If
                                    Next
                                End If
                            End If
                        ElseIf propertyName.EndsWith(ctlKey & ".Items.Add") Then
                            ''その処理は不要と思われる

                        ElseIf propertyName.EndsWith(ctlKey & ".Items.AddRange") Then
                            ' "Items.AddRange(New Object() {"A", "B"})" adds ListItem nodes with
                            ' the texts A and B.
                            If CType(hsAllControl(ctlKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDropDownList Then
                                'Listコントロールの場合
                                Dim argList As ArrayList = GetArguments(propertyValue)
                                If argList.Count > 0 Then
                                    Dim strArray() As String = argList(0).ToString.Split("{")
                                    ' An argument with no "{", such as an array variable, gives
                                    ' one element and adds no items.
                                    If strArray.Length > 1 Then
                                        Dim columnValue As String = ""
                                        Dim controlList() As String = strArray(1).Split("}")(0).Split(",")

                                        For i As Integer = 0 To controlList.Length - 1
                                            ' Call lines keep their quotes, because CodeJudgment
                                            ' strips them only from assignments. They are removed
                                            ' here, so "A" gives A. Item texts must hold no comma
                                            ' or brace, because the list is split on those
                                            ' characters.
                                            columnValue = controlList(i).Trim.Replace("""", "")
                                            ' Each value becomes its own ListItem node with an
                                            ' empty key, added in list order, and its text is kept
                                            ' as innerText rather than as an attribute. "New
                                            ' Object() {"Red", "Blue"}" gives two items, Red then
                                            ' Blue.
                                            Dim ctlListItem As New ControlClass(ControlClass.SaveControl.aspListItem)
                                            ctlListItem.innerText = columnValue
                                            CType(hsAllControl(ctlKey), ControlClass).SubCtrlElemAdd("", ctlListItem)
                                        Next
                                    End If
                                End If
                            ElseIf (CType(hsAllControl(ctlKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDropDownList) _
                                OrElse (CType(hsAllControl(ctlKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspListBox) Then
                                ' A DropDownList is always taken by the branch above, so this
                                ' branch is reached only by a ListBox. It builds the items in the
                                ' same way.
                                Dim argList As ArrayList = GetArguments(propertyValue)
                                If argList.Count > 0 Then
                                    Dim strArray() As String = argList(0).ToString.Split("{")
                                    If strArray.Length > 1 Then
                                        Dim columnValue As String = ""
                                        Dim controlList() As String = strArray(1).Split("}")(0).Split(",")

                                        For i As Integer = 0 To controlList.Length - 1
                                            columnValue = controlList(i).Trim.Replace("""", "")
                                            Dim ctlListItem As New ControlClass(ControlClass.SaveControl.aspListItem)
                                            ctlListItem.innerText = columnValue
                                            CType(hsAllControl(ctlKey), ControlClass).SubCtrlElemAdd("", ctlListItem)
                                        Next
                                    End If
                                End If
                            End If
                        End If

                    ElseIf propertyName.Equals("Me.Controls.Add") Then
                        ''コンテナへのコントロールの追加処理
                        Dim propertyKey As String = ""
                        ' "Me.Controls.Add(Me.Button1)" gives the text between the parentheses,
                        ' Me.Button1. The part after the dot is Button1.
                        If propertyValue.Split("(").Length > 1 Then
                            propertyKey = propertyValue.Split("(")(1).Split(")")(0)
                            If propertyKey.Split(".").Length > 1 Then
                                ' Only the second dot segment is kept. That gives the right name
                                ' for "Me.Button1". A reference without a dot, such as "Button1",
                                ' has one segment and is used whole.
                                propertyKey = propertyKey.Split(".")(1)
                            End If
                        End If
                        ' Controls that are not registered are not placed in the div.
                        If Not (hsAllControl(propertyKey) Is Nothing) Then
                            CType(hsAllControl("@Div"), ControlClass).SubCtrlElemAdd(propertyKey, hsAllControl(propertyKey))
                        End If
                    End If
                End If
            Next

            ' Placeholders never filled, such as the title when no Me.Text line was applied,
            ' become two double-quote characters.
            For Each dr In outDt.Select("Key = '@Page' and Type = '0'")
                dr("Markup") = dr("Markup").ToString.Replace("{0}", """""")
                dr("Markup") = dr("Markup").ToString.Replace("{1}", """""")
            Next

            ' Closing rows get Type 9999, so the closing Select returns only these two, </body>
            ' before </html>.
            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            ' The Type column is Integer, so the string "9999" is converted when it is assigned.
            outDr("Type") = intMarkupEnd.ToString()
            outDr("MarkUp") = "</body>"

            outDr = outDt.NewRow
            outDt.Rows.Add(outDr)
            outDr("Type") = intMarkupEnd.ToString()
            outDr("MarkUp") = "</html>"

            'マークアップ（開始）
            For Each dr In outDt.Select("Type = '" & intMarkupStart.ToString & "'")
                ' Writes the opening rows in the order added: page directive, DOCTYPE, html, head,
                ' title, /head and body.
                sw.WriteLine(dr("Markup").ToString)
            Next

            'コントロールマークアップ
            sw.Write(ctlHtmlForm.CreateMarkUp())

            'マークアップ（終了）
            For Each dr In outDt.Select("Type = '" & intMarkupEnd.ToString & "'")
                sw.WriteLine(dr("Markup").ToString)
            Next

            ' Both streams are closed before the same variables are reused for the template copy.
            sw.Close()
            sr.Close()

            '------------------------------------------------------
            'CodeBehindファイルをコピー（リバース用）
            '------------------------------------------------------

            Dim asm As System.Reflection.Assembly
            asm = System.Reflection.Assembly.GetExecutingAssembly()

            ' The template must sit next to the running assembly. If it is missing, the exception
            ' leaves the page already written and returns False.
            Dim copySourcePath As String = System.IO.Path.GetDirectoryName(asm.Location) & "\" & "XXXXX.aspx.vb"
            ' "Form1.aspx" gives "Form1.aspx.vb".
            Dim copyAfterPath As String = outputFile & ".vb"

            ' The template is read with StreamReader's default encoding but written as Shift_JIS.
            sr = New System.IO.StreamReader(copySourcePath)
            ' The code-behind is written next to the page as outputFile plus ".vb". The False
            ' argument overwrites an existing file of that name, so a rerun replaces any edits
            ' made in it.
            sw = New System.IO.StreamWriter(copyAfterPath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Dim readData As String

            '読み取るデータがあるか確認する
            While sr.EndOfStream = False
                'データを読み込む
                readData = sr.ReadLine()
                ' Only the class declaration line is rewritten, and other "XXXXX" text stays as it
                ' is. With no class name found, the placeholder becomes empty.
                If (readData.Contains("Partial Public Class XXXXX")) Then
                    readData = readData.Replace("XXXXX", className)
                End If
                sw.WriteLine(readData)
            End While

            ''ファイルをクローズする
            sr.Close()
            sw.Close()
            ' True is returned only after both the page and the code-behind have been written and
            ' closed.
            Return True

        Catch ex As Exception
            ' Every exception in this method shows a message box and returns False.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' Files already created stay on disk. The caller sees only False, and the message box
            ' is the only report of the cause.
            Return False
        Finally
            ' Runs on every way out, a helper's False included, so no stream stays open.
            If sw IsNot Nothing Then
                ' Closing a StreamWriter or StreamReader a second time does not throw, so these
                ' calls also run after the explicit closes on the normal path.
                sw.Close()
            End If
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try

    End Function

    '''　デフォルト領域を取得する
    Private Function GetDefineArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        ' Collects the trimmed control declaration lines into OutputDt. It returns False with
        ' OutputDt set to Nothing only on an exception.
        Try
            ' Clone copies only the column layout, so resultDt starts empty with the same single
            ' Text column as the source.
            Dim resultDt As DataTable = InputDt.Clone
            Dim insertFlg As Boolean = False

            For Each dr As DataRow In InputDt.Rows
                ' The pattern needs a space on both sides of WithEvents. On a trimmed line that
                ' means at least one word before it, so a line that starts with WithEvents is not
                ' collected.
                If Regex.IsMatch(dr(0).ToString.Trim, "^.* WithEvents .*$") Then
                    ' Example: "Friend WithEvents Button1 As System.Windows.Forms.Button" matches.
                    ' A plain field such as "Private x As Integer" does not, so only WithEvents
                    ' fields are treated as controls.
                    insertFlg = True
                Else
                    insertFlg = False
                End If

                ' A commented-out declaration still contains " WithEvents ", so it is excluded
                ' here.
                If insertFlg AndAlso dr(0).ToString.Trim.StartsWith("'") Then
                    insertFlg = False
                End If

                If insertFlg Then
                    ' ImportRow copies the row. Only the copy in resultDt is trimmed, so the row
                    ' in sourceDt keeps its indentation for the other helpers.
                    resultDt.ImportRow(dr)
                    ' Trimming is required by the fixed token positions used when declarations are
                    ' split.
                    resultDt.Rows(resultDt.Rows.Count - 1)(0) = resultDt.Rows(resultDt.Rows.Count - 1)(0).ToString.Trim
                End If
            Next

            ' OutputDt is ByRef, so this replaces the field ConvertToAsp passed in, defDt here. A
            ' failed call sets it to Nothing instead.
            OutputDt = resultDt
            Return True

        Catch ex As Exception
            OutputDt = Nothing
            Return False
        End Try

    End Function


    ''' カスタマイズ領域のプロパティを取得する
    Private Function GetCustomArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        ' Collects the trimmed lines between the InitializeComponent header and the first "End
        ' Sub" after it. Neither of those two lines is included.
        Try
            Dim resultDt As DataTable = InputDt.Clone
            Dim insertFlg As Boolean = False

            For Each dr As DataRow In InputDt.Rows
                ' A Contains test, so any line holding this text starts the region.
                If dr(0).ToString.Contains("Private Sub InitializeComponent()") Then
                    insertFlg = True
                ElseIf insertFlg AndAlso dr(0).ToString.Trim = "End Sub" Then
                    insertFlg = False
                ElseIf insertFlg Then
                    resultDt.ImportRow(dr)
                    ' The later tests depend on this trimming. EndsWith(" _") for line
                    ' continuation and StartsWith("Dim ") in CodeJudgment both need the
                    ' indentation and trailing spaces gone.
                    resultDt.Rows(resultDt.Rows.Count - 1)(0) = resultDt.Rows(resultDt.Rows.Count - 1)(0).ToString.Trim
                End If
            Next

            OutputDt = resultDt
            Return True

        Catch ex As Exception
            OutputDt = Nothing
            Return False
        End Try
    End Function

    ''' カスタマイズ領域の後に追加されているプロパティを取得する
    Private Function GetAppendArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        ' Collects every trimmed line in the file that contains ".Controls.Add", wherever it is.
        ' These lines are also present in the InitializeComponent rows.
        Try
            Dim resultDt As DataTable = InputDt.Clone
            Dim insertFlg As Boolean = False

            For Each dr As DataRow In InputDt.Rows
                ' No region limit applies, so a matching line inside a comment or in another
                ' method is collected as well.
                If dr(0).ToString.Contains(".Controls.Add") Then
                    insertFlg = True
                Else
                    insertFlg = False
                End If

                If insertFlg Then
                    resultDt.ImportRow(dr)
                    resultDt.Rows(resultDt.Rows.Count - 1)(0) = resultDt.Rows(resultDt.Rows.Count - 1)(0).ToString.Trim
                End If
            Next

            OutputDt = resultDt
            Return True

        Catch ex As Exception
            OutputDt = Nothing
            Return False
        End Try
    End Function

    '''　Color.RGB情報からHTMLコードに変換した情報を返す
    '''　（例)210,215,249→#D2D7F9
    ''' <param name="strValue">変換するRGB情報</param>
    ''' <param name="strColor">変換後のHTMLコードを返す変数</param>
    Private Function GetColorRGB(ByVal strValue As String, ByRef strColor As String) As Boolean
        ' Returns True only when a non-empty "#RRGGBB" string was produced into strColor.
        Try
            ' The two-digit pairs are reversed. "#112233" gives "#332211".
            If Regex.IsMatch(strValue, "^#[0-9a-fA-F]{6}$") Then
                '#未入力の場合は#も入力する。
                strColor = "#"
                '順番を変える(#RRGGBB->#BBGGRR)
                strColor &= strValue.Substring(5, 2)
                strColor &= strValue.Substring(3, 2)
                strColor &= strValue.Substring(1, 2)

            ElseIf Regex.IsMatch(strValue, "^#[0-9a-fA-F]{8}$") Then
                'ARGB付きの場合、16進数としてABGR順に登録されている。

                '#未入力の場合は#も入力する。
                strColor = "#"
                ' The first pair is dropped and the other three are reversed. "#AABBCCDD" gives
                ' "#DDCCBB".
                strColor &= strValue.Substring(7, 2)
                strColor &= strValue.Substring(5, 2)
                strColor &= strValue.Substring(3, 2)

            ElseIf strValue.Contains("System.Drawing.SystemColors") Then
                'System設定のColor.○○の場合
                If strValue.EndsWith("System.Drawing.SystemColors.ActiveBorder") Then
                    strColor = "#"
                    ' System colours are read on the machine running the converter at conversion
                    ' time, so the hex written depends on that machine's settings.
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveBorder.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveBorder.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveBorder.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ActiveCaption") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaption.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaption.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaption.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ActiveCaptionText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaptionText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaptionText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ActiveCaptionText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.AppWorkspace") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.AppWorkspace.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.AppWorkspace.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.AppWorkspace.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonFace") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonFace.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonFace.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonFace.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonHighlight") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonHighlight.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonHighlight.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonHighlight.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonShadow") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonShadow.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonShadow.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ButtonShadow.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Control") Then
                    ' Each test uses EndsWith with the full prefix, so every branch matches one
                    ' name exactly. "...SystemColors.ControlDark" does not end with
                    ' "...SystemColors.Control", so the shorter names earlier in the chain never
                    ' capture the longer ones.
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Control.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Control.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Control.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlDark") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDark.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDark.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDark.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlDarkDark") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDarkDark.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDarkDark.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlDarkDark.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlLight") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLight.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLight.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLight.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlLightLight") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLightLight.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLightLight.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlLightLight.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ControlText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Desktop") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Desktop.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Desktop.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Desktop.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GradientActiveCaption") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientActiveCaption.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientActiveCaption.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientActiveCaption.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GradientInactiveCaption") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientInactiveCaption.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientInactiveCaption.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GradientInactiveCaption.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GrayText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GrayText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GrayText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.GrayText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Highlight") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Highlight.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Highlight.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Highlight.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.HighlightText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HighlightText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HighlightText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HighlightText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.HotTrack") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HotTrack.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HotTrack.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.HotTrack.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveBorder") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveBorder.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveBorder.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveBorder.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveCaption") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaption.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaption.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaption.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveCaptionText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaptionText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaptionText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InactiveCaptionText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Info") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Info.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Info.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Info.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InfoText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InfoText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InfoText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.InfoText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Menu") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Menu.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Menu.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Menu.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuBar") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuBar.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuBar.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuBar.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuHighlight") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuHighlight.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuHighlight.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuHighlight.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.MenuText.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ScrollBar") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ScrollBar.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ScrollBar.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.ScrollBar.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Window") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Window.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Window.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.Window.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.WindowFrame") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowFrame.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowFrame.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowFrame.B)

                ElseIf strValue.EndsWith("System.Drawing.SystemColors.WindowText") Then
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowText.R)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowText.G)
                    strColor &= GetColorElementBy2Char(System.Drawing.SystemColors.WindowText.B)

                Else
                    ' A SystemColors name with no branch above leaves strColor empty, and the
                    ' method returns False.
                    strColor = ""
                End If
            ElseIf strValue.Contains("System.Drawing.Color") Then
                'Color設定されている分を取得(System.Drawing.Color.Black)
                'Listにある場合取得I/Fからとれる
                Dim arrayData() As String = strValue.Split(".")
                ' A FromArgb expression also contains "System.Drawing.Color" and lands in this
                ' branch. Its last dot segment is not a colour name, so strColor becomes "" and
                ' the method returns False.
                Dim checkValue As String = arrayData(arrayData.Length - 1)
                Dim flg As Boolean = False
                ' The last dot segment must be a KnownColor name. "System.Drawing.Color.White"
                ' gives White and then #FFFFFF.
                arrayData = System.Enum.GetNames(GetType(KnownColor))
                ' The comparison is exact and case-sensitive. A name with different case, or with
                ' trailing text such as "White)", is not found and gives False.
                For Each value In arrayData
                    If (checkValue = value) Then
                        flg = True
                    End If
                Next

                If flg Then
                    ' FromName returns the colour for the known name, and only R, G and B are
                    ' used. The alpha value is dropped, so Transparent comes out as #FFFFFF.
                    Dim addColor As System.Drawing.Color = System.Drawing.Color.FromName(checkValue)
                    strColor = "#"
                    strColor &= GetColorElementBy2Char(addColor.R)
                    strColor &= GetColorElementBy2Char(addColor.G)
                    strColor &= GetColorElementBy2Char(addColor.B)
                Else
                    strColor = ""
                End If
            End If

            ' When no branch assigns it, strColor keeps what the caller passed. Every caller
            ' passes "", so a value such as a FromArgb call returns False and no style is set.
            If strColor = "" Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            strColor = ""
            Return False
        End Try

    End Function

    ''' 2桁のカラー情報を取得する
    ''' ( 0 →"00", 15 →"0F" )
    ''' <param name="colorElement">変換するカラー情報</param>
    ''' <returns>変換後の16進数2桁の文字列</returns>
    Private Function GetColorElementBy2Char(ByVal colorElement As Integer) As String
        Dim resultValue As String = ""

        ' Hex(210) gives "D2". PadLeft only adds zeros and never truncates; R, G and B are bytes,
        ' so the result is always two digits.
        resultValue = Hex(colorElement)

        Return resultValue.PadLeft(2, "0")
    End Function

    ''' 関数や配列の引数を区分ごとにちぎる
    Private Function GetArguments(ByVal value As String) As ArrayList
        '初期化
        Dim structList As New Stack
        ' structList holds one entry per open "(" and arrayList one per open "{". Only their Count
        ' is ever read, so the pushed value 1 does not matter.
        Dim arrayList As New Stack

        Dim resultList As ArrayList
        ' Text of the item being built. It is trimmed when added, so the spaces after commas do
        ' not reach the caller.
        Dim worItem As String = ""
        resultList = New ArrayList

        '１文字ずつチェックを行なう
        Dim strArray() As Char = value.Substring(value.IndexOf("(") + 1, _
                                                 value.Length - value.IndexOf("(") - 2).ToCharArray

        ' The scan covers the text between the first "(" and the last character, which assumes
        ' value ends with ")". "New Font(N, 9!, Style, Unit)" becomes "N, 9!, Style, Unit". With
        ' no "(" at all, IndexOf is -1 and the whole value minus its last character is scanned. An
        ' empty value makes Substring throw, and every caller catches that.
        For i As Integer = 0 To strArray.Length - 1
            '()と{}のスタック数をチェックする
            If (structList.Count > 0 OrElse arrayList.Count > 0 OrElse strArray(i) <> ",") Then
                worItem &= strArray(i) '文字を繋げる
            End If

            '()||{}の状態を確認する
            If (strArray(i) = "(") Then
                structList.Push(1)
            ElseIf (strArray(i) = ")") Then
                ' A ")" or "}" with nothing open pops an empty Stack, which throws
                ' InvalidOperationException. Every caller catches this and returns False.
                structList.Pop()
            ElseIf (strArray(i) = "{") Then
                arrayList.Push(1)
            ElseIf (strArray(i) = "}") Then
                arrayList.Pop()
            ElseIf (strArray(i) = ",") AndAlso structList.Count = 0 AndAlso arrayList.Count = 0 Then
                resultList.Add(worItem.Trim)
                worItem = ""
            End If

            '最後の文字が","以外の場合、文字を書き込む
            If (i = strArray.Length - 1) AndAlso (worItem <> "") Then
                ' The last character also closes an item, so the final argument is added even
                ' though no comma follows it. After a trailing comma worItem is empty, and nothing
                ' more is added.
                resultList.Add(worItem.Trim)
                worItem = ""
            End If
        Next

        Return resultList

    End Function

    ''' Nodeのコード処理
    ''' (例)Me.Controls.Add(System.Windows.Forms.TextBox)
    ''' (例)Me.Lbl_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
    ''' (例)Me.Lbl_Title.Text = "A,Design"
    ''' (例)Me.Lbl_Title.ForeColor = System.Drawing.Color.White
    Private Function CodeJudgment(ByVal code As String, ByRef intType As Integer, _
                                   ByRef strKey As String, ByRef strName As String, ByRef strValue As String, _
                                   ByRef outDt As DataTable) As Boolean
        Try
            ' Blank lines are type 0.
            If code Is Nothing OrElse code.Trim = "" Then
                '空白は処理しない
                intType = 0
                Return True
            End If

            ' Splitting is on single spaces. Only codeList(0) is used for the name, so spaces
            ' inside the value do not matter.
            Dim codeList() As String = code.Split(" ")
            ' A single token, or any line without "=", that contains "(" is treated as a call
            ' (type 2). "Me.Panel1.Controls.Add(Me.Button1)" gives name "Me.Panel1.Controls.Add"
            ' and key "Panel1". "Me.SuspendLayout()" gets no key and is later ignored.
            If (codeList.Length = 1 OrElse code.Contains("=") = False) AndAlso code.Contains("(") Then
                '関数使用時の処理
                'Meのコントロール設定処理などを読み込ませる
                intType = 2

                ' Only the first space-separated token is split on dots.
                ' "Me.Panel1.Controls.Add(Me.Button1)" has no spaces and gives Me, Panel1,
                ' Controls, Add(Me and Button1), so Panel1 is the candidate key.
                Dim list() As String = codeList(0).Split(".")

                ' strName ends just before the first "(", so "Me.Controls.Add(Me.Button1)" gives
                ' exactly "Me.Controls.Add", which ConvertToAsp compares with Equals.
                strName = code.Substring(0, code.IndexOf("("))
                ' strValue keeps the whole line for GetArguments. Example:
                ' "CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()"
                ' has the first segment "CType(Me", which is not registered. No key is set, and
                ' ConvertToAsp ignores the call.
                strValue = code

                ' The key is the first segment, or the second when the first is "Me". It is set
                ' only if that name is registered. Otherwise strKey keeps the caller's value,
                ' which is always "".
                If list.Length = 1 Then
                    If hsAllControl(list(0)) IsNot Nothing Then
                        strKey = list(0)
                    End If
                ElseIf list.Length > 1 Then
                    If list(0) = "Me" Then
                        If hsAllControl(list(1)) IsNot Nothing Then
                            strKey = list(1)
                        End If
                    Else
                        If hsAllControl(list(0)) IsNot Nothing Then
                            strKey = list(0)
                        End If
                    End If
                End If

            ElseIf codeList.Length > 2 Then
                Dim list() As String = codeList(0).Split(".")
                ' A declared control whose name equals the last dot segment of a left side lands
                ' here. "Me.TextBox1 = New System.Windows.Forms.TextBox()" ends in "TextBox1", so
                ' the instantiation line is skipped. A control named like a property, for example
                ' "Text", would also swallow every "X.Text = ..." line.
                If hsAllControl(list(list.Length - 1)) IsNot Nothing Then
                    'コントロール生成処理は一旦スルー
                    intType = 0
                    strKey = list(list.Length - 1)
                Else
                    'Dimコマンドは処理しない
                    If code.StartsWith("Dim ") Then
                        ' A local declaration such as "Dim DataGridViewCellStyle1 As ... = New
                        ' ..." contains "=" and has more than two tokens. This test is what keeps
                        ' it out of SetProperties.
                        intType = 0
                    Else
                        ' Every remaining assignment is type 1, even when no segment names a
                        ' registered control. Such lines reach SetProperties with an empty key and
                        ' can match only the form-level names there.
                        intType = 1
                        strName = codeList(0)
                        If list.Length = 1 Then
                            If hsAllControl(list(0)) IsNot Nothing Then
                                strKey = list(0)
                            End If
                        ElseIf list.Length > 1 Then
                            If list(0) = "Me" Then
                                If hsAllControl(list(1)) IsNot Nothing Then
                                    strKey = list(1)
                                End If
                            Else
                                If hsAllControl(list(0)) IsNot Nothing Then
                                    strKey = list(0)
                                End If
                            End If
                        End If

                        ' Takes the text two characters after the first "=", so it relies on the
                        ' designer's "name = value" spacing. Every double quote is then removed:
                        ' `Me.Label1.Text = "Name"` gives Name, and doubled quotes inside a text
                        ' are lost.
                        strValue = code.Substring(code.IndexOf("=") + 2)
                        strValue = strValue.Replace("""", "")
                    End If

                End If
            Else
                '指定外のコードは処理しない（運用で確保）
                intType = 0
                ' Lines of two tokens or fewer that are not calls, for example a bare "End If",
                ' are ignored.
                Return True
            End If

            Return True

        Catch ex As Exception
            ' Any exception is returned as False. Every caller then returns False itself, which
            ' ends the conversion.
            Return False
        End Try

    End Function

    ''' --------------------------------------------------------------------
    ''' プロパティから取得した内容を各コントロールに反映する
    ''' --------------------------------------------------------------------
    Private Function GetControls() As Boolean

    End Function

    ''' <summary>
    ''' strKey is a registered control name, or "" for form-level "Me." lines. strName is the full
    ''' left side and strValue the right side without quotes. Any exception, such as a Size value
    ''' without "(", returns False and stops the conversion.
    ''' </summary>
    Private Function SetProperties(ByVal strKey As String, ByVal strName As String, ByVal strValue As String) As Boolean
        Try

            ' Each branch tests EndsWith(strKey & ".Property"), and the branches are tried in
            ' order, so at most one applies. "Me.Label1.Text" matches the Text branch for key
            ' Label1.
            If strKey <> "" Then
                '該当コントロールのプロパティの場合
                If strName.EndsWith(strKey & ".Name") Then
                    ' Grid column fields get no ID.
                    If Not (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                         OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        ' Example: "Me.Button1.Name = "Button1"" arrives as Button1, so the page
                        ' control's ID equals the designer name.
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("ID", strValue)
                    End If

                ElseIf strName.EndsWith(strKey & ".Text") Then
                    ' Among grid column fields, only button and hyperlink fields take Text. The
                    ' other fields ignore it.
                    If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField) OrElse _
                            (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField) Then
                            ' Example: a button column with Text Edit gets Text="Edit" on its
                            ' ButtonField. A bound column's Text line is dropped.
                            CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("Text", strValue)
                        End If
                    ElseIf (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspLinkLabel) Then
                        ' A LinkLabel's text becomes the inner text of its node instead of a Text
                        ' attribute, the same way ListItem nodes carry their text.
                        CType(hsAllControl(strKey), ControlClass).innerText = strValue                 ''LinkLabelの場合
                    ElseIf (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspPanel) Then
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("GroupingText", strValue)                  ''GroupBoxの場合
                    Else
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("Text", strValue)
                    End If

                ElseIf strName.EndsWith(strKey & ".Size") Then
                    '(208, 366)を取得する
                    '内包に対応する
                    Dim slist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")

                    ' Only these page controls turn Size into Width and Height attributes.
                    Select Case CType(hsAllControl(strKey), ControlClass)._SaveControl
                        Case ControlClass.SaveControl.aspTextBox,
                            ControlClass.SaveControl.aspLabel,
                            ControlClass.SaveControl.aspButton,
                            ControlClass.SaveControl.aspPanel,
                            ControlClass.SaveControl.aspDataGridView,
                            ControlClass.SaveControl.aspCheckBox,
                            ControlClass.SaveControl.aspLinkLabel,
                            ControlClass.SaveControl.aspListBox,
                            ControlClass.SaveControl.aspRadioButton,
                            ControlClass.SaveControl.aspHeaderStyle,
                            ControlClass.SaveControl.aspRowStyle,
                            ControlClass.SaveControl.aspDropDownList
                            ' Example: "New System.Drawing.Size(208, 366)" splits into "208" and "
                            ' 366". The second keeps its leading space, so the attributes are
                            ' Width 208px and Height " 366px".
                            CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("Width", slist(0) & "px")
                            CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("Height", slist(1) & "px")

                        ' Grid column parts and list items ignore Size.
                        Case ControlClass.SaveControl.aspItemtemplate, ControlClass.SaveControl.aspListItem, _
                             ControlClass.SaveControl.aspColumns, ControlClass.SaveControl.aspItemStyle, _
                             ControlClass.SaveControl.aspHyperLinkField, ControlClass.SaveControl.aspImageField, _
                             ControlClass.SaveControl.aspBoundField, ControlClass.SaveControl.aspCheckBoxField, _
                             ControlClass.SaveControl.aspTemplateField, ControlClass.SaveControl.aspButtonField, _
                             ControlClass.SaveControl.aspCommandField

                        Case Else

                    End Select
                ElseIf strName.EndsWith(strKey & ".Location") Then
                    '(11, 12)を取得する
                    '内包に対応する
                    Dim llist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")

                    ' Location becomes an absolute position. "(11, 12)" gives Left 11px and Top
                    ' 12px, measured inside the parent node.
                    CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Position", "absolute")
                    CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Left", llist(0) & "px")
                    CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Top", llist(1) & "px")

                ElseIf strName.EndsWith(strKey & ".Font") Then
                    ' Worked example: "New System.Drawing.Font(N, 12!,
                    ' System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,
                    ' Byte))" gives five arguments. The size becomes 12pt, the weight Bold and the
                    ' family N. The fifth argument is not read.
                    Dim fontFamily As String = ""
                    Dim fontWeight As String = ""
                    Dim fontStyle As String = ""
                    Dim fontSize As String = ""
                    Dim textDecoration As String = ""

                    ' strValue has already lost its quotes, so item 0 is the bare font name, item
                    ' 1 the size with its "!" Single suffix, item 2 the style and item 3 the unit.
                    Dim objList As ArrayList = GetArguments(strValue)

                    ' The size is written only when the unit argument is present. A two-argument
                    ' Font(name, size) sets only the family.
                    If objList.Count > 3 Then
                        'ｻｲｽﾞ
                        If objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Display") Then
                            ' Display and Pixel both map to px.
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Document") Then
                            ' One document unit is 1/300 inch. The text is converted to Decimal,
                            ' so 600 gives "2in" and 26.25 gives "0.0875in".
                            fontSize = (CType(objList(1).ToString.Replace("!", ""), Decimal) / 300).ToString & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Inch") Then
                            ' Inch and Millimeter keep the number and add the CSS unit, so 0.5! in
                            ' inches gives 0.5in.
                            fontSize = objList(1).ToString.Replace("!", "") & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "mm"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Pixel") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Point") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "pt"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.World") Then
                            ' World units and any unknown unit give a number with no unit.
                            fontSize = objList(1).ToString.Replace("!", "")

                        Else
                            fontSize = objList(1).ToString.Replace("!", "")
                        End If
                    End If

                    ' A combined style such as "CType((System.Drawing.FontStyle.Bold Or
                    ' System.Drawing.FontStyle.Italic), System.Drawing.FontStyle)" is a single
                    ' argument, because its comma is nested. Each Contains test below sees its
                    ' part, so both Bold and Italic are set. Normal is set only when Bold is
                    ' absent.
                    If objList.Count > 2 Then
                        'Font設定
                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Bold") Then
                            fontWeight = "Bold"
                        ElseIf objList(2).ToString.Contains("System.Drawing.FontStyle.Regular") Then
                            fontWeight = "Normal"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Italic") Then
                            fontStyle = "Italic"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Strikeout") Then
                            ' Values are joined with a space, as CSS lists several text-decoration
                            ' values.
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Line-Through"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Underline") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Underline"
                        End If
                    End If

                    If objList.Count > 0 Then
                        'Font名
                        fontFamily = objList(0).ToString
                    End If

                    If fontFamily <> "" Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Font-Family", fontFamily)
                    End If
                    If fontWeight <> "" Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Font-Weight", fontWeight)
                    End If
                    If fontStyle <> "" Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Font-Style", fontStyle)
                    End If
                    If fontSize <> "" Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Font-Size", fontSize)
                    End If
                    If textDecoration <> "" Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Text-Decoration", textDecoration)
                    End If

                ElseIf strName.EndsWith(strKey & ".BackColor") Then
                    ' Example: "System.Drawing.Color.White" gives the style Background-Color
                    ' #FFFFFF. A value GetColorRGB cannot read leaves the control without a
                    ' background style.
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Background-Color", str)         'HTMLの場合
                    End If

                ElseIf strName.EndsWith(strKey & ".ForeColor") Then
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        CType(hsAllControl(strKey), ControlClass).StyleElemAdd("Color", str)      '文字色はColor
                    End If

                ElseIf strName.EndsWith(strKey & ".DefaultCellStyle") Then
                    ' strValue holds the variable on the right side, for example
                    ' DataGridViewCellStyle1. Every InitializeComponent line that mentions it is
                    ' applied to this control, including its Dim and the assignment line, which
                    ' fall out as type 0 or as unmatched names.
                    For processLoopIndex As Integer = 0 To cusDt.Rows.Count - 1
                        ' Contains also picks up lines for longer names that share the prefix,
                        ' such as DataGridViewCellStyle10 when looking for DataGridViewCellStyle1.
                        ' Those lines still fall through, because the child handler matches on
                        ' EndsWith(key & ".Prop") and their names differ.
                        If (cusDt.Rows(processLoopIndex)(0).ToString.Contains(strValue)) Then
                            Dim propertyCode As String = ""
                            Dim propertyType As Integer = 0
                            Dim ctlKey As String = ""
                            Dim propertyName As String = ""
                            Dim propertyValue As String = ""

                            For loopIndex As Integer = processLoopIndex To cusDt.Rows.Count - 1
                                If propertyCode = "" Then
                                    propertyCode = cusDt.Rows(loopIndex)(0).ToString()
                                Else
                                    If propertyCode.EndsWith(" _") Then
                                        propertyCode = propertyCode.Substring(0, propertyCode.Length - 1) & cusDt.Rows(loopIndex)(0).ToString()
                                        ' Skips the continuation rows folded into the current
                                        ' statement, in the same way as the main loop.
                                        processLoopIndex += 1
                                    Else
                                        Exit For
                                    End If
                                End If
                            Next

                            ' A style line such as "DataGridViewCellStyle1.BackColor =
                            ' System.Drawing.Color.White" has no registered segment, so
                            ' CodeJudgment gives type 1 with an empty key. The target below is the
                            ' grid node itself, so cell-style colours and fonts become styles of
                            ' the grid element.
                            If CodeJudgment(propertyCode, propertyType, ctlKey, propertyName, propertyValue, outDt) = False Then
                                Return False
                            End If

                            ' The style lines carry no control key. The style variable name in
                            ' strValue is passed as the key so that
                            ' "DataGridViewCellStyle1.BackColor" matches.
                            If (propertyType = 1) AndAlso (SetPropertiesFromChildClass(CType(hsAllControl(strKey), ControlClass), strValue, propertyName, propertyValue) = False) Then
                                Return False
                            End If
                        End If
                    Next

                ElseIf strName.EndsWith(strKey & ".ColumnHeadersDefaultCellStyle") Then
                    ' Header cell styles apply only to grids. The HeaderStyle node is created once
                    ' and reused by ColumnHeadersHeight.
                    If CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDataGridView Then
                        If (CType(hsAllControl(strKey), ControlClass)("HeaderStyle") Is Nothing) Then
                            'ヘッダー設定が未出力の場合
                            Dim ctlHeaderStyle As New ControlClass(ControlClass.SaveControl.aspHeaderStyle)
                            CType(hsAllControl(strKey), ControlClass).SubCtrlElemAdd("HeaderStyle", ctlHeaderStyle)
                        End If
                        For processLoopIndex As Integer = 0 To cusDt.Rows.Count - 1
                            If (cusDt.Rows(processLoopIndex)(0).ToString.Contains(strValue)) Then
                                Dim propertyCode As String = ""
                                Dim propertyType As Integer = 0
                                Dim ctlKey As String = ""
                                Dim propertyName As String = ""
                                Dim propertyValue As String = ""

                                For loopIndex As Integer = processLoopIndex To cusDt.Rows.Count - 1
                                    If propertyCode = "" Then
                                        propertyCode = cusDt.Rows(loopIndex)(0).ToString()
                                    Else
                                        If propertyCode.EndsWith(" _") Then
                                            propertyCode = propertyCode.Substring(0, propertyCode.Length - 1) & cusDt.Rows(loopIndex)(0).ToString()
                                            processLoopIndex += 1
                                        Else
                                            Exit For
                                        End If
                                    End If
                                Next

                                If CodeJudgment(propertyCode, propertyType, ctlKey, propertyName, propertyValue, outDt) = False Then
                                    Return False
                                End If

                                ' The style lines are applied to the HeaderStyle node, not to the
                                ' grid.
                                If (propertyType = 1) AndAlso (SetPropertiesFromChildClass(CType(hsAllControl(strKey), ControlClass)("HeaderStyle"), strValue, propertyName, propertyValue) = False) Then
                                    Return False
                                End If
                            End If
                        Next
                    End If
                ElseIf strName.EndsWith(strKey & ".Description") Then
                    If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        ' Of the grid fields, only image fields use Description, as AlternateText.
                        If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField) Then
                            CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("AlternateText", strValue)
                        End If
                    End If
                ElseIf strName.EndsWith(strKey & ".DataPropertyName") Then
                    If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        ' Of the grid fields, only bound and check-box fields bind DataField.
                        If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) _
                            OrElse (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField) Then
                            CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("DataField", strValue)
                        End If
                    End If
                ElseIf strName.EndsWith(strKey & ".HeaderText") Then
                    If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        ' Example: "Me.Column1.HeaderText = "Name"" on a text-box column gives
                        ' HeaderText Name on its BoundField.
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("HeaderText", strValue)
                    ElseIf (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDropDownList) _
                        AndAlso (CType(hsAllControl(strKey), ControlClass).ParrentKey.ParrentKey._SaveControl = ControlClass.SaveControl.aspTemplateField) Then
                        ' For a combo-box column the registered node is the DropDownList. The
                        ' header therefore goes two levels up to its TemplateField, which is the
                        ' node AddRange placed under Columns.
                        CType(hsAllControl(strKey), ControlClass).ParrentKey.ParrentKey.AttributeElemAdd("HeaderText", strValue)
                    End If
                ElseIf strName.EndsWith(strKey & ".AutoGenerateColumns") Then
                    If CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDataGridView Then
                        ' The value is written as it appears in the source, for example False.
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("AutoGenerateColumns", strValue)
                    End If
                ElseIf strName.EndsWith(strKey & ".RowTemplate.Height") Then
                    If CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDataGridView Then
                        ' The height is copied as written, without a unit.
                        Dim ctlRowStyle As New ControlClass(ControlClass.SaveControl.aspRowStyle)
                        CType(hsAllControl(strKey), ControlClass).SubCtrlElemAdd("RowStyle", ctlRowStyle)
                        ctlRowStyle.AttributeElemAdd("Height", strValue)
                    End If
                ElseIf strName.EndsWith(strKey & ".ColumnHeadersHeight") Then
                    If CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDataGridView Then
                        If (CType(hsAllControl(strKey), ControlClass)("HeaderStyle") Is Nothing) Then
                            Dim ctlHeaderStyle As New ControlClass(ControlClass.SaveControl.aspHeaderStyle)
                            CType(hsAllControl(strKey), ControlClass).SubCtrlElemAdd("HeaderStyle", ctlHeaderStyle)
                        End If
                        ' Header height in pixels, for example 23 gives 23px.
                        CType(hsAllControl(strKey), ControlClass)("HeaderStyle").AttributeElemAdd("Height", strValue & "px")
                    End If
                ElseIf strName.EndsWith(strKey & ".Width") Then
                    If (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspImageField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCommandField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspTemplateField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspCheckBoxField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField _
                        OrElse CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspBoundField) Then
                        ' One ItemStyle per field, created on the first Width line and reused
                        ' afterwards.
                        If CType(hsAllControl(strKey), ControlClass)("ItemStyle") IsNot Nothing Then
                            ' Example: "Me.Column1.Width = 120" gives ItemStyle Width 120px on
                            ' that field.
                            CType(hsAllControl(strKey), ControlClass)("ItemStyle").AttributeElemAdd("Width", strValue & "px")
                        Else
                            Dim ctlItemStyle As New ControlClass(ControlClass.SaveControl.aspItemStyle)
                            CType(hsAllControl(strKey), ControlClass).SubCtrlElemAdd("ItemStyle", ctlItemStyle)
                            ctlItemStyle.AttributeElemAdd("Width", strValue & "px")
                        End If
                    ElseIf (CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspDropDownList) _
                        AndAlso (CType(hsAllControl(strKey), ControlClass).ParrentKey.ParrentKey._SaveControl = ControlClass.SaveControl.aspTemplateField) Then
                        If CType(hsAllControl(strKey), ControlClass)("ItemStyle") IsNot Nothing Then
                            CType(hsAllControl(strKey), ControlClass).ParrentKey.ParrentKey("ItemStyle").AttributeElemAdd("Width", strValue & "px")
                        Else
                            Dim ctlItemStyle As New ControlClass(ControlClass.SaveControl.aspItemStyle)
                            CType(hsAllControl(strKey), ControlClass).ParrentKey.ParrentKey.SubCtrlElemAdd("ItemStyle", ctlItemStyle)
                            ctlItemStyle.AttributeElemAdd("Width", strValue & "px")
                        End If
                    End If
                ElseIf strName.EndsWith(strKey & ".Checked") Then
                    ' Panels and group boxes never get Checked.
                    If Not CType(hsAllControl(strKey), ControlClass)._SaveControl = ControlClass.SaveControl.aspPanel Then
                        ' The value is copied as written, so "Me.CheckBox1.Checked = True" gives
                        ' Checked True.
                        CType(hsAllControl(strKey), ControlClass).AttributeElemAdd("Checked", strValue)     'チェックがある場合
                    End If
                End If
            Else
                '@Page関連のプロパティの場合
                If strName.EndsWith("Me.Text") Then
                    Dim dr As DataRow = outDt.Select("Key = '＠Page' and Type = '0'")(1)
                    dr("Markup") = String.Format(dr("Markup"), strValue)
                ElseIf strName.EndsWith("Me.Name") Then
                    ' Form-level lines have no control key. Me.Name becomes the ID of the form
                    ' element.
                    CType(hsAllControl("@Form"), ControlClass).AttributeElemAdd("ID", strValue)
                ElseIf strName.EndsWith("Me.ClientSize") Then
                    'Me.ClientSize = New System.Drawing.Size(720, 446)
                    Dim slist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")
                    ' "(720, 446)" gives a div Width of 720px and Height of " 446px".
                    CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Width", slist(0) & "px")
                    CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Height", slist(1) & "px")
                ElseIf strName.EndsWith("Me.BackColor") Then
                    'Me.BackColor = System.Drawing.Color.Black
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        ' Form colours and fonts go on the div that holds all the controls.
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Background-Color", str)     'HTMLの場合
                    End If
                ElseIf strName.EndsWith("Me.ForeColor") Then
                    'Me.ForeColor = System.Drawing.Color.White
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Color", str)      '文字色はColor
                    End If
                ElseIf strName.EndsWith("Me.Font") Then
                    Dim fontFamily As String = ""
                    Dim fontWeight As String = ""
                    Dim fontStyle As String = ""
                    Dim fontSize As String = ""
                    Dim textDecoration As String = ""

                    Dim objList As ArrayList = GetArguments(strValue)

                    If objList.Count > 3 Then
                        'ｻｲｽﾞ
                        If objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Display") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Document") Then
                            fontSize = (CType(objList(1).ToString.Replace("!", ""), Decimal) / 300).ToString & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Inch") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "mm"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Pixel") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Point") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "pt"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.World") Then
                            fontSize = objList(1).ToString.Replace("!", "")

                        Else
                            fontSize = objList(1).ToString.Replace("!", "")
                        End If
                    End If

                    If objList.Count > 2 Then
                        'Font設定
                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Bold") Then
                            fontWeight = "Bold"
                        ElseIf objList(2).ToString.Contains("System.Drawing.FontStyle.Regular") Then
                            fontWeight = "Normal"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Italic") Then
                            fontStyle = "Italic"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Strikeout") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Line-Through"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Underline") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Underline"
                        End If
                    End If

                    If objList.Count > 0 Then
                        'Font名
                        fontFamily = objList(0).ToString
                    End If

                    If fontFamily <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Family", fontFamily)
                    End If
                    If fontWeight <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Weight", fontWeight)
                    End If
                    If fontStyle <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Style", fontStyle)
                    End If
                    If fontSize <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Size", fontSize)
                    End If
                    If textDecoration <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Text-Decoration", textDecoration)
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Applies one cell-style line to TargetControl. strKey is the style variable name, for example
    ''' DataGridViewCellStyle1, and strName and strValue are split as in SetProperties.
    ''' </summary>
    Private Function SetPropertiesFromChildClass(TargetControl As ControlClass, ByVal strKey As String, ByVal strName As String, ByVal strValue As String) As Boolean
        Try

            ' Callers pass the style variable name as strKey and an existing node as
            ' TargetControl, so the first branch is the one normally taken. The Else branch runs
            ' only when the node is Nothing or the key is empty.
            If TargetControl IsNot Nothing AndAlso strKey <> "" Then
                '該当コントロールのプロパティの場合
                If strName.EndsWith(strKey & ".Name") Then
                    TargetControl.AttributeElemAdd("ID", strValue)
                ElseIf strName.EndsWith(strKey & ".Text") Then
                    If Not (TargetControl._SaveControl = ControlClass.SaveControl.aspPanel) Then
                        ' Style Text becomes a Value attribute. Panels are skipped.
                        TargetControl.AttributeElemAdd("Value", strValue)
                    End If
                ElseIf strName.EndsWith(strKey & ".Size") Then
                    '(208, 366)を取得する
                    Dim slist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")
                    ' Unlike SetProperties, width and height are stored as style values without
                    ' "px".
                    TargetControl.StyleElemAdd("width", slist(0))
                    TargetControl.StyleElemAdd("Height", slist(1))
                ElseIf strName.EndsWith(strKey & ".Location") Then
                    '(11, 12)を取得する
                    Dim llist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")

                    ' A style Location is written in the same form as in SetProperties: "(11, 12)"
                    ' gives Position absolute, Left 11px and Top " 12px".
                    TargetControl.StyleElemAdd("Position", "absolute")
                    TargetControl.StyleElemAdd("Left", llist(0) & "px")
                    TargetControl.StyleElemAdd("Top", llist(1) & "px")
                ElseIf strName.EndsWith(strKey & ".Font") Then
                    Dim fontFamily As String = ""
                    Dim fontWeight As String = ""
                    Dim fontStyle As String = ""
                    Dim fontSize As String = ""
                    Dim textDecoration As String = ""

                    Dim objList As ArrayList = GetArguments(strValue)

                    If objList.Count > 3 Then
                        'ｻｲｽﾞ
                        If objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Display") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Document") Then
                            fontSize = (CType(objList(1).ToString.Replace("!", ""), Decimal) / 300).ToString & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Inch") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "mm"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Pixel") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Point") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "pt"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.World") Then
                            fontSize = objList(1).ToString.Replace("!", "")

                        Else
                            fontSize = objList(1).ToString.Replace("!", "")
                        End If
                    End If

                    If objList.Count > 2 Then
                        'Font設定
                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Bold") Then
                            fontWeight = "Bold"
                        ElseIf objList(2).ToString.Contains("System.Drawing.FontStyle.Regular") Then
                            fontWeight = "Normal"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Italic") Then
                            fontStyle = "Italic"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Strikeout") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Line-Through"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Underline") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Underline"
                        End If
                    End If

                    If objList.Count > 0 Then
                        'Font名
                        fontFamily = objList(0).ToString
                    End If

                    ' HeaderStyle nodes take no font settings.
                    If (TargetControl._SaveControl <> ControlClass.SaveControl.aspHeaderStyle) Then
                        If fontFamily <> "" Then
                            TargetControl.StyleElemAdd("Font-Family", fontFamily)
                        End If
                        If fontWeight <> "" Then
                            TargetControl.StyleElemAdd("Font-Weight", fontWeight)
                        End If
                        If fontStyle <> "" Then
                            TargetControl.StyleElemAdd("Font-Style", fontStyle)
                        End If
                        If fontSize <> "" Then
                            TargetControl.StyleElemAdd("Font-Size", fontSize)
                        End If
                        If textDecoration <> "" Then
                            TargetControl.StyleElemAdd("Text-Decoration", textDecoration)
                        End If
                    End If

                ElseIf strName.EndsWith(strKey & ".BackColor") Then
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        ' HeaderStyle gets BackColor as an attribute. Other targets get a
                        ' background-color style.
                        If (TargetControl._SaveControl = ControlClass.SaveControl.aspHeaderStyle) Then
                            TargetControl.AttributeElemAdd("BackColor", str)
                        Else
                            TargetControl.StyleElemAdd("Background-Color", str)         'HTMLの場合
                        End If
                    End If

                ElseIf strName.EndsWith(strKey & ".ForeColor") Then
                    ' Fore colour is not applied to HeaderStyle.
                    If Not (TargetControl._SaveControl = ControlClass.SaveControl.aspHeaderStyle) Then
                        Dim str As String = ""
                        If GetColorRGB(strValue, str) Then
                            TargetControl.StyleElemAdd("Color", str)      '文字色はColor
                        End If
                    End If

                ElseIf strName.EndsWith(strKey & ".DefaultCellStyle") Then
                    For processLoopIndex As Integer = 0 To cusDt.Rows.Count - 1
                        If (cusDt.Rows(processLoopIndex)(0).ToString.Contains(strValue)) Then
                            Dim propertyCode As String = ""
                            Dim propertyType As Integer = 0
                            Dim ctlKey As String = ""
                            Dim propertyName As String = ""
                            Dim propertyValue As String = ""

                            For loopIndex As Integer = processLoopIndex To cusDt.Rows.Count - 1
                                If propertyCode = "" Then
                                    propertyCode = cusDt.Rows(loopIndex)(0).ToString()
                                Else
                                    If propertyCode.EndsWith(" _") Then
                                        propertyCode = propertyCode.Substring(0, propertyCode.Length - 1) & cusDt.Rows(loopIndex)(0).ToString()
                                        processLoopIndex += 1
                                    Else
                                        Exit For
                                    End If
                                End If
                            Next

                            If CodeJudgment(propertyCode, propertyType, ctlKey, propertyName, propertyValue, outDt) = False Then
                                Return False
                            End If

                            ' Matched lines go to SetProperties with the key CodeJudgment found,
                            ' not with the style variable. A line whose left side starts with the
                            ' style name therefore arrives with an empty key.
                            If (propertyType = 1) AndAlso (SetProperties(ctlKey, propertyName, propertyValue) = False) Then
                                Return False
                            End If
                        End If
                    Next

                End If
            Else
                '@Page関連のプロパティの場合
                If strName.EndsWith("Me.Text") Then
                    Dim dr As DataRow = outDt.Select("Key = '＠Page' and Type = '0'")(1)
                    dr("Markup") = String.Format(dr("Markup"), strValue)
                ElseIf strName.EndsWith("Me.Name") Then
                    Dim dr As DataRow = outDt.Select("Key = '＠Page' and Type = '0'")(2)
                    dr("Markup") = String.Format(dr("Markup"), strValue)
                ElseIf strName.EndsWith("Me.ClientSize") Then
                    'Me.ClientSize = New System.Drawing.Size(720, 446)
                    Dim slist() As String = strValue.Split("(")(1).Split(")")(0).Split(",")

                ElseIf strName.EndsWith("Me.BackColor") Then
                    'Me.BackColor = System.Drawing.Color.Black
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        TargetControl.StyleElemAdd("Background-Color", str)     'HTMLの場合
                    End If

                ElseIf strName.EndsWith("Me.ForeColor") Then
                    'Me.ForeColor = System.Drawing.Color.White
                    Dim str As String = ""
                    If GetColorRGB(strValue, str) Then
                        TargetControl.StyleElemAdd("Color", str)      '文字色はColor
                    End If

                ElseIf strName.EndsWith("Me.Font") Then
                    Dim fontFamily As String = ""
                    Dim fontWeight As String = ""
                    Dim fontStyle As String = ""
                    Dim fontSize As String = ""
                    Dim textDecoration As String = ""

                    Dim objList As ArrayList = GetArguments(strValue)

                    If objList.Count > 3 Then
                        'ｻｲｽﾞ
                        If objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Display") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Document") Then
                            fontSize = (CType(objList(1).ToString.Replace("!", ""), Decimal) / 300).ToString & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Inch") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "in"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "mm"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Pixel") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "px"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.Point") Then
                            fontSize = objList(1).ToString.Replace("!", "") & "pt"

                        ElseIf objList(3).ToString.Contains("System.Drawing.GraphicsUnit.World") Then
                            fontSize = objList(1).ToString.Replace("!", "")

                        Else
                            fontSize = objList(1).ToString.Replace("!", "")
                        End If
                    End If

                    If objList.Count > 2 Then
                        'Font設定
                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Bold") Then
                            fontWeight = "Bold"
                        ElseIf objList(2).ToString.Contains("System.Drawing.FontStyle.Regular") Then
                            fontWeight = "Normal"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Italic") Then
                            fontStyle = "Italic"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Strikeout") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Line-Through"
                        End If

                        If objList(2).ToString.Contains("System.Drawing.FontStyle.Underline") Then
                            If (textDecoration.Length > 0) Then
                                textDecoration &= " "
                            End If
                            textDecoration &= "Underline"
                        End If
                    End If

                    If objList.Count > 0 Then
                        'Font名
                        fontFamily = objList(0).ToString
                    End If

                    If fontFamily <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Family", fontFamily)
                    End If
                    If fontWeight <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Weight", fontWeight)
                    End If
                    If fontStyle <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Style", fontStyle)
                    End If
                    If fontSize <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Font-Size", fontSize)
                    End If
                    If textDecoration <> "" Then
                        CType(hsAllControl("@Div"), ControlClass).StyleElemAdd("Text-Decoration", textDecoration)
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' No check is made; every call returns True.
    ''' </summary>
    Public Overrides Function ConvertExecCheck(checkFilePaths As Object(,)) As Boolean
        ''解析は実施しないので、無条件でTrue
        Return True
    End Function

    ''' <summary>
    ''' Does no work and returns True. The ByRef arguments, isFormClass included, keep the values
    ''' the caller passed.
    ''' </summary>
    Public Overrides Function ConvertToWorkTable(ByRef inputFilePath As String, ByRef outputFilePath As String, codeFileName As String, projectName As String, inputFileEncode As System.Text.Encoding, ByRef isFormClass As Boolean) As Boolean
        Return True
    End Function
End Class
