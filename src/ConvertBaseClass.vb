''' <summary>
''' Derived converters supply ASP.NET conversion, pre-run checks and work-table loading, while this
''' base gives a default ConvertToSource and two helpers that move the intermediate control table
''' between a worksheet and a text file. ExcelToWorkTable drives Excel through late-bound
''' automation, validates the header cells, fills a new table from the rows and stores a copy in
''' WorkDT, also setting ClassNames.strClassNameAF and strSubID. WorkTableToExcel reads WorkDT and
''' those ClassNames values back, so they must be populated before it runs.
''' </summary>
Friend MustInherit Class ConvertBaseClass

  ''' <summary>
  ''' ASP.NET ソース変換処理　ShiftJIS形式で出力する為、UTF8のテキストを読み込む場合は本APIコールして下さい
  ''' </summary>
  Public MustOverride Function ConvertToAsp( _
      ByRef inputFilePath As String, _
      ByRef outputFilePath As String, _
      ByVal codeFileName As String, _
      ByVal projectName As String, _
      ByVal inputFileEncode As System.Text.Encoding) As Boolean

  ''' <summary>
  ''' 変換実行前の確認処理
  ''' </summary>
  Public MustOverride Function ConvertExecCheck( _
      ByVal checkFilePaths(,) As Object) As Boolean

  ''' <summary>
  ''' 中間ワークテーブル登録　ShiftJIS形式で出力する為、UTF8のテキストを読み込む場合は本APIコールして下さい
  ''' </summary>
  Public MustOverride Function ConvertToWorkTable( _
      ByRef inputFilePath As String, _
      ByRef outputFilePath As String, _
      ByVal codeFileName As String, _
      ByVal projectName As String, _
      ByVal inputFileEncode As System.Text.Encoding, _
      ByRef isFormClass As Boolean) As Boolean

  ''' <summary>
  ''' ソース変換
  ''' </summary>
  Public Overridable Function ConvertToSource() As Boolean
    ' Subclasses that do not override this report success without doing any work.
    Return True
  End Function

  Public Function ExcelToWorkTable( _
      ByRef inputFilePath As String) As Boolean

    Dim blnResult As Boolean = True
    Dim workTable As DataTable
    Dim wRow As DataRow

    workTable = New Data.DataTable
    Call DefineWorkTable(workTable)

    Dim rowIndex As Integer
    Dim colIndex As Integer

    Dim excelApp As Object = CreateObject("Excel.Application")
    Dim excelBook As Object
    Dim excelSheet As Object

    rowIndex = 0
    colIndex = 0


    ' The third argument opens the workbook read-only, and the sheet that is active on opening is
    ' the one read.
    excelApp.Workbooks.Open(inputFilePath, , True)
    excelBook = excelApp.ActiveWorkbook
    excelSheet = excelBook.ActiveSheet

    ' Cells A1, A2 and A4 must hold exactly the labels that WorkTableToExcel writes, or the result
    ' is False and no rows are read.
    If Not excelSheet.Cells(1, 1).Text.Equals("クラス名") Then
      blnResult = False
    Else
      If Not excelSheet.Cells(2, 1).Text.Equals("サブID") Then
        blnResult = False
      Else
        If Not excelSheet.Cells(4, 1).Text.Equals("コントロール名(旧)") Then
          blnResult = False
        End If
      End If
    End If

    If blnResult Then
      ClassNames.strClassNameAF = excelSheet.Cells(1, 2).Text
      ClassNames.strSubID = excelSheet.Cells(2, 2).Text
      rowIndex = 5

      ' Reading starts at row 5 and stops at the first empty cell in column A, so a blank row ends
      ' the import. Val turns non-numeric text into 0, so D5 "12" with E5 "abc" gives PosLeft 12
      ' and PosTop 0.
      Do While excelSheet.Cells(rowIndex, 1).Text <> ""
        wRow = workTable.NewRow
        wRow("CtrlName") = Trim(excelSheet.Cells(rowIndex, 1).Value)
        wRow("CtrlNaAF") = Trim(excelSheet.Cells(rowIndex, 2).Value)
        wRow("CtrlTyAF") = Trim(excelSheet.Cells(rowIndex, 3).Value)
        wRow("PosLeft") = Val(excelSheet.Cells(rowIndex, 4).Value)
        wRow("PosTop") = Val(excelSheet.Cells(rowIndex, 5).Value)
        wRow("PosLeft2") = Val(excelSheet.Cells(rowIndex, 6).Value)
        wRow("PosTop2") = Val(excelSheet.Cells(rowIndex, 7).Value)
        wRow("Width") = Val(excelSheet.Cells(rowIndex, 8).Value)
        wRow("Height") = Val(excelSheet.Cells(rowIndex, 9).Value)
        wRow("Length") = Val(excelSheet.Cells(rowIndex, 10).Value)
        wRow("Value") = Trim(excelSheet.Cells(rowIndex, 11).Value)
        wRow("Style") = Trim(excelSheet.Cells(rowIndex, 12).Value)
        wRow("NextPage") = Trim(excelSheet.Cells(rowIndex, 13).Value)
        workTable.Rows.Add(wRow)
        rowIndex += 1
      Loop
    End If

    excelSheet = Nothing

    ' With alerts off, closing does not prompt to save, and the setting is restored before Excel
    ' quits.
    excelApp.DisplayAlerts = False
    excelBook.Close()
    excelBook = Nothing
    excelApp.DisplayAlerts = True
    excelApp.Quit()
    excelApp = Nothing

    ' WorkDT is replaced even when validation fails, leaving it holding an empty table.
    WorkDT = workTable.Copy()

    If blnResult = False Then
      MsgBox("ファイル[" + inputFilePath + "]は中間ワークに取り込めませんでした。")
    End If

    Return blnResult

  End Function

  Public Function WorkTableToExcel( _
      ByRef outputFilePath As String) As Boolean

    Dim workFilePath As String
    Dim workCsvStream As String
    Dim strCsvColSplit As String

    ' The file goes in the output path's directory, for example class Form1 gives 中間ファイル_Form1.xls
    ' there, and its content is comma-separated text.
    workFilePath = System.IO.Path.GetDirectoryName(outputFilePath) + "\中間ファイル_" + ClassNames.strClassNameAF + ".xls"
    workCsvStream = ""

    strCsvColSplit = ""

    '＜ヘッダー書き込み＞
    workCsvStream += "クラス名," + ClassNames.strClassNameAF + vbCrLf
    ' Rows 1, 2 and the blank row 3, then the column header on row 4, match the layout that
    ' ExcelToWorkTable checks, so the file can be read back.
    workCsvStream += "サブID," + ClassNames.strSubID + vbCrLf
    workCsvStream += vbCrLf
    workCsvStream += "コントロール名(旧)"
    workCsvStream += ",コントロール名(変換後)"
    workCsvStream += ",タイプ"
    workCsvStream += ",位置(Left)"
    workCsvStream += ",位置(Top)"
    workCsvStream += ",相対位置(HTML用･Col)"
    workCsvStream += ",相対位置(HTML用･Row)"
    workCsvStream += ",横幅"
    workCsvStream += ",縦幅"
    workCsvStream += ",最大文字数"
    workCsvStream += ",初期値"
    workCsvStream += ",スタイル名(HTML用)"
    workCsvStream += ",次遷移先" + vbCrLf

    Dim wRow As DataRow
    Dim wCol As DataColumn

    ' Every row of WorkDT is written, omitting the five excluded columns.
    For Each wRow In WorkDT.Rows 'レコード
      strCsvColSplit = ""
      For Each wCol In WorkDT.Columns 'フィールド
        '次遷移先フィールドまでは使う
        If Not wCol.ColumnName.Equals("Text") And _
           Not wCol.ColumnName.Equals("CtrlType") And _
           Not wCol.ColumnName.Equals("Colspan") And _
           Not wCol.ColumnName.Equals("GroupName") And _
           Not wCol.ColumnName.Equals("TabFlag") Then

          ' Fields follow the work table's column order, which must match the header order above.
          ' Each is quoted, with its own quotes doubled, so a comma or line break stays inside it.
          workCsvStream = workCsvStream + strCsvColSplit & """" & ValStr(wRow.Item(wCol)).Replace("""", """""") & """"
          strCsvColSplit = ","
        End If
      Next wCol
      workCsvStream += vbCrLf
    Next wRow

    Call FileWrite(workCsvStream, workFilePath)

    Return True

  End Function


End Class
