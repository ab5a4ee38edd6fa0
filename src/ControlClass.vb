''' <summary>
''' Builds a tree of ASP.NET and HTML markup nodes and turns it into markup text. Each node keeps
''' its tag kind, attribute pairs, inline style pairs, inner text and keyed child nodes, all in
''' insertion order. SubCtrlElemAdd links a child to its parent, and the default property finds a
''' child by key. CreateMarkUp writes the opening tag with its attributes and a single style
''' attribute. It then writes the inner text and each child's markup, found by recursion, then the
''' closing tag. A node with neither text nor children becomes a self-closing tag.
''' </summary>
Friend Class ControlClass
    ''' <summary>
    ''' Picks which tag name CreateMarkUp writes and which open/close rules it uses; it is set once
    ''' by the constructor.
    ''' </summary>
    Friend _SaveControl As SaveControl
    ''' <summary>
    ''' Holds KeyAndValue entries with String values, in the order AttributeElemAdd received them;
    ''' CreateMarkUp writes each one as key="value", and a key added twice is written twice.
    ''' </summary>
    Private AttributeElems As New ArrayList
    ''' <summary>
    ''' Holds KeyAndValue entries that CreateMarkUp joins into one style attribute as key:value;
    ''' pairs in insertion order.
    ''' </summary>
    Private StyleElems As New ArrayList

    ''' <summary>
    ''' Holds KeyAndValue entries whose value is a child ControlClass; both the key lookup and the
    ''' child markup walk this list in insertion order.
    ''' </summary>
    Private SubCtrlElems As New ArrayList

    ''' <summary>
    ''' A generic pair used by all three lists; value is Object so the same structure carries
    ''' strings for attributes and styles and ControlClass nodes for children.
    ''' </summary>
    Friend Structure KeyAndValue
        Friend key As String
        Friend value As Object
    End Structure

    ''' <summary>
    ''' Members are numbered from 0 in the order listed. Most map to the tag of the same name, but
    ''' aspDataGridView writes asp:GridView and aspLinkLabel writes asp:HyperLink.
    ''' </summary>
    Friend Enum SaveControl As Integer
        htmlForm
        htmlDiv
        aspTextBox
        aspLabel
        aspButton
        aspPanel
        aspItemtemplate
        aspDataGridView
        aspCheckBox
        aspLinkLabel
        aspListBox
        aspRadioButton
        aspListItem
        aspHeaderStyle
        aspRowStyle
        aspColumns
        aspItemStyle
        aspHyperLinkField
        aspImageField
        aspBoundField
        aspCheckBoxField
        aspTemplateField
        aspButtonField
        aspCommandField
        aspDropDownList
    End Enum
    ''' <summary>
    ''' The node kind is fixed here and no other member of the class changes _SaveControl, so the
    ''' tag chosen at creation is the tag CreateMarkUp writes.
    ''' </summary>
    Friend Sub New(ByVal ctrlType As SaveControl)
        _SaveControl = ctrlType
    End Sub

    ''' <summary>
    ''' Starts empty rather than Nothing, because CreateMarkUp reads its Length to choose between a
    ''' self-closing tag and an open/close pair; assigning Nothing through the property would make
    ''' that read throw.
    ''' </summary>
    Private _innerText As String = ""

    ''' <summary>
    ''' Text written verbatim between the opening tag and the first child's markup; any non-empty
    ''' value forces an explicit closing tag.
    ''' </summary>
    Friend Property innerText() As String
        Get
            Return _innerText
        End Get
        Set(ByVal Value As String)
            _innerText = Value
        End Set
    End Property

    ''' <summary>
    ''' Back reference to the node this one was added under; stays Nothing for a root node.
    ''' </summary>
    Private _ParrentKey As ControlClass
    ''' <summary>
    ''' Set by SubCtrlElemAdd on the child when it is attached; CreateMarkUp does not read it, so it
    ''' only serves callers walking up the tree.
    ''' </summary>
    Friend Property ParrentKey() As ControlClass
        Get
            Return _ParrentKey
        End Get
        Set(ByVal Value As ControlClass)
            _ParrentKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so node("key") returns the direct child stored under that key, or Nothing
    ''' if no child matches; only this node's own children are searched, not grandchildren.
    ''' </summary>
    Default Friend ReadOnly Property SerchControl(ByVal strKey As String) As ControlClass
        Get
            ' Each list item is unboxed into this structure so its key can be compared.
            Dim strx As KeyAndValue
            For Each x As Object In SubCtrlElems
                strx = x
                ' The key comparison is case-sensitive under the default Option Compare Binary; if
                ' two children share a key, the first one added is returned because the loop exits
                ' on the first match.
                If strx.key = strKey Then
                    ' The Object value is converted to ControlClass on return; SubCtrlElemAdd
                    ' stores only ControlClass instances in this list.
                    Return CType(x, KeyAndValue).value
                End If
            Next
            ' Reached when the list is empty or no key matches.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Appends a pair without checking for an existing key, so adding "ID" twice writes two ID
    ''' attributes in the order they were added.
    ''' </summary>
    Friend Function AttributeElemAdd(ByVal AttributeKey As String, ByVal AttributeValue As String) As Boolean
        Dim KeyAndValue As New KeyAndValue
        KeyAndValue.key = AttributeKey
        KeyAndValue.value = AttributeValue
        AttributeElems.Add(KeyAndValue)
    End Function

    ''' <summary>
    ''' Appends one style declaration; for example StyleElemAdd("color","red") then
    ''' StyleElemAdd("width","10px") later yields style="color:red;width:10px;".
    ''' </summary>
    Friend Function StyleElemAdd(ByVal StyleKey As String, ByVal StyleValue As String) As Boolean
        Dim KeyAndValue As New KeyAndValue
        KeyAndValue.key = StyleKey
        KeyAndValue.value = StyleValue
        StyleElems.Add(KeyAndValue)
    End Function

    ''' <summary>
    ''' Attaches a child node under a key and records this node as its parent; a Nothing child is
    ''' refused with False before anything is stored.
    ''' </summary>
    Friend Function SubCtrlElemAdd(ByVal SubCtrlKey As String, ByVal SubCtrlValue As ControlClass) As Boolean
        If SubCtrlValue Is Nothing Then Return False
        Dim KeyAndValue As New KeyAndValue
        KeyAndValue.key = SubCtrlKey
        KeyAndValue.value = SubCtrlValue
        ' The parent link is set before the child is listed, so a child added to a second parent
        ' now points at the later parent while both lists still hold it.
        SubCtrlValue.ParrentKey = Me
        SubCtrlElems.Add(KeyAndValue)
        Return True
    End Function

    ''' <summary>
    ''' Builds the markup for this node and, recursively, for every child under it. Every path ends
    ''' with a line break after either "/&gt;" or the closing tag, so each child's output starts on
    ''' a fresh line within its parent's output. Example: a form holding one empty div gives
    ''' "&lt;form&gt;", "&lt;div/&gt;" and "&lt;/form&gt;", each on its own line.
    ''' </summary>
    Public Function CreateMarkUp() As String
        Dim tempKV, temKV2 As KeyAndValue
        Dim i As Integer
        Dim sb As New Text.StringBuilder
        ' First pass writes only the opening tag name; the closing character is chosen in the
        ' second Select below, once attributes and styles have been added.
        Select Case _SaveControl
            'html
            Case SaveControl.htmlForm
                sb.Append("<form")
            Case SaveControl.htmlDiv
                sb.Append("<div")
                'asp
            Case SaveControl.aspButton
                sb.Append("<asp:Button")
            Case SaveControl.aspLabel
                sb.Append("<asp:Label")
            Case SaveControl.aspPanel
                sb.Append("<asp:Panel")
            Case SaveControl.aspTextBox
                sb.Append("<asp:TextBox")
            Case SaveControl.aspItemtemplate
                sb.Append("<Itemtemplate")
            Case SaveControl.aspDataGridView
                sb.Append("<asp:GridView")
            Case SaveControl.aspCheckBox
                sb.Append("<asp:CheckBox")
            Case SaveControl.aspLinkLabel
                sb.Append("<asp:HyperLink")
            Case SaveControl.aspListBox
                sb.Append("<asp:ListBox")
            Case SaveControl.aspRadioButton
                sb.Append("<asp:RadioButton")
            Case SaveControl.aspListItem
                sb.Append("<asp:ListItem")
            Case SaveControl.aspHeaderStyle
                sb.Append("<HeaderStyle")
            Case SaveControl.aspRowStyle
                sb.Append("<RowStyle")
            Case SaveControl.aspColumns
                sb.Append("<Columns")
            Case SaveControl.aspItemStyle
                sb.Append("<ItemStyle")
            Case SaveControl.aspHyperLinkField
                sb.Append("<asp:HyperLinkField")
            Case SaveControl.aspImageField
                sb.Append("<asp:ImageField")
            Case SaveControl.aspBoundField
                sb.Append("<asp:BoundField")
            Case SaveControl.aspCheckBoxField
                sb.Append("<asp:CheckBoxField")
            Case SaveControl.aspTemplateField
                sb.Append("<asp:TemplateField")
            Case SaveControl.aspButtonField
                sb.Append("<asp:ButtonField")
            Case SaveControl.aspCommandField
                sb.Append("<asp:CommandField")
            Case SaveControl.aspDropDownList
                sb.Append("<asp:DropDownList")
        End Select
        ' Each attribute is written with a leading space and double-quoted; the value is joined as
        ' given, with no change to its text.
        For i = 0 To AttributeElems.Count - 1
            tempKV = AttributeElems.Item(i)
            sb.Append(" " & tempKV.key & "=""" & tempKV.value & """")
        Next

        ' The style attribute is opened only when there is at least one style pair, so a node with
        ' no styles gets no empty style="".
        If StyleElems.Count > 0 Then
            sb.Append(" style=""")
        End If


        ' Each declaration ends with a semicolon, including the last one, just before the closing
        ' quote is added.
        For i = 0 To StyleElems.Count - 1
            temKV2 = StyleElems.Item(i)
            sb.Append(temKV2.key & ":" & temKV2.value & ";")
        Next

        If StyleElems.Count > 0 Then
            sb.Append("""")
        End If

        ' Second pass closes the opening tag. For most kinds, having inner text or at least one
        ' child gives ">", and having neither gives "/>" plus a line break.
        Select Case _SaveControl

            Case SaveControl.htmlForm
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.htmlDiv
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            ' Button, CheckBox, HyperLink, RadioButton, ListItem, HeaderStyle and RowStyle add no
            ' line break after ">", so their inner text follows the opening tag directly on the
            ' same line.
            Case SaveControl.aspButton
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspItemtemplate
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            ' Label always gets an open/close pair, even when empty; for example ID="lbl1" with
            ' text "Hi" yields <asp:Label ID="lbl1">Hi</asp:Label> followed by a line break.
            Case SaveControl.aspLabel
                sb.Append(">")
            Case SaveControl.aspPanel
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            ' TextBox, like Label, always gets ">" here and always gets "</asp:TextBox>" in the
            ' closing pass, so an empty TextBox is <asp:TextBox ...></asp:TextBox>.
            Case SaveControl.aspTextBox
                sb.Append(">")
            Case SaveControl.aspDataGridView
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCheckBox
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspLinkLabel
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspListBox
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspRadioButton
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspListItem
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspHeaderStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspRowStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspColumns
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspItemStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspHyperLinkField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspImageField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspBoundField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCheckBoxField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspTemplateField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspButtonField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCommandField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspDropDownList
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append(">")
                    sb.Append(vbNewLine)
                Else
                    sb.Append("/>")
                    sb.Append(vbNewLine)
                End If
        End Select

        ' Inner text goes before all children and gets no line break of its own.
        sb.Append(Me.innerText)
        ' Each child is rendered by calling its own CreateMarkUp through the Object value, so the
        ' recursion depth equals the depth of the tree.
        For i = 0 To SubCtrlElems.Count - 1
            sb.Append(CType(SubCtrlElems.Item(i), KeyAndValue).value.CreateMarkUp)
        Next

        ' Third pass writes the closing tag. Each condition matches the one used in the second
        ' pass, so a tag opened with ">" is always closed, and a tag already self-closed with "/>"
        ' gets nothing more.
        Select Case _SaveControl

            Case SaveControl.htmlForm
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</form>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.htmlDiv
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</div>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspButton
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:Button>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspItemtemplate
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</Itemtemplate>")
                    sb.Append(vbNewLine)
                End If
            ' Label always closes here, matching the unconditional ">" written in the second pass.
            Case SaveControl.aspLabel
                sb.Append("</asp:Label>")
                sb.Append(vbNewLine)
            Case SaveControl.aspPanel
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:Panel>")
                    sb.Append(vbNewLine)
                End If
            ' TextBox always closes here for the same reason as Label.
            Case SaveControl.aspTextBox
                sb.Append("</asp:TextBox>")
                sb.Append(vbNewLine)
            Case SaveControl.aspDataGridView
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:GridView>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCheckBox
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:CheckBox>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspLinkLabel
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:HyperLink>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspListBox
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:ListBox>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspRadioButton
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:RadioButton>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspListItem
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:ListItem>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspHeaderStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</HeaderStyle>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspRowStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</RowStyle>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspColumns
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</Columns>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspItemStyle
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</ItemStyle>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspHyperLinkField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:HyperLinkField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspImageField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:ImageField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspBoundField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:BoundField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCheckBoxField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:CheckBoxField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspTemplateField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:TemplateField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspButtonField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:ButtonField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspCommandField
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:CommandField>")
                    sb.Append(vbNewLine)
                End If
            Case SaveControl.aspDropDownList
                If Me.innerText.Length > 0 OrElse _
                     SubCtrlElems.Count > 0 Then
                    sb.Append("</asp:DropDownList>")
                    sb.Append(vbNewLine)
                End If
        End Select

        ' The returned string holds this node and its whole subtree; callers render a full page by
        ' calling this on the root node only.
        Return sb.ToString

    End Function

End Class
