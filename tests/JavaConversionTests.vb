Imports System.IO
Imports ConvertTool_For_ASPNET

''' <summary>
''' The Java screen's conversions, run through frmToJava.ConvertDir as 実行 runs it after its
''' dialogs, on the forms' default instances that the converters read.
''' </summary>
Public Class JavaConversionTests

    ''' <summary>
    ''' Converts the folder and returns the JavaSource folder it wrote. A workbook is read with 使う
    ''' chosen, as 実行 reads it.
    ''' </summary>
    Private Shared Function ConvertToJava(ByVal inputDir As String, ByVal pick As Func(Of frmToJava, RadioButton), _
                                          Optional ByVal unknownToLabel As Boolean = False, _
                                          Optional ByVal workbook As String = "") As String
        ' The forms are default instances and keep their values between tests, so each setting the
        ' converters read is set again here instead of carried over from the previous test.
        Dim main As frmMain = ConvertTool_For_ASPNET.My.MyProject.Forms.frmMain
        main.rbSrcJava.Checked = True
        main.blnOutputEnd = False
        Dim frm As frmToJava = ConvertTool_For_ASPNET.My.MyProject.Forms.frmToJava
        pick(frm).Checked = True
        ' Set even when False, since the default instance would otherwise keep the value an
        ' earlier test left.
        frm.chkOutputUnknownToLabel.Checked = unknownToLabel
        Dim outputDir As String = NewFolder("out")
        frm.txtDirInputBase.Text = inputDir
        frm.txtDirOutputBase.Text = outputDir
        ' The prefix ends in a dot and the form folder follows it: "jp.sample." and "Form1" give
        ' the package jp.sample.Form1.ActionForm, and the same parts become the jp/sample/Form1
        ' folders that ActionForm reads.
        frm.txtNewPackageName.Text = "jp.sample."
        ' With no workbook, 使う is cleared, and convertNameExcelFile must still return True.
        frm.rbSrcUse.Checked = workbook <> ""
        frm.txtConvertNameExcelFile.Text = workbook
        ' When 使う is chosen, the workbook is read through the ExcelApplication class in stubs,
        ' which loads every sheet with ExcelDataReader and never writes to the file.
        Assert.True(CallPrivate(frm, "convertNameExcelFile"))
        Assert.True(CallPrivate(frm, "ConvertDir", inputDir, outputDir))
        Return Path.Combine(outputDir, "JavaSource")
    End Function

    Private Shared Function Jsp(ByVal javaSource As String) As String
        ' The folder keeps the form's name as it is, but the page file name is in lower case.
        Return File.ReadAllText(Path.Combine(javaSource, "pages", "Form1", "form1.jsp"))
    End Function

    Private Shared Function ActionForm(ByVal javaSource As String) As String
        ' The ActionForm class name is the form name in upper case followed by "_AcForm".
        Return File.ReadAllText(Path.Combine(javaSource, "jp", "sample", "Form1", "ActionForm", "FORM1_AcForm.java"))
    End Function

    ''' <summary>
    ''' FirstCell is the opening of the table's first row, so assertions that start with it also
    ''' check which control comes first in the layout.
    ''' </summary>
    Private Const FirstCell As String = "<table border=""0"">" & vbCrLf & "    <tr>" & vbCrLf & "        <td><html:"

    <Fact>
    Public Sub VB2008FormBecomesJspActionFormAndConfig()
        Dim javaSource As String = ConvertToJava(Sample("vb2008"), Function(f) f.rbSrcVB2008toJava)
        Dim page As String = Jsp(javaSource)

        ' The label becomes a read-only text field with the LabelCaption class and its caption as
        ' the value, while the ToolTip1 component gets no cell.
        Assert.Contains(FirstCell & "text property=""lblName"" styleClass=""LabelCaption"" style=""width:60px;"" value=""氏名"" readonly=""true"" /></td>", page)
        Assert.Contains("<td><html:text property=""txtName"" style=""width:120px;"" /></td>", page)
        Assert.DoesNotContain("ToolTip1", page)
        Assert.Contains("package jp.sample.Form1.ActionForm;", ActionForm(javaSource))
        Assert.Contains("private String txtName;", ActionForm(javaSource))
        ' StrutsConfig1.txt holds the form-bean fragment and StrutsConfig2.txt holds the action
        ' mapping that forwards "success" to the JSP.
        Assert.Contains("<form-bean name=""FORM1Form"" type=""jp.sample.Form1.ActionForm.FORM1_AcForm"" />", File.ReadAllText(Path.Combine(javaSource, "StrutsConfig1.txt")))
        Dim action As String = File.ReadAllText(Path.Combine(javaSource, "StrutsConfig2.txt"))
        Assert.Contains("type=""jp.sample.Form1.ActionClass.FORM1_AcClass""", action)
        Assert.Contains("<forward name=""success"" path=""/pages/Form1/form1.jsp""/>", action)
        Assert.True(File.Exists(Path.Combine(javaSource, "jp", "sample", "Form1", "ActionClass", "FORM1_AcClass.java")))
    End Sub

    <Fact>
    Public Sub VB2005FormConvertsByItsOwnChoice()
        Dim javaSource As String = ConvertToJava(Sample("vb2008"), Function(f) f.rbSrcVB2005toJava)

        Assert.Contains("<td><html:text property=""txtName"" style=""width:120px;"" /></td>", Jsp(javaSource))
        ' The label lblName also gets a String field in the ActionForm.
        Assert.Contains("private String lblName;", ActionForm(javaSource))
    End Sub

    <Fact>
    Public Sub VB2003FormBecomesJspWithoutItsComponents()
        Dim javaSource As String = ConvertToJava(Sample("vb2003"), Function(f) f.rbSrcVB2003toJava)
        Dim page As String = Jsp(javaSource)

        Assert.Contains(FirstCell & "text property=""lblTitle""", page)
        ' Only the width from btnOk's Size(75, 23) reaches the JSP style; the height is not
        ' written.
        Assert.Contains("<td><html:button property=""btnOk"" style=""width:75px;"" value=""OK"" /></td>", page)
        ' In the sample, Timer1 is created in components but never added to Controls, and it must
        ' not appear in the page.
        Assert.DoesNotContain("Timer1", page)
        Assert.Contains("private String btnOk;", ActionForm(javaSource))
    End Sub

    <Fact>
    Public Sub VB6FormKeepsRadioButtonsAndControlsAfterAPropertyBlock()
        Dim javaSource As String = ConvertToJava(Sample("vb6"), Function(f) f.rbSrcVB6toJava)
        Dim page As String = Jsp(javaSource)

        Assert.Contains(FirstCell & "button property=""cmdOk_0"" style=""width:81px;"" value=""OK"" /></td>", page)
        Assert.Contains("<td><html:text property=""txtAmount_0"" style=""width:121px;"" /></td>", page)
        ' An option button becomes html:radio, with its caption both as the value and as the tag's
        ' text.
        Assert.Contains("<td><html:radio property=""optCash_0"" style=""width:81px;"" value=""現金"">現金</html:radio></td>", page)
        Assert.Contains("private String optCash_0;", ActionForm(javaSource))
    End Sub

    <Fact>
    Public Sub ComponentsStayOutOfTheLayoutWhenUnknownControlsBecomeLabels()
        ' Even with unknown controls turned into labels, ToolTip1 stays out of the page and
        ' lblName still takes the first cell.
        Dim page As String = Jsp(ConvertToJava(Sample("vb2008"), Function(f) f.rbSrcVB2008toJava, True))

        Assert.Contains(FirstCell & "text property=""lblName""", page)
        Assert.DoesNotContain("ToolTip1", page)
    End Sub

    <Fact>
    Public Sub WorkbookRenamesSubIdClassAndControls()
        ' With the workbook, the folders become ORD, the page becomes order1.jsp, the class
        ' becomes ORDER1_AcForm, and txtName becomes customerName, instead of Form1, form1.jsp,
        ' FORM1_AcForm and txtName.
        Dim javaSource As String = ConvertToJava(Sample("vb2008"), Function(f) f.rbSrcVB2008toJava, workbook:=Sample("names.xlsx"))

        Dim page As String = File.ReadAllText(Path.Combine(javaSource, "pages", "ORD", "order1.jsp"))
        Assert.Contains("<td><html:text property=""customerName"" style=""width:120px;"" /></td>", page)
        Dim form As String = File.ReadAllText(Path.Combine(javaSource, "jp", "sample", "ORD", "ActionForm", "ORDER1_AcForm.java"))
        Assert.Contains("package jp.sample.ORD.ActionForm;", form)
        Assert.Contains("private String customerName;", form)
    End Sub
    <Fact>
    Public Sub RelativeInputFolderInsideTheOutputFolderIsRefused()
        Dim root As String = NewFolder("work")
        Directory.CreateDirectory(Path.Combine(root, "in"))
        Dim saved As String = Directory.GetCurrentDirectory()
        ' The current directory is process-wide, so it is restored in Finally even when an
        ' assertion fails.
        Directory.SetCurrentDirectory(root)
        Try
            Dim frm As New frmToJava
            ' "in" is resolved against the current directory root, so the input folder is root\in,
            ' inside the output folder root.
            frm.txtDirInputBase.Text = "in"
            frm.txtDirOutputBase.Text = root
            frm.txtNewPackageName.Text = "jp.sample"

            ' ExecCheck must refuse with exactly one message box, which is answered with OK.
            Assert.Equal(1, AnswerMessageBoxes(Sub() Assert.False(CallPrivate(frm, "ExecCheck"))))
        Finally
            Directory.SetCurrentDirectory(saved)
        End Try
    End Sub
End Class
