Imports System.IO
Imports System.Reflection
Imports ConvertTool_For_ASPNET

Public Class InfoWindowTests

    <Fact>
    Public Sub LicenceWindowKeepsTheTrialWithAnUnknownLicenceFile()
        ' The made-up key goes into the real licence file, so the Finally below removes it again
        ' for the tests that run after this one.
        Dim licFile As String = frmRegistInfo.GetLicenseFileName()
        File.WriteAllText(licFile, "MADE-UP-LICENCE-KEY" & vbCrLf)
        Try
            ' frmMain's Load reads the licence file before HasLicense is asked.
            frmRegistInfo.ResetLicenseKey()
            Assert.False(frmMain.HasLicense())

            Using frm As New frmRegistInfo
                RaiseLoad(frm)
                ' With the key refused, txtLastYMD shows the ＜試用中＞ marker and txtID stays empty.
                Assert.Equal("＜試用中＞", frm.txtLastYMD.Text)
                Assert.Equal("", frm.txtID.Text)
                Dim version = GetType(frmRegistInfo).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)()
                ' The version box shows the assembly's informational version, not its numeric
                ' version.
                Assert.Equal(version.InformationalVersion, frm.txtSystemVersion.Text)
            End Using
        Finally
            File.Delete(licFile)
            ' Resetting after the delete keeps the made-up key from reaching later tests.
            frmRegistInfo.ResetLicenseKey()
        End Try
    End Sub

    <Fact>
    Public Sub HelpWindowShowsTheHelpText()
        Using frm As New frmHelpInfo
            Assert.Contains("実行", frm.RichTextBox1.Text)
            Assert.Contains("次へ", frm.RichTextBox1.Text)
        End Using
    End Sub
End Class
