' Converts a Windows Forms designer code file into an ASP.NET page plus a code-behind file.
' ConvertToAsp loads the source lines into a one-column DataTable, then uses GetDefineArea,
' GetCustomArea and GetAppendArea to pull out the WithEvents declarations, the InitializeComponent
' body and the Controls.Add lines. Each declared control becomes a ControlClass node in a
' Hashtable keyed by field name, and the InitializeComponent assignments add attributes and styles
' to those nodes; GetArguments splits constructor arguments and GetColorRGB turns color
' expressions into "#" plus hex text. The .aspx is written as fixed header rows, then the form
' tree's markup, then closing rows. The code-behind is then copied from a template beside the
' executing assembly with the class name filled in.
Option Strict Off
Class VB2003
    Inherits ConvertBaseClass

    ''' <summary>
    ''' 呼ばれるメソッド
    ''' 入力ファイルパス、出力ファイルパスからASP.NETフォーム作成
    ''' </summary>
    ''' <param name="inputFilePath">入力ファイルパス</param>
    ''' <param name="outputFilePath">出力ファイルパス</param>
    ''' <param name="codeFileName">入力ファイル名称</param>
    ''' <param name="projectName">現在のネームスペース</param>
    ''' <param name="inputFileEncode">入力ファイルエンコード</param>
    ''' <returns>是非</returns>
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, ByVal inputFileEncode As System.Text.Encoding) As Boolean

        ' Both streams are declared outside the Try so the Catch block can close whichever one is
        ' open when an exception is thrown. Each variable is used twice: first for the designer
        ' file and the .aspx output, then for the template and the code-behind output.
        Dim sr As IO.StreamReader = Nothing
        Dim sw As IO.StreamWriter = Nothing

        Try

            '本クラス内変数
            Dim formTable As New DataTable
            ' Holds the whole designer file, one line per row in column 0. The class-name scan and
            ' the three area helpers all read this table rather than the file, so the source is
            ' read only once.
            Dim tempTable1 As New DataTable
            Dim tempFilePath1 As String
            Dim tempFilePath2 As String = ""
            Dim outputFileName As String
            Dim outputFilePathCode As String = ""
            Dim readTemp As String = ""
            Dim className As String = ""
            ' Maps a control's field name to its ControlClass node, plus the fixed keys "@Form"
            ' and "@Div". Hashtable.Add throws on a repeated key, so a field declared twice ends
            ' the conversion in the Catch block with a message box and False.
            Dim FormHash As New Hashtable

            ' When no encoding is supplied, the designer file is read as Shift_JIS. Both output
            ' files are written as Shift_JIS whatever the input encoding was.
            If Not inputFileEncode Is Nothing Then
                sr = New IO.StreamReader(inputFilePath, inputFileEncode)
            Else
                sr = New IO.StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            End If
            Dim dataRow1 As DataRow
            tempTable1.Columns.Add("Text", Type.GetType("System.String"))

            Do Until sr.EndOfStream
                dataRow1 = tempTable1.NewRow()
                dataRow1.Item(0) = sr.ReadLine()
                tempTable1.Rows.Add(dataRow1)
            Loop

            '実行可能なのか再チェック
            Dim conParam(0, 1) As Object
            conParam(0, 0) = inputFilePath
            conParam(0, 1) = inputFileEncode
            ' ConvertExecCheck returns False only when reading the path or the encoding out of
            ' this array throws. In that case the method returns True without writing any output.
            If Not ConvertExecCheck(conParam) Then Return True

            '引数に渡された出力ファイルパスは.aspxであることが前提なのでCodeファイルの作成
            '出力ファイル名の取得
            Dim outputCodeFileName As String = IO.Path.GetFileName(outputFilePath)

            '拡張子を消して保持
            outputFileName = outputCodeFileName.Substring(0, outputCodeFileName.Length - 3)

            'コードファイルパス作成
            outputFilePathCode = IO.Path.GetDirectoryName(outputFilePath) & "\" & outputFileName & ".aspx"

            '展開対象ファイル名生成（コードファイルのクラス名を設定する）
            tempFilePath1 = outputCodeFileName.Substring(0, outputCodeFileName.Length - 3) & ".aspx"

            '展開対象ファイルパス生成
            outputCodeFileName = IO.Path.GetDirectoryName(outputFilePath) & "\" & tempFilePath1

            '展開先ディレクトリに再度コードファイル作成
            sw = New IO.StreamWriter(outputFilePathCode, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' Page skeleton table. Rows of Type "0" are written before the form markup and rows of
            ' Type "3" after it, in the order Select returns them. Key marks rows that later code
            ' finds by filter. Some rows set "MarkUp" while the column is "Markup"; DataTable
            ' column lookup ignores case when no two names clash, so both spellings reach the same
            ' column.
            formTable.Columns.Add("Key", GetType(String))
            formTable.Columns.Add("Type", GetType(String))
            formTable.Columns.Add("Markup", GetType(String))
            formTable.Columns.Add("Control", GetType(Object))
            formTable.Columns.Add("SortKey", GetType(Integer))

            Dim formTableNewRow As DataRow
            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Key") = "@Page"
            formTableNewRow("Type") = "0"
            ' {0} in Inherits is a placeholder for the class name found below. For codeFileName
            ' "Form1", projectName "WebApp" and class Form1 the directive becomes
            ' CodeBehind="Form1.aspx.vb" Inherits="WebApp.Form1". A row that never gets a class
            ' name has {0} replaced after the property loop instead.
            formTableNewRow("MarkUp") = "<%@ Page Language=""VB"" AutoEventWireup=""false"" CodeBehind=""" & codeFileName & ".aspx.vb"" Inherits=""" & projectName & ".{0}"" %>"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "<html xmlns=""http://www.w3.org/1999/xhtml"">"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "<head runat=""server"">"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            ' The title row shares the "@Page" key with the directive, so the placeholder cleanup
            ' after the property loop reaches it too. A title never set from Me.Text is written as
            ' <title>""</title>.
            formTableNewRow("Key") = "@Page"
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "    <title>{0}</title>"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "</head>"

            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "0"
            formTableNewRow("MarkUp") = "<body>"

            ' Root of the control tree that CreateMarkUp renders between the header and closing
            ' rows. It is registered as "@Form" so later lookups can reach it by key like any
            ' control.
            Dim htmlForm As New ControlClass(ControlClass.SaveControl.htmlForm)
            htmlForm.AttributeElemAdd("runat", "server")
            FormHash.Add("@Form", htmlForm)

            ' Every control added with Me.Controls.Add is attached under this div, not directly
            ' under the form. The form-level ClientSize, colors and font are also applied to the
            ' div through its "@Div" key.
            Dim htmlDiv As New ControlClass(ControlClass.SaveControl.htmlDiv)
            htmlForm.SubCtrlElemAdd("@Div", htmlDiv)
            FormHash.Add("@Div", htmlDiv)
            htmlDiv.StyleElemAdd("Position", "absolute")

            Dim tempIndex As Integer
            Dim dataRowTemp As DataRow
            Dim pageRow As DataRow
            Dim stringRes1Temp() As String
            ' Finds the first line containing "Inherits" and scans upward from it. For a class
            ' line "Partial Public Class Form1", splitting on spaces and taking the last token
            ' gives "Form1". If no line contains "Inherits", className stays empty, and the
            ' template's class name is replaced with an empty string at the end.
            For tempIndex = 0 To tempTable1.Rows.Count - 1
                dataRow1 = tempTable1.Rows(tempIndex)
                If dataRow1.Item(0).ToString().Contains("Inherits") Then
                    ' クラス宣言行に達すると後続の行にも宣言があるため直近のクラス宣言を取得する
                    Dim tmpIndex2 As Integer
                    ' The scan stops at its first hit, so the nearest Class line above names both
                    ' the Inherits placeholder and the code-behind class.
                    For tmpIndex2 = tempIndex - 1 To 0 Step -1
                        dataRowTemp = tempTable1.Rows(tmpIndex2)
                        If dataRowTemp.Item(0).ToString().Contains("Class ") Then
                            stringRes1Temp = dataRowTemp.Item(0).ToString().Split(" ")
                            className = stringRes1Temp(stringRes1Temp.Length - 1)
                            ' Takes the first row matching the filter, which is the Page directive
                            ' because it was added before the title row with the same key. Only
                            ' that row's {0} is filled here; the title's {0} is left for the
                            ' Me.Text assignment.
                            pageRow = formTable.Select("Key = '@Page' and Type = '0'")(0)
                            pageRow("MarkUp") = pageRow("MarkUp").ToString().Replace("{0}", className)
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next

            Dim resDt5 As New DataTable '定義領域DataTable
            ' resDt5 receives the trimmed WithEvents declaration lines. The helper returns False
            ' only if copying them throws, and the method then stops without writing the page.
            If Not GetDefineArea(tempTable1, resDt5) Then
                Return False
            End If

            For Each dataRow6In As DataRow In resDt5.Rows
                ' A trimmed declaration such as "Friend WithEvents txtName As
                ' System.Windows.Forms.TextBox" splits into five tokens. Index 2 is the field name
                ' "txtName" and the last token is the type. The WithEvents pattern requires at
                ' least one word before WithEvents, so index 2 is the name when exactly one
                ' modifier precedes it.
                Dim stringRes1() As String = dataRow6In(0).ToString().Split(" ")
                Dim value As String = stringRes1(2)
                Dim type As String = stringRes1(stringRes1.Length - 1)
                ' Types are matched by their full namespace-qualified name only. Top-level
                ' controls get runat="server". Grid column types become field elements without
                ' runat, and the button column gets ButtonType="Button" instead.
                If type = "System.Windows.Forms.TextBox" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspTextBox)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.Label" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspLabel)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.Button" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspButton)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.Panel" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspPanel)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridView" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspDataGridView)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridViewButtonColumn" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspButtonField)
                    cls.AttributeElemAdd("ButtonType", "Button")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspCheckBoxField)
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridViewComboBoxColumn" Then
                    ' A combo box column becomes a TemplateField holding an ItemTemplate that
                    ' holds a DropDownList. Only the DropDownList is stored under the column's
                    ' field name, so later property lines for that column set attributes on the
                    ' drop-down list.
                    Dim clsField As New ControlClass(ControlClass.SaveControl.aspTemplateField)
                    Dim clsTemplate As New ControlClass(ControlClass.SaveControl.aspItemtemplate)
                    Dim clsDropdown As New ControlClass(ControlClass.SaveControl.aspDropDownList)
                    clsDropdown.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, clsDropdown)
                    clsField.SubCtrlElemAdd("", clsTemplate)
                    clsTemplate.SubCtrlElemAdd("", clsDropdown)

                ElseIf type = "System.Windows.Forms.DataGridViewImageColumn" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspImageField)
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridViewLinkColumn" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspHyperLinkField)
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.DataGridViewTextBoxColumn" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspBoundField)
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.CheckBox" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspCheckBox)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.ComboBox" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspDropDownList)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.LinkLabel" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspLinkLabel)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.ListBox" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspListBox)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                ElseIf type = "System.Windows.Forms.RadioButton" Then
                    Dim cls As New ControlClass(ControlClass.SaveControl.aspRadioButton)
                    cls.AttributeElemAdd("runat", "server")
                    FormHash.Add(value, cls)

                Else
                    ' opt2003OutOfExceptControl is not declared in this class. When it is set, an
                    ' unrecognized control type is rendered as a label. Otherwise nothing is
                    ' stored for the name, so its later property lines find no node and are
                    ' skipped.
                    If opt2003OutOfExceptControl Then
                        Dim cls As New ControlClass(ControlClass.SaveControl.aspLabel)
                        cls.AttributeElemAdd("runat", "server")
                        FormHash.Add(value, cls)
                    End If
                End If
            Next

            ' 定義にて生成されたコントロールの設定を実行
            '定義された行に設定をする
            Dim resDt6 As New DataTable 'カスタマイズ後のDataTable6
            ' resDt6 holds the trimmed lines inside InitializeComponent and drives the property
            ' loop below. resDt7 collects every Controls.Add line in the file.
            If Not GetCustomArea(tempTable1, resDt6) Then
                Return False
            End If
            Dim resDt7 As New DataTable '追加領域DataTable
            If Not GetAppendArea(tempTable1, resDt7) Then
                Return False
            End If
            Dim DtRowIndex As Integer '行index
            Dim dataRow2 As DataRow '取り出した行

            Dim nextRowFlg As Integer '分割された行であったら、他の行を参照する
            Dim stringRes1_2() As String
            Dim stringRes2() As String
            Dim controlPropertyType As String
            Dim controlName As String
            Dim controlPropertyValue As String
            Dim controlIndex As Integer
            ' Each InitializeComponent line is classified by nextRowFlg. 0 means a creation line
            ' ("Me.x = New ...") and sets nothing. 1 means a property assignment, applied to a
            ' control or to the form. 2 means a line with no "=", handled only when it is a
            ' Me.Controls.Add call.
            For DtRowIndex = 0 To resDt6.Rows.Count - 1
                dataRow2 = resDt6.Rows(DtRowIndex)
                nextRowFlg = 0

                ' The split is on every "=" and each part is trimmed. Only the part count and the
                ' left side are used from it; the assigned value is re-read from the raw row after
                ' the first "=", so a value that itself contains "=" is kept whole.
                stringRes1_2 = dataRow2.Item(0).ToString().Split("=")

                For controlIndex = 0 To stringRes1_2.Length - 1
                    stringRes1_2(controlIndex) = stringRes1_2(controlIndex).Trim

                Next

                controlPropertyType = ""
                controlPropertyValue = ""
                controlName = ""
                If stringRes1_2.Length = 1 Then
                    ' KeyExists looks for Type "1" rows, and this method only adds Type "0" and
                    ' "3" rows to formTable. controlName therefore stays empty here, and a
                    ' "Me.Controls.Add(...)" line is handled by the last branch of the loop.
                    nextRowFlg = 2
                    'ex) Me.Controls.Add(Me.txtName)
                    stringRes2 = stringRes1_2(0).Split(".")
                    controlPropertyType = stringRes1_2(0)
                    If stringRes2.Length > 1 AndAlso stringRes2(0) = "Me" AndAlso KeyExists(stringRes2(1), formTable) Then
                        controlName = stringRes2(1)
                    End If
                ElseIf stringRes1_2.Length >= 2 Then

                    stringRes2 = stringRes1_2(0).Split(".")

                    ' If the last dotted segment of the left side is a stored control name, the
                    ' line assigns the control itself, as in "Me.txtName = New
                    ' System.Windows.Forms.TextBox". Nothing is set for such a line.
                    If Not FormHash.Item(stringRes2(stringRes2.Length - 1)) Is Nothing Then
                        'ex) Me.txtName = New System.Windows.Forms.TextBox
                        nextRowFlg = 0
                        controlName = stringRes2(stringRes2.Length - 1)

                    Else
                        'ex) Me.txtName.Name = "txtName"
                        nextRowFlg = 1
                        controlPropertyType = stringRes1_2(0)

                        ' controlName is filled only for "Me.<control>.<property>" where the
                        ' control is in FormHash. A form-level line such as "Me.Text = ..." leaves
                        ' it empty and reaches the Me.* branches instead.
                        If stringRes2.Length > 1 AndAlso stringRes2(0) = "Me" AndAlso Not FormHash.Item(stringRes2(1)) Is Nothing Then
                            controlName = stringRes2(1)
                        End If
                        controlPropertyValue = dataRow2.Item(0).ToString().Substring(dataRow2.Item(0).ToString().IndexOf("=") + 1).TrimStart()

                        ' ループの次の行から行の最後が" _"で閉じられていなければそこまでを連結する。(連続して分割された行を結合する)
                        Dim tempIndex2 As Integer
                        ' While the value ends with " _", the final "_" is dropped (its preceding
                        ' space is kept) and the next row is appended. "New Font(Arial, _"
                        ' followed by "9!)" becomes "New Font(Arial, 9!)". The outer loop still
                        ' visits the appended rows on their own later.
                        For tempIndex2 = DtRowIndex + 1 To resDt6.Rows.Count - 1
                            If Not controlPropertyValue.EndsWith(" _") Then
                                Exit For
                            Else
                                controlPropertyValue = controlPropertyValue.Substring(0, controlPropertyValue.Length - 1) & resDt6.Rows(tempIndex2).Item(0)
                            End If
                        Next
                        ' All double quotes are removed, so "txtName" becomes txtName. Quote
                        ' characters inside a Text string are lost along with the delimiters.
                        controlPropertyValue = controlPropertyValue.Replace("""", "")
                    End If
                End If
                If nextRowFlg = 1 Then
                    If controlName <> "" Then
                        ' The match is on the property's suffix: "Me.txtName.Name" ends with
                        ' "txtName.Name". The value becomes the element's ID, except for grid
                        ' field types, which get no ID attribute.
                        If controlPropertyType.EndsWith(controlName + ".Name") Then
                            ' ID属性設定
                            ' 対象タグがNameプロパティを変換後に対象としてもっていない場合
                            Select Case DirectCast(FormHash.Item(controlName), ControlClass)._SaveControl
                                Case ControlClass.SaveControl.aspHyperLinkField, _
                                     ControlClass.SaveControl.aspImageField, _
                                     ControlClass.SaveControl.aspCommandField, _
                                     ControlClass.SaveControl.aspTemplateField, _
                                     ControlClass.SaveControl.aspCheckBoxField, _
                                     ControlClass.SaveControl.aspButtonField, _
                                     ControlClass.SaveControl.aspBoundField
                                Case Else
                                    DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("ID", controlPropertyValue)
                            End Select
                        ElseIf controlPropertyType.EndsWith(controlName + ".Text") Then
                            ' Text属性設定
                            ' テキストプロパティを持っていないコントロールにテキストプロパティを設定しないように制御
                            Select Case DirectCast(FormHash.Item(controlName), ControlClass)._SaveControl
                                ' Among the grid field types only ButtonField and HyperLinkField
                                ' take a Text attribute. LinkLabel text becomes the element's
                                ' inner text, a Panel's text becomes GroupingText, and every other
                                ' control gets a Text attribute.
                                Case ControlClass.SaveControl.aspHyperLinkField, _
                                     ControlClass.SaveControl.aspImageField, _
                                     ControlClass.SaveControl.aspCommandField, _
                                     ControlClass.SaveControl.aspTemplateField, _
                                     ControlClass.SaveControl.aspCheckBoxField, _
                                     ControlClass.SaveControl.aspButtonField, _
                                     ControlClass.SaveControl.aspBoundField
                                    If DirectCast(FormHash.Item(controlName), ControlClass)._SaveControl = ControlClass.SaveControl.aspButtonField OrElse _
                                         DirectCast(FormHash.Item(controlName), ControlClass)._SaveControl = ControlClass.SaveControl.aspHyperLinkField Then
                                        DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("Text", controlPropertyValue)
                                    End If
                                Case ControlClass.SaveControl.aspLinkLabel
                                    DirectCast(FormHash.Item(controlName), ControlClass).innerText = controlPropertyValue
                                Case ControlClass.SaveControl.aspPanel
                                    DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("GroupingText", controlPropertyValue)
                                Case Else
                                    DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("Text", controlPropertyValue)
                            End Select
                        ElseIf controlPropertyType.EndsWith(controlName + ".Size") Then
                            ' サイズ設定
                            ' ex)
                            '  - Width属性="NNNpx"、Height属性="NNNpx"の形式で設定
                            Dim controlPropertySizes() As String
                            Dim controlPropertySize As String
                            ' For "New System.Drawing.Size(120, 20)", the text between the
                            ' parentheses is "120, 20". Split on the comma it gives Width "120px"
                            ' and Height from the second part. The size is applied only to the
                            ' controls listed in the first Case; field, template and any other
                            ' kinds ignore it.
                            controlPropertySize = controlPropertyValue.Split("(")(1)
                            controlPropertySize = controlPropertySize.Split(")")(0)
                            controlPropertySizes = controlPropertySize.Split(",")

                            Select Case DirectCast(FormHash.Item(controlName), ControlClass)._SaveControl
                                Case ControlClass.SaveControl.aspTextBox, _
                                     ControlClass.SaveControl.aspHeaderStyle, _
                                     ControlClass.SaveControl.aspLabel, _
                                     ControlClass.SaveControl.aspButton, _
                                     ControlClass.SaveControl.aspPanel, _
                                     ControlClass.SaveControl.aspDataGridView, _
                                     ControlClass.SaveControl.aspCheckBox, _
                                     ControlClass.SaveControl.aspLinkLabel, _
                                     ControlClass.SaveControl.aspListBox, _
                                     ControlClass.SaveControl.aspRadioButton, _
                                     ControlClass.SaveControl.aspRowStyle, _
                                     ControlClass.SaveControl.aspDropDownList
                                    DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("Width", controlPropertySizes(0) & "px")
                                    DirectCast(FormHash.Item(controlName), ControlClass).AttributeElemAdd("Height", controlPropertySizes(1) & "px")
                                Case ControlClass.SaveControl.aspItemtemplate, _
                                     ControlClass.SaveControl.aspListItem, _
                                     ControlClass.SaveControl.aspColumns, _
                                     ControlClass.SaveControl.aspItemStyle, _
                                     ControlClass.SaveControl.aspHyperLinkField, _
                                     ControlClass.SaveControl.aspImageField, _
                                     ControlClass.SaveControl.aspBoundField, _
                                     ControlClass.SaveControl.aspCheckBoxField, _
                                     ControlClass.SaveControl.aspTemplateField, _
                                     ControlClass.SaveControl.aspButtonField, _
                                     ControlClass.SaveControl.aspCommandField
                                    ' 未処理
                                Case Else
                                    ' 未処理
                            End Select
                        ElseIf controlPropertyType.EndsWith(controlName + ".Location") Then
                            '座標設定
                            ' ex)
                            '   - aspx上で絶対配置として、位置指定をする
                            '    ⇒ style属性に"position:absolute"、"left:NNNpx"、"top:NNNpx"を設定する
                            Dim controlPropertyLocations() As String
                            Dim controlPropertyLocation As String

                            ' "New System.Drawing.Point(16, 24)" gives the styles Position
                            ' absolute, Left "16px" and Top "24px", so each control is placed
                            ' absolutely inside the div, which is itself absolutely positioned.
                            controlPropertyLocation = controlPropertyValue.Split("(")(1)
                            controlPropertyLocation = controlPropertyLocation.Split(")")(0)
                            controlPropertyLocations = controlPropertyLocation.Split(",")

                            DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Position", "absolute")
                            DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Left", controlPropertyLocations(0) & "px")
                            DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Top", controlPropertyLocations(1) & "px")
                        ElseIf controlPropertyType.EndsWith(controlName & ".Font") Then
                            ' フォント設定
                            ' ex)
                            '  Me.Text1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                            Dim controlPropertyFonts As ArrayList
                            Dim controlPropertyFontFamily As String = ""
                            Dim controlPropertyFondWeight As String = ""
                            Dim controlPropertyFontStyle As String = ""
                            Dim controlPropertyFontSize As String = ""
                            Dim controlPropertyFondDecoration As String = ""
                            ' The quote-free value "New System.Drawing.Font(Arial, 9.75!,
                            ' System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point,
                            ' CType(128, Byte))" yields the arguments family, size, style, unit
                            ' and the nested CType expression. The nested comma inside CType is
                            ' not treated as a separator.
                            controlPropertyFonts = GetArguments(controlPropertyValue)
                            ' The size is read only when a fourth argument (the unit) is present,
                            ' so "New System.Drawing.Font(Arial, 9!)" sets only the family. The
                            ' "!" suffix is removed and a CSS unit is chosen from the unit name:
                            ' 15.75! with Point gives "15.75pt", and Document divides by 300, so
                            ' 150! gives "0.5in". World and unrecognized units get no unit at all.
                            If controlPropertyFonts.Count > 3 Then
                                ' フォントユニット
                                If controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Display") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "px"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Document") Then
                                    controlPropertyFontSize = CType(controlPropertyFonts(1).ToString().Replace("!", ""), Decimal) / 300 & "in"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Inch") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "in"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "mm"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Pixel") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "px"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Point") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "pt"
                                ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.World") Then
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "")
                                Else
                                    controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "")
                                End If
                            End If
                            ' Style flags are found by substring, so
                            ' "System.Drawing.FontStyle.Bold Or
                            ' System.Drawing.FontStyle.Underline" gives Font-Weight Bold and
                            ' Text-Decoration Underline. Bold takes precedence over Regular.
                            ' Strikeout with Underline gives "Line-Through Underline".
                            If controlPropertyFonts.Count > 2 Then
                                ' フォントスタイル
                                If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Bold") Then
                                    controlPropertyFondWeight = "Bold"
                                ElseIf controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Regular") Then
                                    controlPropertyFondWeight = "Normal"
                                End If
                                If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Italic") Then
                                    controlPropertyFontStyle = "Italic"
                                End If
                                If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Strikeout") Then
                                    If controlPropertyFondDecoration.Length > 0 Then
                                        controlPropertyFondDecoration = controlPropertyFondDecoration & " "
                                    End If
                                    controlPropertyFondDecoration = controlPropertyFondDecoration & "Line-Through"
                                End If
                                If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Underline") Then
                                    If controlPropertyFondDecoration.Length > 0 Then
                                        controlPropertyFondDecoration = controlPropertyFondDecoration & " "
                                    End If
                                    controlPropertyFondDecoration = controlPropertyFondDecoration & "Underline"
                                End If
                            End If
                            If controlPropertyFonts.Count > 0 Then
                                ' フォント種類
                                controlPropertyFontFamily = controlPropertyFonts(0).ToString()
                            End If

                            ' Only values that were actually derived are written, so a font
                            ' without a style argument leaves any weight, style or decoration set
                            ' earlier untouched.
                            If controlPropertyFontFamily <> "" Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Font-Family", controlPropertyFontFamily)
                            End If

                            If controlPropertyFondWeight <> "" Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Font-Weight", controlPropertyFondWeight)
                            End If
                            If controlPropertyFontStyle <> "" Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Font-Style", controlPropertyFontStyle)
                            End If
                            If controlPropertyFontSize <> "" Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Font-Size", controlPropertyFontSize)
                            End If
                            If controlPropertyFondDecoration <> "" Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Text-Decoration", controlPropertyFondDecoration)
                            End If
                        ElseIf controlPropertyType.EndsWith(controlName & ".BackColor") Then
                            ' コントロール背景色設定
                            ' ex)
                            '  a.Background-Colot="#RRGGBB"の形式で設定
                            Dim controlPropertyBackColor As String = ""

                            ' GetColorRGB returns False when the expression is not recognized. No
                            ' Background-Color style is added then, and the control keeps whatever
                            ' it had.
                            If GetColorRGB(controlPropertyValue, controlPropertyBackColor) Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Background-Color", controlPropertyBackColor)
                            End If
                        ElseIf controlPropertyType.EndsWith(controlName & ".ForeColor") Then
                            ' コントロール文字色設定
                            ' ex)
                            '  a.Color="#RRGGBB"の形式で設定
                            Dim controlPropertyForeColor As String = ""

                            If GetColorRGB(controlPropertyValue, controlPropertyForeColor) Then
                                DirectCast(FormHash.Item(controlName), ControlClass).StyleElemAdd("Color", controlPropertyForeColor)
                            End If
                        Else
                            ' 何もしない
                        End If
                    ElseIf controlPropertyType.EndsWith("Me.Text") Then
                        ' Formタグ内の文字列中は当処理を含むStreamReaderのEOFに達しないため
                        ' Page指定行に設定するタイトル取得処理にて、Tagの属性指定値に設定する。
                        ' また<title>タグ文字列内にJavascript等でタイトル文字列変更可能であるため
                        ' Tag内の属性指定とtitle文字列での変換に同一文字列を設定する。
                        '  - Streamの先頭で、Formタグのタイトルを取得し、Page指定行の編集に利用
                        ' <%@ Page Language="VB" AutoEventWireup="false" CodeBehind="ClassXXXX.aspx.vb" Inherits="Project.ClassXXXX" %>
                        Dim lastformTableRow As DataRow
                        lastformTableRow = formTable.Select("Key = '＠Page' and Type = '0'")(1)

                        ' String.Format fills the {0} of the selected row with the form's text. A
                        ' row holding "    <title>{0}</title>" and the value Main Menu becomes "
                        ' <title>Main Menu</title>".
                        lastformTableRow("Markup") = String.Format(lastformTableRow("Markup"), controlPropertyValue)
                    ElseIf controlPropertyType.EndsWith("Me.Name") Then
                        ' The form's Name becomes the ID of the <form> element, not of the div.
                        htmlForm.AttributeElemAdd("ID", controlPropertyValue)
                    ElseIf controlPropertyType.EndsWith("Me.ClientSize") Then
                        Dim controlPropertyLocations() As String
                        Dim controlPropertyClientSize As String

                        ' "New System.Drawing.Size(640, 480)" sets the div's Width to "640px" and
                        ' its Height from the second number. The form's client area is thus
                        ' carried over as the size of the positioned div.
                        controlPropertyClientSize = controlPropertyValue.Split("(")(1)
                        controlPropertyClientSize = controlPropertyClientSize.Split(")")(0)
                        controlPropertyLocations = controlPropertyClientSize.Split(",")

                        DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Width", controlPropertyLocations(0) & "px")
                        DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Height", controlPropertyLocations(1) & "px")
                    ElseIf controlPropertyType.EndsWith("Me.BackColor") Then
                        ' コントロール背景色設定
                        ' ex)
                        '  a.Background-Colot="#RRGGBB"の形式で設定
                        Dim controlPropertyBackColor As String = ""

                        If GetColorRGB(controlPropertyValue, controlPropertyBackColor) Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Background-Color", controlPropertyBackColor)
                        End If
                    ElseIf controlPropertyType.EndsWith("Me.ForeColor") Then
                        ' コントロール文字色設定
                        ' ex)
                        '  a.Color="#RRGGBB"の形式で設定
                        Dim controlPropertyForeColor As String = ""

                        If GetColorRGB(controlPropertyValue, controlPropertyForeColor) Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Color", controlPropertyForeColor)
                        End If
                    ElseIf controlPropertyType.EndsWith("Me.Font") Then
                        ' フォント設定
                        ' ex)
                        '  Me.Text1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                        Dim controlPropertyFonts As ArrayList
                        Dim controlPropertyFontFamily As String = ""
                        Dim controlPropertyFondWeight As String = ""
                        Dim controlPropertyFontStyle As String = ""
                        Dim controlPropertyFontSize As String = ""
                        Dim controlPropertyFondDecoration As String = ""
                        ' Same argument parsing and unit and style mapping as the control font
                        ' branch above, but the resulting styles go on the "@Div" node, so the
                        ' form's font applies to the whole div.
                        controlPropertyFonts = GetArguments(controlPropertyValue)
                        If controlPropertyFonts.Count > 3 Then
                            ' フォントユニット
                            If controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Display") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "px"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Document") Then
                                controlPropertyFontSize = CType(controlPropertyFonts(1).ToString().Replace("!", ""), Decimal) / 300 & "in"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Inch") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "in"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Millimeter") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "mm"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Pixel") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "px"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.Point") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "") + "pt"
                            ElseIf controlPropertyFonts(3).ToString().Contains("System.Drawing.GraphicsUnit.World") Then
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "")
                            Else
                                controlPropertyFontSize = controlPropertyFonts(1).ToString().Replace("!", "")
                            End If
                        End If
                        If controlPropertyFonts.Count > 2 Then
                            ' フォントスタイル
                            If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Bold") Then
                                controlPropertyFondWeight = "Bold"
                            ElseIf controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Regular") Then
                                controlPropertyFondWeight = "Normal"
                            End If
                            If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Italic") Then
                                controlPropertyFontStyle = "Italic"
                            End If
                            If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Strikeout") Then
                                If controlPropertyFondDecoration.Length > 0 Then
                                    controlPropertyFondDecoration = controlPropertyFondDecoration & " "
                                End If
                                controlPropertyFondDecoration = controlPropertyFondDecoration & "Line-Through"
                            End If
                            If controlPropertyFonts(2).ToString().Contains("System.Drawing.FontStyle.Underline") Then
                                If controlPropertyFondDecoration.Length > 0 Then
                                    controlPropertyFondDecoration = controlPropertyFondDecoration & " "
                                End If
                                controlPropertyFondDecoration = controlPropertyFondDecoration & "Underline"
                            End If
                        End If
                        If controlPropertyFonts.Count > 0 Then
                            ' フォント種類
                            controlPropertyFontFamily = controlPropertyFonts(0).ToString()
                        End If

                        If controlPropertyFontFamily <> "" Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Font-Family", controlPropertyFontFamily)
                        End If

                        If controlPropertyFondWeight <> "" Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Font-Weight", controlPropertyFondWeight)
                        End If
                        If controlPropertyFontStyle <> "" Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Font-Style", controlPropertyFontStyle)
                        End If
                        If controlPropertyFontSize <> "" Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Font-Size", controlPropertyFontSize)
                        End If
                        If controlPropertyFondDecoration <> "" Then
                            DirectCast(FormHash.Item("@Div"), ControlClass).StyleElemAdd("Text-Decoration", controlPropertyFondDecoration)
                        End If
                    End If
                ElseIf nextRowFlg = 2 AndAlso controlName = "" AndAlso controlPropertyType.Contains("Me.Controls.Add") Then
                    '追加した行の処理は、セットしたコントロールクラスを取得
                    Dim controlStr As String ' コントロール文字列格納用
                    controlStr = ""

                    ' "Me.Controls.Add(Me.txtName)" gives "Me.txtName" between the parentheses and
                    ' then "txtName" after the dot. A name with no stored node is skipped
                    ' silently.
                    If controlPropertyType.Split("(").Length > 1 Then
                        controlStr = controlPropertyType.Split("(")(1).Split(")")(0)
                        If controlStr.Split(".").Length > 1 Then
                            controlStr = controlStr.Split(".")(1)
                        End If
                    End If
                    '追加されたコントロールは、@Divに追加

                    If Not FormHash.Item(controlStr) Is Nothing Then
                        DirectCast(FormHash.Item("@Div"), ControlClass).SubCtrlElemAdd(controlStr, DirectCast(FormHash.Item(controlStr), ControlClass))
                    End If
                End If
            Next

            Dim pageMarkupRow As DataRow
            ' Any {0} or {1} still left in the "@Page" rows is replaced with two double-quote
            ' characters. A directive with no class name found gets Inherits="WebApp.""", and an
            ' unset title gets <title>""</title>.
            For Each pageMarkupRow In formTable.Select("Key = '@Page' and Type = '0'")
                pageMarkupRow("Markup") = pageMarkupRow("Markup").ToString().Replace("{0}", """""")
                pageMarkupRow("Markup") = pageMarkupRow("Markup").ToString().Replace("{1}", """""")
            Next


            'Form終了行参照
            formTableNewRow = formTable.NewRow
            ' Type "3" rows are added after the property loop and are written after the form
            ' markup, closing the body and html elements opened by the Type "0" rows.
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "3"
            formTableNewRow("MarkUp") = "</body>"

            'Form終了行参照
            formTableNewRow = formTable.NewRow
            formTable.Rows.Add(formTableNewRow)
            formTableNewRow("Type") = "3"
            formTableNewRow("MarkUp") = "</html>"

            Dim writeRow As DataRow
            ' The output is written in three parts: the header rows, then the whole form tree
            ' rendered by CreateMarkUp, then the closing rows. Any row added with a Type other
            ' than "0" or "3" is never written.
            For Each writeRow In formTable.Select("Type = '0'")
                '開始行を書き込み
                sw.WriteLine(writeRow("Markup").ToString)
            Next

            sw.Write(htmlForm.CreateMarkUp)

            Dim endRow As DataRow
            For Each endRow In formTable.Select("Type = '3'")
                '終了行を書き込み
                sw.WriteLine(endRow("Markup").ToString)
            Next

            '展開元ファイルクローズ
            sw.Close()
            sr.Close()

            '展開対象から.aspx.vbファイルのフルパス抽出
            Dim tempExeAssem As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            ' The code-behind template "XXXXX.aspx.vb" must sit in the same directory as the
            ' executing assembly. A missing template throws when it is opened, and the Catch block
            ' reports it.
            Dim templateFilePath As String = IO.Path.GetDirectoryName(tempExeAssem.Location) & "\XXXXX.aspx.vb"

            '出力ファイルパス作成
            outputFilePathCode = IO.Path.GetDirectoryName(outputFilePath) & "\" & outputFileName & ".aspx.vb"

            'コード用ファイル作成
            sr = New IO.StreamReader(templateFilePath)
            ' The code-behind is written next to the .aspx under the base name taken earlier by
            ' dropping the last three characters of the output file name. For "Form1.vb" this
            ' gives "Form1.aspx.vb", always in Shift_JIS.
            sw = New IO.StreamWriter(outputFilePathCode, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Do Until sr.EndOfStream()
                '文字列取得、文字列XXXXXがあれば置換
                readTemp = sr.ReadLine
                ' Only the line declaring "Partial Public Class XXXXX" gets the class name. Every
                ' other template line, including any other XXXXX text, is copied unchanged.
                If readTemp.Contains("Partial Public Class XXXXX") Then
                    readTemp = readTemp.Replace("XXXXX", className)
                End If
                sw.WriteLine(readTemp)


            Loop

            'クローズ処理
            sr.Close()
            sw.Close()

            Return True

        Catch ex As Exception
            ' Any failure in the conversion is shown to the user in a message box, both streams
            ' are closed, and False is returned. A partly written output file may remain on disk.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If sw IsNot Nothing Then sw.Close()
            If sr IsNot Nothing Then sr.Close()
            Return False
        End Try


    End Function

#Region "変換処理に必要な関数"


    ''' <summary>
    ''' 定義領域取得
    ''' ・宣言行を取得する。
    ''' </summary>
    ''' <param name="inputDt">暫定コードテーブル</param>
    ''' <param name="outputDt">定義領域のテーブル</param>
    ''' <returns>取得結果</returns>
    ''' <remarks></remarks>
    Private Function GetDefineArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        ' Returns a copy of the input table's schema filled with the declaration lines, each
        ' trimmed. The regular expression on the trimmed line requires " WithEvents " with a space
        ' on each side, so a line beginning with WithEvents is not collected. OutputDt becomes
        ' Nothing and the result False only when an exception is thrown.
        Dim resDt As DataTable
        Dim currentDr As DataRow
        Dim tempBln As Boolean

        Try

            resDt = InputDt.Clone
            '行を走査してWithEventsを含む行をOutputDtに転記
            tempBln = False
            For Each currentDr In InputDt.Rows
                If System.Text.RegularExpressions.Regex.IsMatch(currentDr(0).ToString.Trim, "^.* WithEvents .*$") Then
                    tempBln = True
                Else
                    tempBln = False
                End If

                If tempBln Then
                    resDt.ImportRow(currentDr)
                    resDt.Rows(resDt.Rows.Count - 1)(0) = resDt.Rows(resDt.Rows.Count - 1)(0).ToString.Trim()
                End If

            Next

            OutputDt = resDt
            Return True

        Catch ex As Exception
            OutputDt = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' InitializeComponent処理領域の取得（InitializeComponent()～End Sub）
    ''' </summary>
    ''' <param name="InputDt">暫定コードのファイルの情報DataTable</param>
    ''' <param name="OutputDt">InitializeComponent処理領域の情報DataTable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCustomArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        ' Collects the lines between a line containing "Private Sub InitializeComponent()" and the
        ' next line that is exactly "End Sub" after trimming. Both boundary lines are excluded. If
        ' the End Sub is never found, collection runs to the end of the file. Rows are trimmed so
        ' the property parsing can match on prefixes such as "Me.".
        Dim resDt As DataTable 'InitializeComponent処理領域情報格納のためのDataTable
        Dim currentDr As DataRow   '行

        Dim read As Boolean '読み込み実行

        Try

            resDt = InputDt.Clone
            '読み込みフラグ
            read = False

            For Each currentDr In InputDt.Rows

                If currentDr(0).ToString.Contains("Private Sub InitializeComponent()") Then
                    read = True
                ElseIf read AndAlso currentDr(0).ToString.Trim() = "End Sub" Then

                    read = False
                ElseIf read Then
                    resDt.ImportRow(currentDr)
                    resDt.Rows(resDt.Rows.Count - 1)(0) = resDt.Rows(resDt.Rows.Count - 1)(0).ToString.Trim()
                End If
            Next

            OutputDt = resDt

            Return True

        Catch ex As Exception

            OutputDt = Nothing
            Return False

        End Try

    End Function

    ''' <summary>
    ''' 追加領域（コントロールの生成部分）の取得
    ''' </summary>
    ''' <param name="InputDt">暫定コードファイルの情報DataTable</param>
    ''' <param name="OutputDt">追加領域の情報DataTable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAppendArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        ' ローカル変数割り当て
        Dim resDt As DataTable 'InitializeComponent処理領域情報格納のためのDataTable
        ' Copies every line anywhere in the file that contains ".Controls.Add", both form-level
        ' and nested, trimmed. The read flag is set fresh for each row, so it never carries over
        ' from one line to the next.
        Dim currentDr As DataRow   '行
        Dim read As Boolean '読み込み実行

        Try

            resDt = InputDt.Clone     '情報格納のためのDataTableを宣言
            read = False

            For Each currentDr In InputDt.Rows

                If currentDr.Item(0).ToString.Contains(".Controls.Add") Then
                    read = True
                Else
                    read = False
                End If

                If read Then
                    resDt.ImportRow(currentDr)
                    resDt.Rows(resDt.Rows.Count - 1)(0) = resDt.Rows(resDt.Rows.Count - 1)(0).ToString.Trim()
                End If

            Next

            OutputDt = resDt

            Return True

        Catch ex As Exception

            OutputDt = Nothing
            Return False

        End Try

    End Function
    ''' <summary>
    ''' SystemColorsの色設定を16進数のRGBカラーコードに変換
    ''' </summary>
    ''' <param name="strValue">対象となる色</param>
    ''' <param name="strColor">変換後の色</param>
    ''' <returns>処理可否</returns>
    ''' <remarks></remarks>
    Private Function GetColorRGB(ByVal strValue As String, ByRef strColor As String) As Boolean
        ' Turns a color expression into "#" followed by hex digits and returns True. Callers pass
        ' an empty strColor, so an expression that no branch recognizes leaves it empty and the
        ' function returns False. Any exception, such as a cast argument that is not a number,
        ' also gives "" and False.
        Dim colorArray As New ArrayList
        Dim colorArray2 As New ArrayList
        Dim count As Integer
        Dim strLayer As Boolean

        Try
            ' A six-digit literal has its byte pairs reversed: "#112233" becomes "#332211". An
            ' eight-digit literal drops its first pair and reverses the other three, so
            ' "#AABBCCDD" becomes "#DDCCBB".
            If System.Text.RegularExpressions.Regex.IsMatch(strValue, "^#[0-9a-fA-F]{6}$") Then
                strColor = "#"
                strColor = strColor & strValue.Substring(5, 2)
                strColor = strColor & strValue.Substring(3, 2)
                strColor = strColor & strValue.Substring(1, 2)
            ElseIf System.Text.RegularExpressions.Regex.IsMatch(strValue, "^#[0-9a-fA-F]{8}$") Then
                strColor = "#"
                strColor = strColor & strValue.Substring(7, 2)
                strColor = strColor & strValue.Substring(5, 2)
                strColor = strColor & strValue.Substring(3, 2)
            ElseIf strValue.Contains("System.Drawing.Color.FromArgb") Then
                ' Each FromArgb argument is turned into two hex digits in argument order.
                ' "FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer),
                ' CType(CType(0, Byte), Integer))" gives "#FF8000", and a four-argument call gives
                ' eight digits.
                colorArray = GetArguments(strValue)
                strColor = "#"
                ' 取得した引数内容
                For count = 0 To colorArray.Count - 1

                    ' Casts are peeled down to the number inside: CType(CType(255, Byte), Integer)
                    ' and CType(255, Byte) give 255, and a plain 255 is taken as it is.
                    Dim colorElement As String = colorArray.Item(count)
                    Do While colorElement.Contains("(")
                        colorArray2 = GetArguments(colorElement)
                        colorElement = colorArray2.Item(0)
                    Loop
                    strColor = strColor & GetColorElementBy2Char(colorElement)

                Next
            ElseIf strValue.Contains("System.Drawing.SystemColors") Then

                ' Each case is tested with EndsWith on the full name, so "Control" does not match
                ' "ControlDark" and the case order has no effect on the result. The RGB values
                ' come from SystemColors on the machine running the conversion, so the output
                ' follows that machine's display settings.
                If strValue.EndsWith("System.Drawing.SystemColors.ActiveBorder") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveBorder.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveBorder.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveBorder.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ActiveCaption") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaption.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaption.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaption.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ActiveCaptionText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaptionText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaptionText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ActiveCaptionText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.AppWorkspace") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.AppWorkspace.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.AppWorkspace.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.AppWorkspace.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonFace") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonFace.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonFace.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonFace.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonHighlight") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonHighlight.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonHighlight.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonHighlight.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ButtonShadow") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonShadow.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonShadow.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ButtonShadow.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Control") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Control.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Control.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Control.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlDark") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDark.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDark.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDark.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlDarkDark") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDarkDark.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDarkDark.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlDarkDark.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlLight") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLight.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLight.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLight.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlLightLight") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLightLight.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLightLight.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlLightLight.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ControlText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ControlText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Desktop") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Desktop.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Desktop.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Desktop.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GradientActiveCaption") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientActiveCaption.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientActiveCaption.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientActiveCaption.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GradientInactiveCaption") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientInactiveCaption.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientInactiveCaption.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GradientInactiveCaption.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.GrayText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GrayText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GrayText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.GrayText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Highlight") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Highlight.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Highlight.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Highlight.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.HighlightText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HighlightText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HighlightText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HighlightText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.HotTrack") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HotTrack.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HotTrack.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.HotTrack.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveBorder") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveBorder.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveBorder.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveBorder.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveCaption") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaption.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaption.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaption.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InactiveCaptionText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaptionText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaptionText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InactiveCaptionText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Info") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Info.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Info.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Info.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.InfoText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InfoText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InfoText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.InfoText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Menu") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Menu.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Menu.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Menu.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuBar") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuBar.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuBar.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuBar.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuHighlight") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuHighlight.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuHighlight.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuHighlight.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.MenuText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.MenuText.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.ScrollBar") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ScrollBar.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ScrollBar.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.ScrollBar.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.Window") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Window.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Window.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.Window.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.WindowFrame") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowFrame.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowFrame.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowFrame.B)
                ElseIf strValue.EndsWith("System.Drawing.SystemColors.WindowText") Then
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowText.R)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowText.G)
                    strColor = strColor & GetColorElementBy2Char(SystemColors.WindowText.B)
                Else
                    ' Nothing
                End If
            ElseIf strValue.Contains("System.Drawing.Color") Then
                Dim tempColor() As String
                Dim tempColorStr As String
                Dim temp As System.Drawing.Color
                ' The last dotted segment is taken as a color name, for example "Red" from
                ' "System.Drawing.Color.Red". It is accepted only if it matches a KnownColor name
                ' exactly; Color.FromName then gives "#FF0000". Any other name yields "" and the
                ' function returns False. FromArgb expressions were caught by the earlier branch,
                ' although they also contain this text.
                tempColor = strValue.Split(".")
                tempColorStr = tempColor(tempColor.Length - 1)

                strLayer = False
                tempColor = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
                For Each tempStr As String In tempColor
                    If tempColorStr = tempStr Then
                        strLayer = True
                    End If
                Next

                If strLayer Then
                    temp = System.Drawing.Color.FromName(tempColorStr)
                    strColor = "#"
                    strColor = strColor & GetColorElementBy2Char(temp.R)
                    strColor = strColor & GetColorElementBy2Char(temp.G)
                    strColor = strColor & GetColorElementBy2Char(temp.B)
                Else
                    strColor = ""
                End If
            End If

            If strColor = "" Then
                Return False
            End If

            Return True

        Catch ex As Exception
            strColor = ""
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 文字列中に設定されている引数を配列へ変換
    ''' </summary>
    ''' <param name="value">対象文字列</param>
    ''' <returns>変換後の引数（配列）</returns>
    ''' <remarks></remarks>
    Private Function GetArguments(ByVal value As String) As ArrayList
        ' Splits the text inside the outermost parentheses into top-level arguments. The stack
        ' counts open parentheses, so a comma inside a nested call stays part of its argument.
        ' "Font(Arial, CType(128, Byte))" yields "Arial" and "CType(128, Byte)". An empty argument
        ' list such as "Foo()" returns an empty list.
        Dim lists As New Stack
        Dim currentStr As String = ""
        Dim arguments As ArrayList
        Dim strArray() As Char
        Dim count As Integer
        arguments = New ArrayList
        ' Takes everything after the first "(" up to, but not including, the last character. This
        ' assumes the value ends with the matching ")": for "Size(120, 20)" the characters read
        ' are "120, 20".
        strArray = value.Substring((value.IndexOf("(") + 1), (value.Length - value.IndexOf("(") - 2)).ToCharArray
        For count = 0 To strArray.Length - 1
            ' A top-level comma is not added to the current argument but closes it. Commas nested
            ' inside parentheses are kept.
            If lists.Count > 0 OrElse strArray(count) <> "," Then
                currentStr = currentStr & strArray(count)
            End If
            If strArray(count) = "(" Then
                lists.Push(1)
            ElseIf strArray(count) = ")" Then
                lists.Pop()
            ElseIf strArray(count) = "," AndAlso lists.Count = 0 Then
                arguments.Add(currentStr.Trim)
                currentStr = ""
            End If
            ' The text after the last top-level comma is the final argument, so "Font(Arial, 9!)"
            ' yields "Arial" and "9!".
            If count = strArray.Length - 1 Then
                arguments.Add(currentStr.Trim)
                currentStr = ""
            End If
        Next

        Return arguments

    End Function

    ''' <summary>
    ''' カラーコードの一要素を16進数2文字に変換し返す
    ''' </summary>
    ''' <param name="colorElement">カラーコード</param>
    ''' <returns>16進数2文字に変換されたカラーコード要素</returns>
    ''' <remarks></remarks>
    Private Function GetColorElementBy2Char(ByVal colorElement As Integer) As String
        ' Hex gives uppercase digits without padding, so 10 becomes "A" and is padded to "0A",
        ' while 255 gives "FF". A value above 255 produces more than two characters.
        Dim resultStr As String
        resultStr = ""
        resultStr = Hex(colorElement)
        Return resultStr.PadLeft(2, "0")
    End Function

    ''' <summary>
    ''' Key存在チェック
    ''' </summary>
    ''' <param name="key">存在するか調査するKey</param>
    ''' <param name="dt">調査するデータテーブル</param>
    ''' <returns>処理可否</returns>
    ''' <remarks></remarks>
    Private Function KeyExists(ByVal key As String, ByRef dt As DataTable) As Boolean
        ' The key is placed inside the filter text, and only rows with Type "1" count. True means
        ' at least one such row carries the key.
        Dim dataRowArray As DataRow()
        dataRowArray = dt.Select("Key ='" & key & "' and Type = '1'")
        If dataRowArray.Length > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Numbers control rows in tree order, recursing depth first. The first row with the key gets
    ''' the next SortKey. Each child found in a "Key.Controls.Add(Me.child)" line that also has a
    ''' Type "1" row is then numbered recursively, and a second row for the key, if any, gets the
    ''' number after all its children. For panSearch holding labTitle, each with two rows: panSearch
    ''' 1, labTitle 2 and 3, panSearch 4. SortKey is ByRef, so the count carries across the calls.
    ''' </summary>
    Private Function InitSortKey(ByVal Key As String, ByRef SortKey As Integer, ByRef appDt As DataTable, ByRef initDt As DataTable) As Boolean

        Dim rowArray1() As DataRow


        rowArray1 = initDt.Select("Key = '" & Key & "'")

        SortKey = SortKey + 1
        rowArray1(0)("SortKey") = SortKey

        'ex) Me.panSearch.Controls.Add(Me.labTitle)
        '子供コントロールの初期設定後にSortKeyを設定
        For Each row2 As DataRow In appDt.Rows
            ' "Me.panSearch.Controls.Add(Me.labTitle)" matches the key "panSearch", and the child
            ' name "labTitle" is taken after the dot inside the parentheses. The same parsing is
            ' used by the Controls.Add branch in ConvertToAsp.
            If row2.Item(0).Contains(Key & ".Controls.Add") Then
                Dim controlStr As String
                ' 取得した引数内容
                controlStr = ""
                If row2(0).ToString().Split("(").Length > 1 Then
                    controlStr = row2(0).ToString().Split("(")(1).Split(")")(0)
                    If controlStr.Split(".").Length > 1 Then
                        controlStr = controlStr.Split(".")(1)
                    End If
                End If

                '子コントロールがKey存在するか調査
                If KeyExists(controlStr, initDt) Then
                    If Not InitSortKey(controlStr, SortKey, appDt, initDt) Then
                        Return False
                    End If
                End If
            End If
        Next

        ' A key with only one row gets a single number, so such a control consumes one SortKey
        ' value instead of two.
        If rowArray1.Length > 1 Then
            SortKey = SortKey + 1
            rowArray1(1)("SortKey") = SortKey
        End If

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Returns False only when reading element (0, 0) or (0, 1) throws. That happens for an array
    ''' that is too small, a Nothing path, or a second element that cannot be cast to Encoding under
    ''' Option Strict Off. A Nothing encoding passes the check.
    ''' </summary>
    Public Overrides Function ConvertExecCheck(ByVal checkFilePaths As Object(,)) As Boolean
        ' 実行前に実行可能な状態か調査する。
        Try
            Dim inputPath As String = checkFilePaths(0, 0).ToString()
            Dim encode As System.Text.Encoding = checkFilePaths(0, 1)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True immediately without reading or changing any of its arguments, including the
    ''' ByRef isFormClass flag.
    ''' </summary>
    Public Overrides Function ConvertToWorkTable( _
                                ByRef inputFilePath As String, _
                                ByRef outputFilePath As String, _
                                ByVal codeFileName As String, _
                                ByVal projectName As String, _
                                ByVal inputFileEncode As System.Text.Encoding, ByRef isFormClass As Boolean) As Boolean

        Return True
    End Function

End Class
