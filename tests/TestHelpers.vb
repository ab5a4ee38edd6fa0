Imports System.IO
Imports System.Reflection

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
End Module
