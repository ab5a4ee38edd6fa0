Imports ConvertTool_For_ASPNET

Public Class StartTests

    <Fact>
    Public Sub MainFormLoadRestoresTheSavedSettings()
        ' The profile keys TextBox1, TextBox2, TextBox4 and CheckBox1 fill txtDirInputBase,
        ' txtDirOutputBase, txtNewProjectName and chkOutputUnknownToLabel, as the assertions below
        ' show.
        frmRegistInfo.XSetProfile("TextBox1", "/work/in")
        frmRegistInfo.XSetProfile("TextBox2", "/work/out")
        frmRegistInfo.XSetProfile("TextBox4", "SampleProject")
        frmRegistInfo.XSetProfile("CheckBox1", "True")

        Dim frm As New frmMain
        RaiseLoad(frm)

        Assert.Equal("/work/in", frm.txtDirInputBase.Text)
        Assert.Equal("/work/out", frm.txtDirOutputBase.Text)
        Assert.Equal("SampleProject", frm.txtNewProjectName.Text)
        Assert.True(frm.chkOutputUnknownToLabel.Checked)
        ' No profile value is written for the source choice, and VB2008 is expected to be selected
        ' after Load.
        Assert.True(frm.rbSrcVB2008.Checked)
        Assert.Equal("実行", frm.btnStart.Text)
    End Sub
End Class
