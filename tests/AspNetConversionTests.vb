Imports System.IO
Imports ConvertTool_For_ASPNET

''' <summary>
''' The main screen's conversions, run through frmMain.ConvertDir as 実行 runs it after its dialogs.
''' </summary>
Public Class AspNetConversionTests

    ''' <summary>
    ''' Sets the chosen source radio button on a fresh frmMain, names the project "WebApp", and
    ''' calls the private ConvertDir into a new temporary folder. The call must return True, and the
    ''' output folder is returned so each test can read the .aspx and .aspx.vb files written there.
    ''' </summary>
    Private Shared Function Convert(ByVal inputDir As String, ByVal pick As Func(Of frmMain, RadioButton)) As String
        Dim frm As New frmMain
        pick(frm).Checked = True
        ' The page directive takes the project name as its namespace, so "WebApp" here becomes the
        ' Inherits="WebApp.Form1" that the first assertion below expects.
        frm.txtNewProjectName.Text = "WebApp"
        Dim outputDir As String = NewFolder("out")
        ' CallPrivate rethrows the inner exception, so a converter that throws fails the test with
        ' its own exception and not a TargetInvocationException.
        Assert.True(CallPrivate(frm, "ConvertDir", inputDir, outputDir))
        Return outputDir
    End Function

    <Fact>
    Public Sub VB2008DesignerFileBecomesPageAndCodeBehind()
        Dim out As String = Convert(Sample("vb2008"), Function(f) f.rbSrcVB2008)
        ' Pages are read as Shift_JIS, the encoding the converters write, so that the Japanese
        ' title and captions compare as written.
        Dim page As String = ReadShiftJis(Path.Combine(out, "Form1.aspx"))

        Assert.Contains("Inherits=""WebApp.Form1""", page)
        Assert.Contains("<title>登録</title>", page)
        ' The spaces before "12px" and "15px" are part of the expected output, so these strings
        ' are matched exactly as the converter pads its numbers.
        Assert.Contains("<asp:Label runat=""server"" ID=""lblName"" Width=""60px"" Height="" 12px"" Text=""氏名"" style=""Position:absolute;Left:12px;Top: 15px;"">", page)
        Assert.Contains("<asp:TextBox runat=""server"" ID=""txtName"" Width=""120px"" Height="" 19px"" style=""Background-Color:#FFFF00;", page)
        ' The font's family, size and both text decorations come out in a single style run,
        ' Line-Through before Underline.
        Assert.Contains("Font-Family:Tahoma;Font-Size:9.0pt;Text-Decoration:Line-Through Underline;", page)
        Assert.Contains("Partial Public Class Form1", ReadShiftJis(Path.Combine(out, "Form1.aspx.vb")))
    End Sub

    <Fact>
    Public Sub VB2005DesignerFileConvertsByItsOwnChoice()
        ' The VB2005 choice reads the same vb2008 sample, so this checks that its path also
        ' accepts that designer file and writes both the page and the code-behind.
        Dim out As String = Convert(Sample("vb2008"), Function(f) f.rbSrcVB2005)

        Assert.Contains("ID=""txtName""", ReadShiftJis(Path.Combine(out, "Form1.aspx")))
        Assert.Contains("Partial Public Class Form1", ReadShiftJis(Path.Combine(out, "Form1.aspx.vb")))
    End Sub

    <Fact>
    Public Sub VB2003FormFileKeepsItsFontStyle()
        Dim out As String = Convert(Sample("vb2003"), Function(f) f.rbSrcVB2003)
        Dim page As String = ReadShiftJis(Path.Combine(out, "Form1.aspx"))

        ' btnOk's Size(75, 23) and Location(16, 40) in the sample become Width 75px, Height 23px,
        ' Left 16px and Top 40px.
        Assert.Contains("<asp:Button runat=""server"" ID=""btnOk"" Width=""75px"" Height="" 23px"" Text=""OK"" style=""Position:absolute;Left:16px;Top: 40px;""/>", page)
        ' lblTitle's Font("Tahoma", 9.75!, Bold) gives Font-Family:Tahoma and Font-Weight:Bold,
        ' and its Size(100, 16) gives the width and height.
        Assert.Contains("ID=""lblTitle"" Width=""100px"" Height="" 16px"" Text=""タイトル"" style=""Font-Family:Tahoma;Font-Weight:Bold;", page)
        Assert.Contains("Partial Public Class Form1", ReadShiftJis(Path.Combine(out, "Form1.aspx.vb")))
    End Sub

    <Fact>
    Public Sub VB6FormFileKeepsFormStyleTextAndControlsAfterAPropertyBlock()
        ' The txtAmount_0 and cmdOk_0 assertions check that controls which come after a property
        ' block in the VB6 form file are still converted.
        Dim out As String = Convert(Sample("vb6"), Function(f) f.rbSrcVB6)
        Dim page As String = ReadShiftJis(Path.Combine(out, "Form1.aspx"))

        Assert.Contains("<title>受付</title>", page)
        ' VB6 output puts the form's size, colours and font on one div, with a space before "="
        ' and before ">", a different layout from the .NET paths, so the string is matched
        ' exactly.
        Assert.Contains("<div style =""Width:300px;Height:200px;Position:absolute;Background-Color:#FFFFC0;Color:#0000FF;Font-Family:MS UI Gothic;Font-Size:9pt;Font-Weight:700;"" >", page)
        Assert.Contains("<asp:TextBox ID=""txtAmount_0"" runat=""server"" Text=""1000"" style =""Width:121px;Height:25px;Position:absolute;Left:16px;Top:56px;"" >", page)
        Assert.Contains("<asp:Button ID=""cmdOk_0"" runat=""server"" Text=""OK"" style =""Width:81px;Height:25px;Position:absolute;Left:16px;Top:16px;"" />", page)
        Assert.Contains("Partial Public Class Form1", ReadShiftJis(Path.Combine(out, "Form1.aspx.vb")))
    End Sub

    <Fact>
    Public Sub TrialConvertsOneFormOfTwo()
        Dim inputDir As String = NewFolder("in")
        ' Both inputs are the same valid form under two names, so the count of pages written
        ' depends only on how many forms are converted, not on their content.
        File.Copy(Path.Combine(Sample("vb2008"), "Form1.Designer.vb"), Path.Combine(inputDir, "Form1.Designer.vb"))
        File.Copy(Path.Combine(Sample("vb2008"), "Form1.Designer.vb"), Path.Combine(inputDir, "Form2.Designer.vb"))

        Dim out As String = Convert(inputDir, Function(f) f.rbSrcVB2008)

        ' Security.DecryptString refuses every key, so the program runs unlicensed and writes one
        ' page out of the two forms.
        Assert.Single(Directory.GetFiles(out, "*.aspx"))
    End Sub
    <Fact>
    Public Sub FormWithoutControlsGetsASelfClosedDiv()
        Dim inputDir As String = NewFolder("in")
        ' The form's InitializeComponent only sets its Name and adds no controls.
        File.WriteAllText(Path.Combine(inputDir, "Empty.Designer.vb"), _
            "Partial Class Empty" & vbCrLf & "    Inherits System.Windows.Forms.Form" & vbCrLf & _
            "    Private Sub InitializeComponent()" & vbCrLf & "        Me.Name = ""Empty""" & vbCrLf & _
            "    End Sub" & vbCrLf & "End Class" & vbCrLf)

        Dim page As String = ReadShiftJis(Path.Combine(Convert(inputDir, Function(f) f.rbSrcVB2008), "Empty.aspx"))

        ' A form with no controls gets a self-closed div followed directly by the closing form
        ' tag; vbNewLine is the line break the output is expected to use between them.
        Assert.Contains("<div style=""Position:absolute;""/>" & vbNewLine & "</form>", page)
    End Sub

    <Fact>
    Public Sub FailedConversionLeavesNoFileOpen()
        Dim inputDir As String = NewFolder("in")
        ' Size is set to a bare number instead of a New Size(...), which is what makes ConvertDir
        ' return False below.
        File.WriteAllText(Path.Combine(inputDir, "Bad.Designer.vb"), _
            "Partial Class Bad" & vbCrLf & "    Inherits System.Windows.Forms.Form" & vbCrLf & _
            "    Private Sub InitializeComponent()" & vbCrLf & "        Me.txtName = New System.Windows.Forms.TextBox" & vbCrLf & _
            "        Me.txtName.Size = 120" & vbCrLf & "    End Sub" & vbCrLf & _
            "    Friend WithEvents txtName As System.Windows.Forms.TextBox" & vbCrLf & "End Class" & vbCrLf)
        ' Built by hand and not through Convert, because Convert asserts that the conversion
        ' succeeds.
        Dim frm As New frmMain
        frm.rbSrcVB2008.Checked = True
        Dim outputDir As String = NewFolder("out")

        Assert.False(CallPrivate(frm, "ConvertDir", inputDir, outputDir))

        ' OpenFiles lists /proc/self/fd, so this check depends on Linux. Any path still open under
        ' either folder means a file stayed open after the failure.
        Assert.DoesNotContain(OpenFiles(), Function(openFile) openFile.StartsWith(inputDir) OrElse openFile.StartsWith(outputDir))
    End Sub

    <Fact>
    Public Sub OutputFolderInsideTheInputFolderIsRefusedWhateverItsCase()
        Dim inputDir As String = NewFolder("src")
        Dim frm As New frmMain
        frm.txtDirInputBase.Text = inputDir
        ' The input folder ends in "src", so this builds the same parent followed by "SRC" and
        ' then "out", a folder that differs from a subfolder of the input only in letter case.
        frm.txtDirOutputBase.Text = Path.Combine(Path.GetDirectoryName(inputDir), "SRC", "out")
        frm.txtNewProjectName.Text = "WebApp"

        ' ExecCheck must return False after showing exactly one message box. AnswerMessageBoxes
        ' presses OK on it, so the modal call returns and the test does not hang.
        Assert.Equal(1, AnswerMessageBoxes(Sub() Assert.False(CallPrivate(frm, "ExecCheck"))))
    End Sub
End Class
