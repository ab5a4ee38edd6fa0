Imports System.IO
Imports System.Runtime.InteropServices
Imports ExcelDataReader

''' <summary>
''' Stand-in for Excel's automation server, which this machine does not have. CreateObject
''' ("Excel.Application") makes this class through its ProgId, so frmToJava's late-bound calls stay
''' as they are. It reads the real workbook (.xls or .xlsx) through ExcelDataReader and has only
''' the members that frmToJava calls. Nothing is written to the workbook, and Visible shows nothing.
''' </summary>
<ProgId("Excel.Application")>
Public Class ExcelApplication
    Public ReadOnly Property Workbooks() As New ExcelWorkbooks(Me)
    Public Property ActiveWorkbook() As ExcelWorkbook
    Public Property DisplayAlerts() As Boolean = True
    Public Property Visible() As Boolean

    Public Sub Quit()
        ActiveWorkbook = Nothing
    End Sub
End Class

Public Class ExcelWorkbooks
    Private ReadOnly _Application As ExcelApplication

    Friend Sub New(ByVal application As ExcelApplication)
        _Application = application
    End Sub

    ''' <summary>
    ''' Reads every sheet of the file. The workbook is only read, whatever ReadOnly says.
    ''' </summary>
    Public Function Open(ByVal fileName As String, Optional ByVal updateLinks As Object = Nothing, _
                         Optional ByVal [readOnly] As Object = Nothing) As ExcelWorkbook
        Dim book As New ExcelWorkbook
        Using stream As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim sheet As New ExcelWorksheet(reader.Name)
                    While reader.Read()
                        Dim cells(reader.FieldCount - 1) As Object
                        For i As Integer = 0 To reader.FieldCount - 1
                            cells(i) = reader.GetValue(i)
                        Next
                        sheet.Rows.Add(cells)
                    End While
                    book.Sheets.Items.Add(sheet)
                Loop While reader.NextResult()
            End Using
        End Using
        _Application.ActiveWorkbook = book
        Return book
    End Function
End Class

Public Class ExcelWorkbook
    Public ReadOnly Property Sheets() As New ExcelSheets

    Public Sub Close()
    End Sub
End Class

Public Class ExcelSheets
    Friend ReadOnly Items As New List(Of ExcelWorksheet)

    Public ReadOnly Property Count() As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ''' <summary>A sheet by its 1-based number or by its name.</summary>
    Default Public ReadOnly Property Item(ByVal index As Object) As ExcelWorksheet
        Get
            If TypeOf index Is String Then
                Return Items.Find(Function(sheet) sheet.Name = CStr(index))
            End If
            Return Items(CInt(index) - 1)
        End Get
    End Property
End Class

Public Class ExcelWorksheet
    Friend ReadOnly Rows As New List(Of Object())

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public ReadOnly Property Name() As String

    ''' <summary>One cell by its address, such as "B2".</summary>
    Public Function Range(ByVal address As String) As ExcelRange
        Dim letters As String = address.ToUpper().TrimEnd("0123456789".ToCharArray())
        Dim row As Integer = CInt(address.Substring(letters.Length)) - 1
        Dim column As Integer = -1
        For Each letter As Char In letters
            column = (column + 1) * 26 + AscW(letter) - AscW("A"c)
        Next
        If row < Rows.Count AndAlso column < Rows(row).Length Then
            Return New ExcelRange(Rows(row)(column))
        End If
        Return New ExcelRange(Nothing)
    End Function
End Class

Public Class ExcelRange
    Friend Sub New(ByVal value As Object)
        Me.Value = value
    End Sub

    ''' <summary>The cell's value, or Nothing for an empty cell.</summary>
    Public ReadOnly Property Value() As Object
End Class
