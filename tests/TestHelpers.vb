Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

' The program keeps its state in shared places (Common, the forms' default instances, tec.config),
' so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the forms' private handlers and functions as the program's own events reach them.
''' </summary>
Friend Module TestHelpers

    Friend Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Raises the form's Load event, which its Handles MyBase.Load handler answers.</summary>
    Friend Sub RaiseLoad(ByVal frm As Form)
        CallPrivate(frm, "OnLoad", EventArgs.Empty)
    End Sub

    ''' <summary>A sample folder of tests/data, copied beside the tests.</summary>
    Friend Function Sample(ByVal name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ''' <summary>The text of a file the converters wrote in Shift_JIS.</summary>
    Friend Function ReadShiftJis(ByVal path As String) As String
        Return File.ReadAllText(path, Text.Encoding.GetEncoding("Shift_JIS"))
    End Function

    ''' <summary>A new empty folder under the system's temporary folder.</summary>
    Friend Function NewFolder(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ctest_" & Guid.NewGuid().ToString("N"), name)
        Directory.CreateDirectory(path)
        Return path
    End Function

    ''' <summary>
    ''' Runs the action and answers each message box that it shows with OK, as a user would press
    ''' Enter. Returns how many were answered.
    ''' </summary>
    Friend Function AnswerMessageBoxes(ByVal action As Action) As Integer
        Dim answered As Integer = 0
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If box.Modal AndAlso box.GetType().Assembly Is GetType(Form).Assembly Then
                                               answered += 1
                                               box.DialogResult = DialogResult.OK
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return answered
    End Function

    Private Declare Ansi Function readlink Lib "libc" (ByVal path As String, ByVal buffer() As Byte, ByVal size As IntPtr) As IntPtr

    ''' <summary>The paths of the files this process holds open, read from /proc/self/fd.</summary>
    Friend Function OpenFiles() As List(Of String)
        Dim paths As New List(Of String)
        For Each fd As String In Directory.GetFiles("/proc/self/fd")
            Dim buffer(4095) As Byte
            Dim length As Integer = CInt(readlink(fd, buffer, New IntPtr(buffer.Length)))
            If length > 0 Then paths.Add(Text.Encoding.UTF8.GetString(buffer, 0, length))
        Next
        Return paths
    End Function
End Module
