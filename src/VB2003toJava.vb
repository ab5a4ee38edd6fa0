' Converts a Windows Forms designer source file into a Struts web screen: a JSP page, an
' ActionForm class, an Action class and two struts-config fragments. ConvertToWorkTable reads the
' file and cuts out three parts: the WithEvents declarations, the InitializeComponent body and the
' Controls.Add lines. From these it builds one work row per control with its absolute position,
' size, caption, converted name and converted type, and leaves the result in WorkDT and
' ClassNames. ConvertToSource must run after it: it walks WorkDT in line-then-column order to lay
' out an HTML table and collect fields and accessors, then writes every output file below the
' chosen base folder. Name mapping relies on the exNameConvDT1 and exNameConvDT2 tables, and
' several settings come from controls on frmToJava.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Two-step converter. ConvertToWorkTable fills WorkDT and ClassNames from one designer file, and
''' ConvertToSource turns that state into the Java and JSP files; ConvertToAsp and ConvertExecCheck
''' do no conversion work here.
''' </summary>
Friend Class VB2003toJava

    Inherits ConvertBaseClass
    'インスタンス化した関数内で使われる変数
    Private OutputAcFormHistroyString As String


    'VB.net aspx ファイル　→　ASP ファイル　生成
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, _
                                            ByRef outputFilePath As String, _
                                            ByVal codeFileName As String, _
                                            ByVal projectName As String, _
                                            ByVal inputFileEncode As Encoding) As Boolean

        ' No ASP output is produced; every call reports success without touching either path.
        Return True
    End Function

    '1）Designer設計：Resxファイルをパースして、ワークテーブルを生成する。
    Public Overrides Function ConvertToWorkTable(ByRef inputFilePath As String, _
                                                ByRef outputFilePath As String, _
                                                ByVal codeFileName As String, _
                                                ByVal projectName As String, _
                                                ByVal inputFileEncode As Encoding, _
                                                ByRef isFormClass As Boolean) As Boolean

        ' Returns True both when a work table was built and when the file was skipped (check
        ' refused, not a Form subclass, no class line), so isFormClass tells the caller which of
        ' the two happened. False comes only from a failed Define, Custom or Append extraction or
        ' from an exception. On success WorkDT holds one row per positioned control, sorted by
        ' line band and then column band.
        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = Nothing


        Try

            'ファイル読込

            Dim DT1 As DataTable
            Dim DT2 As DataTable

            'DT1 : Whole     : ファイル全体
            DT1 = New DataTable
            Dim strClassName As String = ""
            Dim strConvGamenID As String = ""
            Dim strConvSubID As String = ""

            ' A Nothing encoding falls back to Shift_JIS, so callers may pass Nothing and still
            ' get that decoding.
            If inputFileEncode IsNot Nothing Then

                sr = New StreamReader(inputFilePath, inputFileEncode)
            Else

                sr = New StreamReader(inputFilePath, Encoding.GetEncoding("Shift_JIS"))
            End If


            ' Every source line becomes one row of a single string column, in file order; the
            ' extractors below scan these rows in sequence and depend on that order.
            DT1.Columns.Add("Text", Type.GetType("System.String"))
            While Not sr.EndOfStream
                Dim drLine As DataRow
                drLine = DT1.NewRow
                drLine(0) = sr.ReadLine

                DT1.Rows.Add(drLine)
            End While   '----- While Not sr.EndOfStream
            ' The reader is closed before any checks so the skip paths below do not leave the file
            ' open.
            sr.Close()


            '------------------------------------------------
            '変換実行前のチェック
            '------------------------------------------------
            Dim cfPath(0, 1) As Object
            cfPath(0, 0) = inputFilePath
            cfPath(0, 1) = inputFileEncode

            ' A refused check is reported as True before isFormClass is reset, so the caller sees
            ' a skip rather than an error.
            If ConvertExecCheck(cfPath) = False Then

                ConvertToWorkTable = True
                Exit Function
            End If

            isFormClass = False

            Dim i, j As Integer
            Dim DR As DataRow
            Dim ar1() As String

            ' Only the first line containing "Inherits" decides the file: if it is not a
            ' Windows.Forms.Form subclass the file is skipped, otherwise the class line above it
            ' names the screen. For example "Public Class Form1" followed by "Inherits
            ' System.Windows.Forms.Form" gives strClassName "Form1".
            For i = 0 To DT1.Rows.Count - 1
                DR = DT1.Rows(i)
                If DR(0).ToString.Contains("Inherits") Then
                    '「forms.Form」のクラスではない場合、変換対象外とする。
                    If Not DR(0).ToString.Contains("Windows.Forms.Form") Then
                        ConvertToWorkTable = True
                        Exit Function
                    End If
                    ' The loop stops at the nearest line above containing "Class ". The class
                    ' name is that line's last space-separated word.
                    For j = i - 1 To 0 Step -1
                        Dim DR1 As DataRow = DT1.Rows(j)
                        If DR1(0).ToString.Contains("Class ") Then
                            ar1 = DR1(0).ToString.Split(New Char() {" "c})
                            strClassName = ar1(ar1.Length - 1)
                            isFormClass = True
                            Exit For
                        End If
                    Next
                    ' Leaving the outer loop here means later Inherits lines, such as those of
                    ' nested classes, are never examined.
                    Exit For
                End If
            Next i
            'フォームクラスでない場合・・・変換終了
            If isFormClass = False Then
                ' Reached when no line contains "Inherits" or no "Class " line sits above the
                ' first one; the file counts as skipped, not failed.
                ConvertToWorkTable = True
                Exit Function
            End If

            '------------------------------------------------
            '画面構造（Designer）の収集--->DT2作成 
            '------------------------------------------------

            'DT2 : Define    : InitializeComponent 関数の前半部（定義部分）
            'DT3 : Custom    : InitializeComponent 関数の後半部（カスタマイズ部分）
            'DT4 : Append    : InitializeComponent 関数の後半部（アペンド部分）

            Dim DT3 As DataTable
            Dim DT4 As DataTable

            ' Both IDs come from the first exNameConvDT1 row whose Before value is a prefix of the
            ' class name; with no such row each is the class name itself, narrowed to half-width
            ' characters.
            strConvGamenID = GetConvGamenID(strClassName)
            '使わないかも
            strConvSubID = GetConvSubID(strClassName)

            ' ConvertToSource reads these three values to build the package, folder, file and
            ' class names, so they must be set before it runs.
            ClassNames.strClassName = strClassName
            ClassNames.strClassNameAF = strConvGamenID
            ClassNames.strSubID = strConvSubID

            'DT2 : Define    : InitializeComponent 関数の前半部（定義部分）
            DT2 = New DataTable
            ' GetDefineArea replaces this table through its ByRef parameter with one it builds
            ' itself; both tables are laid out by DefineWorkTable, so the columns used below are
            ' the same either way.
            DefineWorkTable(DT2)

            'Define部分が存在しない場合・・・終了
            If GetDefineArea(DT1, DT2) = False Then
                ' GetDefineArea returns False only when it throws; a file with no WithEvents lines
                ' yields an empty table and the run goes on.
                ConvertToWorkTable = False
                Exit Function
            End If


            '   コントロール変数名、コントロールタイプを取得
            For Each DR2 As DataRow In DT2.Rows
                ' The trimmed declaration is split on single spaces: "Friend WithEvents Button1 As
                ' System.Windows.Forms.Button" gives CtrlName "Button1" (third word) and CtrlType
                ' "System.Windows.Forms.Button" (last word). Value, NextPage and GroupName start
                ' as empty strings because GetCtrlType and GetStyleName convert NextPage to String
                ' and test its length, which a DBNull would not allow.
                ar1 = DR2("Text").ToString.Split(New Char() {" "c})
                DR2("CtrlName") = ar1(2)
                DR2("CtrlType") = ar1(ar1.Length - 1)
                DR2("Value") = ""
                DR2("NextPage") = ""
                DR2("GroupName") = ""
            Next

            'DT3 : Custom    : InitializeComponent 関数の後半部（カスタマイズ部分）
            DT3 = New DataTable

            'DT4 : Append    : InitializeComponent 関数の後半部（アペンド部分）
            DT4 = New DataTable

            ' The Custom table holds the trimmed body of InitializeComponent and the Append table
            ' holds the parent-child pairs with container offsets; both are needed to resolve
            ' positions below.
            If GetCustomArea(DT1, DT3) = False Then
                ConvertToWorkTable = False
                Exit Function
            End If

            If GetAppendArea(DT1, DT4) = False Then
                ConvertToWorkTable = False
                Exit Function
            End If
            Dim strTemp As String
            Dim DR3 As DataRow
            Dim DR4 As DataRow
            Dim ary4() As String
            Dim ary5As() As DataRow
            Dim ary5() As String
            Dim k As Integer
            Dim i1 As Integer

            ' Each InitializeComponent statement is split at "=" and only simple "target = value"
            ' assignments are kept; a value that itself contains "=" gives more than two parts and
            ' is ignored.
            For i1 = 0 To DT3.Rows.Count - 1
                DR3 = DT3.Rows(i1)
                strTemp = DR3(0).ToString
                ar1 = strTemp.Split(New Char() {"="c})
                For k = 0 To ar1.Length - 1
                    ar1(k) = ar1(k).Trim
                Next
                If ar1.Length = 2 Then
                    ary4 = ar1(0).Split(New Char() {"."c})
                    ' Three dotted parts means a property of a control, as in
                    ' "Me.Button1.Location", with the control name in the middle part; two parts,
                    ' as in "Me.Text", means a property of the form itself.
                    If ary4.Length = 3 Then

                        If ar1(0).EndsWith(".Location") Then
                            '   位置座標（Left,Top）を取得
                            ar1(1) = ar1(1).Split("("c)(1)
                            ' From "New System.Drawing.Point(16, 24)" the text between the
                            ' parentheses is "16, 24", which splits into Left "16" and Top " 24".
                            ar1(1) = ar1(1).Split(")"c)(0)
                            ' The Select below takes the first defined control with that name; if
                            ' none exists, indexing the empty result throws and the outer Catch
                            ' returns False.
                            ary5 = ar1(1).Split(","c)
                            '   Defineワークテーブルに該当コントロールデータが存在する場合、Left,Topを追加
                            DR4 = DT2.Select("CtrlName = '" & ary4(1) & "'")(0)
                            DR4("PosLeft") = ary5(0)
                            DR4("PosTop") = ary5(1)
                            '   Appendワークテーブルに該当コントロールデータが存在する場合、Left,Topを増分
                            ary5As = DT4.Select("BaseName <> 'Me' And CtrlName = '" & ary4(1) & "'")
                            ' Designer coordinates are relative to the parent, so a control inside
                            ' a container gets the container's Location added. Button1 at (8, 16)
                            ' inside GroupBox1 at (16, 24) ends at (24, 40), and GroupName becomes
                            ' "GroupBox1". Pairs whose parent is the form (BaseName "Me") are
                            ' excluded, since those coordinates are already form-relative.
                            If ary5As.Length > 0 Then
                                DR4("PosLeft") += ary5As(0)("PosLeft")
                                DR4("PosTop") += ary5As(0)("PosTop")
                                DR4("GroupName") = ary5As(0)("BaseName")
                                ' One more level is looked up: if the container itself sits inside
                                ' another non-form container, that offset is added too; deeper
                                ' nesting is not followed.
                                ary5As = DT4.Select("BaseName <> 'Me' And CtrlName = '" & ary5As(0)("BaseName") & "'")
                                If ary5As.Length > 0 Then
                                    DR4("PosLeft") += ary5As(0)("PosLeft")
                                    DR4("PosTop") += ary5As(0)("PosTop")
                                End If
                            End If
                        ElseIf ar1(0).EndsWith(".Size") Then
                            '   サイズ（Width,Height）を取得
                            ar1(1) = ar1(1).Split("("c)(1)
                            ' Size uses the same parenthesis parsing as Location, so "New
                            ' System.Drawing.Size(120, 20)" gives Width "120" and Height " 20"; no
                            ' container offset applies to sizes.
                            ar1(1) = ar1(1).Split(")"c)(0)
                            ary5 = ar1(1).Split(","c)
                            '   Defineワークテーブルに該当コントロールデータが存在する場合、Width,Heightを追加
                            DR4 = DT2.Select("CtrlName = '" & ary4(1) & "'")(0)
                            DR4("Width") = ary5(0)
                            DR4("Height") = ary5(1)
                        ElseIf ar1(0).EndsWith(".Text") Then
                            ' A Text assignment becomes the control's caption with every double
                            ' quote removed, so a quoted Name is stored as Name. The same lookup
                            ' rule as for Location applies to the control name.
                            DR4 = DT2.Select("CtrlName = '" & ary4(1) & "'")(0)
                            DR4("Value") = ar1(1).Replace("""", "")

                        End If
                    ElseIf ary4.Length = 2 Then
                        '   タイトルを取得
                        If ar1(0).EndsWith("Me.Text") Then
                            strTemp = ar1(1).Replace("""", "")
                        End If
                    End If
                    ' - If ary4.length
                End If
                ' - If ar1.length
            Next


            '--2012.01.20 上下左右のコントロール位置(ソートキー算出)情報を付与

            '------------------------------------------------
            'ソート順採番
            '------------------------------------------------
            Dim DT2_1 As DataTable = DT2.Clone
            ' Rows are first ordered by top and then left so that row bands can be numbered in one
            ' pass; rows without a position sort first and are passed over by the IsDBNull check.
            Dim DV As DataView = New DataView(DT2)
            DV.Sort = "PosTop,PosLeft"
            Dim DRV As DataRowView
            For Each DRV In DV
                DT2_1.ImportRow(DRV.Row)
            Next

            ' Controls are grouped into row bands: a new band starts when a top is at least 10
            ' more than the top that opened the current band. Tops 8, 12, 20 and 40 give PosTop2
            ' 1, 1, 2 and 3; the start value -50 makes the first top of -40 or more open band 1.
            Dim Max1 As Integer = -50
            Dim i0 As Integer = 0
            For Each DR In DT2_1.Rows
                If Not IsDBNull(DR("PosTop")) Then
                    If Max1 + 10 <= DR("PosTop") Then
                        Max1 = DR("PosTop")
                        i0 += 1
                    End If
                    DR("PosTop2") = i0
                End If
            Next

            ' The same banding is repeated horizontally on a copy sorted by left and then top,
            ' giving PosLeft2 as a column index with the same 10-unit tolerance.
            Dim DT2_2 As DataTable = DT2_1.Clone
            DV = New DataView(DT2_1)
            DV.Sort = "PosLeft,PosTop"
            For Each DRV In DV
                DT2_2.ImportRow(DRV.Row)
            Next

            Dim Max2 As Integer = -50
            Dim i3 As Integer = 0
            For Each DR In DT2_2.Rows
                If Not IsDBNull(DR("PosLeft")) Then
                    If Max2 + 10 <= DR("PosLeft") Then
                        Max2 = DR("PosLeft")
                        i3 += 1
                    End If
                    DR("PosLeft2") = i3
                End If
            Next

            ' The final order is line by line, then column by column, which is the order the JSP
            ' cells are written in. Controls without a position are left out of the layout.
            DT2 = DT2_2.Clone
            DV = New DataView(DT2_2)
            DV.Sort = "PosTop2,PosLeft2"
            DV.RowFilter = "PosTop2 IS NOT NULL AND PosLeft2 IS NOT NULL"
            For Each DRV In DV
                DT2.ImportRow(DRV.Row)
            Next

            ' Converted type, converted name and style class are filled only after filtering and
            ' sorting, so every row of the final work table carries them.
            For Each DR In DT2.Rows
                DR("CtrlTyAF") = GetCtrlType(DR)
                DR("CtrlNaAF") = GetConvertCtrlName(DR)
                DR("Style") = GetStyleName(DR)
            Next

            ' WorkDT receives a copy, which ConvertToSource reads later and into which it writes
            ' Colspan values.
            WorkDT = DT2.Copy()

            Return True

        Catch ex As Exception

            ' Any exception, such as a missing control row or a malformed Point or Size text, is
            ' shown in a message box and reported as False; the reader is also closed here in case
            ' the failure happened while reading.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If sw IsNot Nothing Then sw.Close()
            If sr IsNot Nothing Then sr.Close()
            Return False

        End Try


    End Function

    'フィールドタイプを取得
    Private Function GetCtrlType(ByVal dr As DataRow) As String

        ' Maps a work row to the kind of JSP element it becomes. A non-empty NextPage takes
        ' priority and yields "Link"; otherwise the declared type is matched by its ending. Any
        ' other type becomes "Label2" when the unknown-to-label option on frmToJava is checked,
        ' else an empty string, which no emitter handles, so the control gets an empty cell and no
        ' field.
        Dim retStr As String
        Dim ctrlType As String = dr("CtrlType")
        Dim nextPage As String = dr("NextPage")

        retStr = ""
        If nextPage.Length <> 0 Then
            retStr = "Link"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.Button") Then
            retStr = "Button"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.Label") Then
            retStr = "Label"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.TextBox") Then
            retStr = "TextBox"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.RadioButton") Then
            retStr = "RadioButton"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.CheckBox") Then
            retStr = "CheckBox"
        ElseIf frmToJava.chkOutputUnknownToLabel.Checked Then
            retStr = "Label2"
        Else
            retStr = ""
        End If

        Return retStr

    End Function

    'フィールドタイプを取得
    Private Function GetStyleName(ByVal dr As DataRow) As String

        ' Picks the class written as styleClass: links and plain labels get a caption class, every
        ' other control gets an empty string, which mkStrJspProperty then leaves out.
        Dim retStr As String
        Dim ctrlType As String = dr("CtrlType")
        Dim nextPage As String = dr("NextPage")

        retStr = ""
        If nextPage.Length <> 0 Then
            retStr = "LinkCaption"
        ElseIf ctrlType.EndsWith("System.Windows.Forms.Label") Then
            retStr = "LabelCaption"
        Else
            retStr = ""
        End If

        Return retStr

    End Function

    'クラス名からサブIDを取得
    Private Function GetConvSubID(ByVal strClassName As String) As String

        Dim DR1 As DataRow
        Dim ary1() As DataRow
        Dim retStr As String

        ' The filter turns the usual LIKE around: the class name is the literal and each row's
        ' Before plus "%" is the pattern, so rows whose Before is a prefix of the class name
        ' match. With Before "FRM1" and class "FRM1001", that row's After1 becomes the sub ID;
        ' with no match the class name itself is used.
        retStr = strClassName

        '「exNameConvDT1（大ネーム）」の前方一致の変換元画面IDがある場合
        ary1 = exNameConvDT1.Select("'" & retStr & "' like Before + '%'")
        If ary1.Length > 0 Then
            DR1 = ary1(0)
            retStr = DR1("After1")
        End If

        ' StrConv with Narrow turns full-width characters into half-width ones, so mapping values
        ' written in full-width form still give half-width package and path segments.
        Return StrConv(retStr, VbStrConv.Narrow)

    End Function

    'クラス名から変換後の画面名を取得
    Private Function GetConvGamenID(ByVal strClassName As String) As String

        Dim DR1 As DataRow
        Dim ary1() As DataRow
        Dim retStr As String

        retStr = strClassName
        '「exNameConvDT1（大ネーム）」に変換元画面IDがある場合
        ary1 = exNameConvDT1.Select("'" & retStr & "' like Before + '%'")
        If ary1.Length > 0 Then
            DR1 = ary1(0)
            ' Unlike GetConvSubID, only the matched text is swapped: Before "FRM" with After2 "GM"
            ' turns "FRM001" into "GM001". Replace changes every occurrence of Before, not just
            ' the leading one.
            retStr = retStr.Replace(DR1("Before"), DR1("After2"))
        End If

        Return StrConv(retStr, VbStrConv.Narrow)

    End Function

    ''' <summary>
    ''' Gives the Java-side field name for a control. RecordSelector types get a fixed name, a name
    ''' listed exactly in exNameConvDT2's Before column takes that row's After1, and any other name
    ''' is kept. Controls mapped to the same name later share one ActionForm field, because
    ''' mkStrAcForm1 and mkStrAcForm2 emit each name once.
    ''' </summary>
    Private Function GetConvertCtrlName(ByVal dr As DataRow, Optional ByVal stCN As String = "CtrlName") As String
        Dim DR1 As DataRow
        Dim ary1() As DataRow
        Dim retStr As String
        Dim ctrlType As String
        Dim ctrlName As String

        ctrlType = dr("CtrlType")
        ctrlName = dr("CtrlName")

        retStr = ctrlName

        If ctrlType.EndsWith(".RecordSelector") Then
            retStr = "PRecSelector"
            Return retStr
        End If

        '「exNameConvDT2（コントロール置換）」に該当ワードがあるか調査
        ary1 = exNameConvDT2.Select("Before = '" & ctrlName & "'")
        If ary1.Length > 0 Then
            DR1 = ary1(0)
            retStr = DR1("After1")
        End If

        Return retStr

    End Function

    '   コントロールの定義部分を取得
    Private Function GetDefineArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        ' Collects every line of the whole file, not only of InitializeComponent, that has "
        ' WithEvents " with text before it. The lines are trimmed into a fresh work table returned
        ' through OutputDt, and the table passed in is discarded.
        Try

            Dim OutputDt2 As DataTable
            Dim flg0 As Boolean
            Dim DR As DataRow

            OutputDt2 = New DataTable
            flg0 = False

            '      コントロール定義用のワークテーブルを定義
            DefineWorkTable(OutputDt2)

            '      最初はコメント以外を元に定義部分であることを判定する
            For Each DR In InputDt.Rows
                ' The pattern needs a space on both sides, so a trimmed line must start with a
                ' modifier, as in "Friend WithEvents Button1 As ..."; a line beginning with
                ' "WithEvents" does not match.
                If Regex.IsMatch(DR(0).ToString.Trim, "^.* WithEvents .*$") Then    '.NET対応
                    flg0 = True
                Else
                    flg0 = False
                End If
                If flg0 Then
                    OutputDt2.ImportRow(DR)
                    ' The imported row's first column is overwritten with the trimmed text so the
                    ' space split in ConvertToWorkTable finds the name as the third word;
                    ' indentation would otherwise add empty leading words.
                    OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0) = OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0).ToString.Trim
                End If
            Next

            OutputDt = OutputDt2

            Return True

        Catch ex As System.Exception
            OutputDt = Nothing
            Return False
        End Try


    End Function

    '   カスタマイズ（InitializeComponent関数先頭行〜アペンド）を取得
    Private Function GetCustomArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        Try

            Dim OutputDt2 As DataTable
            Dim flg0 As Boolean
            Dim DR As DataRow

            ' Copies the lines strictly between "Private Sub InitializeComponent()" and the next
            ' line that trims to "End Sub", each trimmed; the header and End Sub lines are left
            ' out. A file without that header gives an empty table and True.
            OutputDt2 = InputDt.Clone
            flg0 = False

            For Each DR In InputDt.Rows
                If DR(0).ToString.Contains("Private Sub InitializeComponent()") Then
                    flg0 = True
                ElseIf flg0 AndAlso DR(0).ToString.Trim = "End Sub" Then
                    ' Only an End Sub met while inside the method ends the capture; End Sub lines
                    ' of methods before InitializeComponent are ignored, and a later matching
                    ' header would start a new capture.
                    flg0 = False
                ElseIf flg0 Then
                    OutputDt2.ImportRow(DR)
                    OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0) = OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0).ToString.Trim
                End If
            Next

            OutputDt = OutputDt2
            Return True

        Catch ex As System.Exception
            OutputDt = Nothing
            Return False
        End Try

    End Function

    '   アペンド（Me.Controls.Add(XXX)〜）を取得
    Private Function GetAppendArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean

        ' Builds a table of parent-child pairs from every ".Controls.Add" line in the file and
        ' gives each pair the Location of its parent, which ConvertToWorkTable adds to the child's
        ' own position. By index the columns are 0 text, 1 BaseName, 2 CtrlName, 3 PosLeft and 4
        ' PosTop.
        Try

            Dim OutputDt2 As DataTable
            Dim flg0, flg1 As Boolean
            Dim DR As DataRow
            Dim ary0() As String
            Dim strBaseName As String
            Dim ary1() As String
            Dim i As Integer

            OutputDt2 = InputDt.Clone
            '      アペンドエリア内部であることを表すフラグ
            flg0 = False
            '      アペンドエリア２行目以降であることを表すフラグ
            flg1 = False

            '      OutputDt2に必要なカラムを追加
            OutputDt2.Columns.Add("BaseName", GetType(String))
            OutputDt2.Columns.Add("CtrlName", GetType(String))
            OutputDt2.Columns.Add("PosLeft", GetType(Integer))
            OutputDt2.Columns.Add("PosTop", GetType(Integer))

            '      アペンドエリアを検索し、OutputDtに取り込む
            ' （エリア２行目以降にLocation情報がある）
            For Each DR In InputDt.Rows
                ' Only Add lines are imported; flg1 stays set after such a line until the next
                ' ".Location" line, which is taken as the position of the parent of the Add lines
                ' just read.
                If DR(0).ToString.Contains(".Controls.Add") Then
                    flg0 = True
                    flg1 = True
                Else
                    flg0 = False
                End If
                If flg0 Then
                    OutputDt2.ImportRow(DR)
                    OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0) = OutputDt2.Rows(OutputDt2.Rows.Count - 1)(0).ToString.Trim
                    '            Basename、Namename取得（先頭行）
                    ary0 = DR(0).ToString.Trim.Split(New Char() {"("c})
                    If ary0.Length >= 2 Then
                        ' "Me.GroupBox1.Controls.Add(Me.Button1)" splits at "(" into
                        ' "Me.GroupBox1.Controls.Add" and "Me.Button1)", giving BaseName
                        ' "GroupBox1" and CtrlName "Button1"; "Me.Controls.Add(Me.Button1)" leaves
                        ' BaseName "Me".
                        OutputDt2.Rows(OutputDt2.Rows.Count - 1)(1) = ary0(0).Replace(".Controls.Add", "").Replace("Me.", "")
                        OutputDt2.Rows(OutputDt2.Rows.Count - 1)(2) = ary0(1).Replace(")", "").Replace("Me.", "")
                    End If
                End If
                ' The first Location line after a run of Add lines is parsed like a Point:
                ' "Me.GroupBox1.Location = New System.Drawing.Point(16, 24)" gives 16 and 24,
                ' written to the last Add row. This pairing assumes the parent's Location follows
                ' its Add calls.
                If flg1 And DR(0).ToString.Contains(".Location") Then
                    '            Location取得（2行目以降）
                    ary1 = DR(0).ToString.Split(New Char() {"("c})(1).Split(New Char() {")"c})(0).Split(New Char() {","c})
                    strBaseName = OutputDt2.Rows(OutputDt2.Rows.Count - 1)(1)
                    OutputDt2.Rows(OutputDt2.Rows.Count - 1)(3) = ary1(0)
                    OutputDt2.Rows(OutputDt2.Rows.Count - 1)(4) = ary1(1)
                    flg1 = False
                    ' Walking back from the row before the last, each preceding row with the same
                    ' BaseName gets the same offset, and the walk stops at the first row with
                    ' another parent. With three Add lines into GroupBox1, all three rows get (16,
                    ' 24).
                    For i = OutputDt2.Rows.Count - 2 To 0 Step -1
                        If OutputDt2.Rows(i)(1) <> strBaseName Then
                            Exit For
                        Else
                            OutputDt2.Rows(i)(3) = ary1(0)
                            OutputDt2.Rows(i)(4) = ary1(1)
                        End If
                    Next

                End If
            Next

            OutputDt = OutputDt2

            Return True

        Catch ex As System.Exception
            OutputDt = Nothing
            Return False
        End Try

    End Function


    '変換実行前のチェック
    Public Overrides Function ConvertExecCheck(ByVal checkFilePaths As Object(,)) As Boolean


        ' Only checks that the first entry holds a path and an Encoding or Nothing. A non-Encoding
        ' object makes the cast throw, and a null path makes ToString throw; either way the check
        ' returns False, and otherwise it returns True.
        Try


            Dim cdPath As String = checkFilePaths(0, 0).ToString
            Dim cdEncode As Encoding = DirectCast(checkFilePaths(0, 1), Encoding)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    'VB.net 課題ソース　→　課題ファイル　へ変換（画面遷移コード除く）
    Public Overrides Function ConvertToSource() As Boolean


        ' Writes five files from WorkDT and ClassNames, so ConvertToWorkTable must have run first:
        ' StrutsConfig1.txt and StrutsConfig2.txt with the form-bean and action entries, the JSP
        ' under pages\sub ID, and the ActionForm and Action classes under the package folders.
        ' Every path starts at the JavaSource folder below the base path typed on frmToJava. File
        ' and folder errors are not caught here and reach the caller.
        Dim strDirPath As String = frmToJava.txtDirOutputBase.Text & "\" & "JavaSource"
        Dim ary1() As String
        Dim strPackage As String
        Dim strPackagePath As String
        Dim strAfterClassNameLower As String
        Dim strAfterClassNameUpper As String
        Dim strAfterClassNameLowerFirstUpper As String
        Dim strJspClass As String
        Dim strViewClass As String
        '       現在作成中の帳票が「対象顧客一覧」でTrue、他一般ならFalse
        Dim bolMode301 As Boolean
        '       Mode301用
        Dim strActionFormType As String
        Dim strActionClass As String
        Dim s1 As String
        Dim s2 As String
        Dim s3 As String
        Dim s4 As String
        Dim s5 As String

        Dim i0 As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim j1 As Integer
        Dim j2 As Integer
        Dim DR As DataRow
        Dim end1 As Integer
        Dim s7 As String
        Dim DR2 As DataRow
        Dim s9 As String

        ' The package is the base package text plus the sub ID and always ends with a dot, so
        ' later code appends "ActionForm" or "ActionClass" directly; base "aa.bb." with sub ID
        ' "S1" gives "aa.bb.S1.".
        strPackage = frmToJava.txtNewPackageName.Text.Trim & ClassNames.strSubID & "."

        ' For a converted screen name "gm001A" the three forms are "Gm001a", "gm001a" and
        ' "GM001A". The upper-case form names the Java classes and the form bean, and the
        ' lower-case form names the action path and the JSP file.
        strAfterClassNameLowerFirstUpper = UCase(Left(ClassNames.strClassNameAF, 1)) & LCase(Mid(ClassNames.strClassNameAF, 2))
        strAfterClassNameLower = LCase(ClassNames.strClassNameAF)
        strAfterClassNameUpper = UCase(ClassNames.strClassNameAF)

        ' Class names are the upper-case screen name with fixed endings, for example
        ' "GM001A_AcClass" for the Action and "GM001A_AcForm" for the ActionForm; the
        ' struts-config entries below refer to exactly these names.
        strJspClass = strAfterClassNameUpper & "_AcClass"
        strViewClass = strAfterClassNameUpper & "_AcForm"

        s1 = "BaseLayout02"

        bolMode301 = False

        s2 = ""       'StrutsConfig1用
        s3 = ""       'StrutsConfig2用

        ' Resets the field that mkStrAcForm1 and mkStrAcForm2 share to skip duplicate names. It
        ' holds names separated by "|", each followed by "*|" once its accessors are written, as
        ' in "|txtName|*|", so each call to ConvertToSource starts with no names recorded.
        OutputAcFormHistroyString = "|"

        '-------------------------------------------
        ''JSPソース
        '-------------------------------------------
        s9 = ""
        s4 = ""
        s5 = ""

        ' With an empty work table the JSP gets only its directives and the ActionForm has no
        ' members, but all files are still written.
        If WorkDT.Rows.Count <> 0 Then

            j1 = 0
            j2 = 0
            ' end1 becomes the highest column index in use, that is, the number of columns the
            ' table spans.
            end1 = 0
            '
            For i1 = 0 To WorkDT.Rows.Count - 1
                DR = WorkDT.Rows(i1)
                i2 = Common.ValNum(DR("PosLeft2"))
                If end1 < i2 Then end1 = i2
            Next

            DR = WorkDT.Rows(0)
            j1 = Common.ValNum(DR("PosTop2"))
            For i1 = 0 To WorkDT.Rows.Count - 1
                ' Colspan is the distance to the next cell's column index. If that is negative,
                ' because the next control starts a new line further left or this is the last row,
                ' the cell stretches to the last column instead. With end1 5 and columns 1 and 3
                ' on one line followed by column 2 on the next, the spans are 2 and 5 - 3 + 1 = 3;
                ' two controls in the same column band give 0.
                If i1 + 1 = WorkDT.Rows.Count Then
                    WorkDT.Rows(i1)("Colspan") = -1
                Else
                    WorkDT.Rows(i1)("Colspan") = Common.ValNum(WorkDT.Rows(i1 + 1)("PosLeft2")) - Common.ValNum(WorkDT.Rows(i1)("PosLeft2"))
                End If

                If WorkDT.Rows(i1)("Colspan") < 0 Then
                    WorkDT.Rows(i1)("Colspan") = end1 - Common.ValNum(WorkDT.Rows(i1)("PosLeft2")) + 1
                End If
            Next

            s9 = ""
            s9 = s9 & "<html:html>" & vbCrLf
            s9 = s9 & "<head>" & vbCrLf
            s9 = s9 & "<title></title>" & vbCrLf
            s9 = s9 & "</head>" & vbCrLf
            s9 = s9 & "<body>" & vbCrLf & vbCrLf
            s9 = s9 & "<" & strStrutsHtmlCustomTag & ":form action=""/" & strAfterClassNameLower & """>" & vbCrLf
            s9 = s9 & "<table border=""0"">" & vbCrLf
            s9 = s9 & "    <tr>" & vbCrLf

            ' Empty cells fill the columns to the left of a line's first control. Column 2 needs
            ' one plain empty cell, column 3 or more gets one empty cell spanning PosLeft2 - 1
            ' columns, and column 1 needs none; later lines repeat this below.
            If Common.ValNum(WorkDT.Rows(0)("PosLeft2")) = 2 Then
                s9 = s9 & "        <td></td>" & vbCrLf
            Else
                If Common.ValNum(WorkDT.Rows(0)("PosLeft2")) <> 1 Then
                    s9 = s9 & "        <td colspan=""" & Common.ValNum(WorkDT.Rows(0)("PosLeft2")) - 1 & """></td>" & vbCrLf
                End If
            End If

            For Each DR2 In WorkDT.Rows
                ' A change of row band closes the current table row and opens a new one; j1 starts
                ' at the first row's band, so no empty row is opened before the first cell.
                If j1 <> Common.ValNum(DR2("PosTop2")) Then
                    j1 = Common.ValNum(DR2("PosTop2"))
                    s9 = s9 & "    </tr>" & vbCrLf
                    s9 = s9 & "    <tr>" & vbCrLf

                    If Common.ValNum(DR2("PosLeft2")) = 2 Then
                        s9 = s9 & "        <td></td>" & vbCrLf
                    Else
                        If Common.ValNum(DR2("PosLeft2")) <> 1 Then
                            s9 = s9 & "        <td colspan=""" & Common.ValNum(DR2("PosLeft2")) - 1 & """></td>" & vbCrLf
                        End If
                    End If
                End If

                ' Field and accessor text are gathered in the same pass as the cells, so members
                ' appear in screen order. mkStrAcForm1 must run before mkStrAcForm2 for the same
                ' row, because the second looks for the "*|" mark after the name the first
                ' recorded.
                s4 = s4 & mkStrAcForm1(DR2)
                s5 = s5 & mkStrAcForm2(DR2)

                ' Spans of 0 or 1 write a plain cell; only spans of 2 or more write a colspan
                ' attribute.
                If Common.ValNum(DR2("Colspan")) >= 2 Then
                    s9 = s9 & "        <td colspan=""" & DR2("Colspan") & """>"
                Else
                    s9 = s9 & "        <td>"
                End If

                s9 = s9 & mkStrJspObj(DR2) & "</td>" & vbCrLf
            Next

            s9 = s9 & "    </tr>" & vbCrLf
            s9 = s9 & "</table>" & vbCrLf
            s9 = s9 & "</" & strStrutsHtmlCustomTag & ":form>" & vbCrLf
            s9 = s9 & vbCrLf & "</body>" & vbCrLf
            s9 = s9 & "</html:html>" & vbCrLf

        End If

        Directory.CreateDirectory(strDirPath)

        ' Because the package ends with a dot, splitting "aa.bb.S1." gives a last empty part that
        ' the loop skips; the loop creates "\aa", "\aa\bb" and "\aa\bb\S1" under JavaSource one
        ' level at a time.
        ary1 = Split(strPackage, ".")
        strPackagePath = ""

        For i0 = 0 To UBound(ary1) - 1 Step 1
            strPackagePath = strPackagePath & "\" & ary1(i0)
            Directory.CreateDirectory(strDirPath & strPackagePath)
        Next

        ' The form bean is named after the upper-case screen name plus "Form" and typed as the
        ' generated ActionForm class; the action entry below uses the same bean name.
        s2 = "<form-bean name=""" & strAfterClassNameUpper & "Form"" type=""" & strPackage & "ActionForm." & strViewClass & """ />"

        FileWrite(s2 & vbCrLf, strDirPath & "\" & "StrutsConfig1.txt")

        s3 = ""
        ' The action path is the lower-case screen name, matching the form action written into the
        ' JSP, and both the input and the success forward point to the JSP file written below.
        s3 = s3 & "<action path=""/" & strAfterClassNameLower & """" & vbCrLf
        s3 = s3 & "        name=""" & strAfterClassNameUpper & "Form""" & vbCrLf
        s3 = s3 & "        type=""" & strPackage & "ActionClass." & strJspClass & """" & vbCrLf
        s3 = s3 & "        validate=""true""" & vbCrLf
        s3 = s3 & "        input=""/pages/" & ClassNames.strSubID & "/" & strAfterClassNameLower & ".jsp"">" & vbCrLf
        s3 = s3 & "    <forward name=""success"" path=""/pages/" & ClassNames.strSubID & "/" & strAfterClassNameLower & ".jsp""/>" & vbCrLf
        s3 = s3 & "</action>" & vbCrLf

        FileWrite(s3, strDirPath & "\" & "StrutsConfig2.txt")

        Directory.CreateDirectory(strDirPath & "\" & "pages")
        Directory.CreateDirectory(strDirPath & "\" & "pages" & "\" & ClassNames.strSubID)
        s3 = ""
        s3 = s3 & "<%@ page contentType=""text/html; charset=UTF-8"" %>" & vbCrLf
        ' The taglib directive follows the tag prefix in strStrutsHtmlCustomTag: one prefix gets
        ' its own taglib URI, and any other value gets the standard Struts HTML taglib with prefix
        ' "html".
        If strStrutsHtmlCustomTag.Equals("html-tec") Then
            s3 = s3 & "<%@ taglib uri=""/tec-tags/struts-html-tec"" prefix=""html-tec"" %>" & vbCrLf
        Else
            s3 = s3 & "<%@ taglib uri=""http://struts.apache.org/tags-html"" prefix=""html"" %>" & vbCrLf
        End If
        s3 = s3 & vbCrLf
        s3 = s3 & "<!-- " & strAfterClassNameLower & ".jsp -->" & vbCrLf
        s3 = s3 & vbCrLf
        s3 = s3 & s9 & vbCrLf
        s3 = s3 & vbCrLf

        ' The JSP body is the table markup built above, wrapped in the page directive, the taglib
        ' directive and a comment naming the file.
        Common.FileWrite(s3, strDirPath & "\" & "pages" & "\" & ClassNames.strSubID & "\" & strAfterClassNameLower & ".jsp")

        '-------------------------------------------
        ''ActionFormソース
        '-------------------------------------------
        s7 = ""
        strActionFormType = "TecBaseActionForm"
        If bolMode301 = True Then
            strActionFormType = "TecReportActionForm"
        End If

        Directory.CreateDirectory(strDirPath & strPackagePath & "\" & "ActionForm")
        s7 = ""
        ' The ActionForm class gets one private String field per distinct converted name, followed
        ' by its getter and setter, in the order the cells were written.
        s7 = s7 & "package " & strPackage & "ActionForm;" & vbCrLf & vbCrLf
        s7 = s7 & "import org.apache.struts.action.*;" & vbCrLf & vbCrLf
        s7 = s7 & "// " & strViewClass & ".java" & vbCrLf & vbCrLf
        s7 = s7 & "@SuppressWarnings(""serial"")" & vbCrLf
        s7 = s7 & "public class " & strViewClass & " extends ActionForm {" & vbCrLf & vbCrLf
        s7 = s7 & s4 & vbCrLf & vbCrLf
        s7 = s7 & s5 & vbCrLf & vbCrLf
        s7 = s7 & vbCrLf & vbCrLf
        s7 = s7 & "}" & vbCrLf & vbCrLf
        Common.FileWrite(s7, strDirPath & strPackagePath & "\" & "ActionForm" & "\" & strViewClass & ".java")

        '-------------------------------------------
        ''ActionClassソース
        '-------------------------------------------
        '他の記述と微妙に異なる.        
        strActionClass = ""
        Directory.CreateDirectory(strDirPath & strPackagePath & "\" & "ActionClass")

        ' When bolMode301 is True, the Action extends a report base class and overrides
        ' execute_makeCSV with a sample query whose rows are written to a CSV file; otherwise a
        ' plain Action is written.
        If bolMode301 Then
            strActionClass = ""
            strActionClass = strActionClass & "package " & strPackage & "ActionClass;" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "import java.io.BufferedWriter;" & vbCrLf
            strActionClass = strActionClass & "import java.io.FileWriter;" & vbCrLf
            strActionClass = strActionClass & "import java.sql.ResultSet;" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strActionClass = strActionClass & "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionForm;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionForward;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "import jp.tec.common.TecDbAccess;" & vbCrLf
            strActionClass = strActionClass & "import jp.tec.common.TecReportActionClass;" & vbCrLf & vbCrLf

            strActionClass = strActionClass & "import " & strPackage & "ActionForm." & strViewClass & ";" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "// " & strJspClass & ".java" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "public class " & strJspClass & " extends TecReportActionClass {" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "    //execute_makeCSVをオーバーライド" & vbCrLf
            strActionClass = strActionClass & "    public ActionForward execute_makeCSV(" & vbCrLf
            strActionClass = strActionClass & "        ActionMapping mapping," & vbCrLf
            strActionClass = strActionClass & "        ActionForm form," & vbCrLf
            strActionClass = strActionClass & "        HttpServletRequest request," & vbCrLf
            strActionClass = strActionClass & "        HttpServletResponse response)" & vbCrLf
            strActionClass = strActionClass & "    throws Exception {" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "        //変数の定義" & vbCrLf
            strActionClass = strActionClass & "        String retForwardName = ""success"";" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "        //フォームの変換" & vbCrLf
            strActionClass = strActionClass & "        " & strViewClass & " acForm = (" & strViewClass & ")form;" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "        //DB検索" & vbCrLf
            strActionClass = strActionClass & "        TecDbAccess db = new TecDbAccess();" & vbCrLf
            strActionClass = strActionClass & "        String strSQL = ""select * from [MT_TEST] Order by [ID]"";" & vbCrLf
            strActionClass = strActionClass & "        ResultSet rs = db.select(strSQL);" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "        //検索結果をループして、CSVﾌｧｲﾙの文字列を生成" & vbCrLf
            strActionClass = strActionClass & "        String sOut = """";" & vbCrLf
            strActionClass = strActionClass & "        if (rs != null) {" & vbCrLf
            strActionClass = strActionClass & "            while (rs.next()) {" & vbCrLf
            strActionClass = strActionClass & "                sOut = sOut + rs.getString(""ID"") + "","" + rs.getString(""Name"") + tec.sCrLf;" & vbCrLf
            strActionClass = strActionClass & "            }" & vbCrLf
            strActionClass = strActionClass & "            rs.close();" & vbCrLf
            strActionClass = strActionClass & "        }" & vbCrLf
            strActionClass = strActionClass & "        db.close();" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "        //CSVﾌｧｲﾙの出力" & vbCrLf
            strActionClass = strActionClass & "        //(この関数が呼ばれた時点でログインIDと帳票IDでCSVファイル出力先は決定しています)" & vbCrLf
            strActionClass = strActionClass & "        //(特に問題が無ければ、そのまま使ってください。差し替えは一応可能です)" & vbCrLf
            strActionClass = strActionClass & "        BufferedWriter bw = new BufferedWriter(new FileWriter(acForm.getReportFiles().getCSVFilePath()));" & vbCrLf
            strActionClass = strActionClass & "        bw.write(sOut);" & vbCrLf
            strActionClass = strActionClass & "        bw.write(sOut);  //追記可能" & vbCrLf
            strActionClass = strActionClass & "        bw.flush();" & vbCrLf
            strActionClass = strActionClass & "        bw.close();" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "        return mapping.findForward(retForwardName);" & vbCrLf
            strActionClass = strActionClass & "    }" & vbCrLf
            strActionClass = strActionClass & vbCrLf & vbCrLf
            strActionClass = strActionClass & "}" & vbCrLf & vbCrLf

        Else

            ' The plain Action's execute only forwards to "success", with the form cast left as a
            ' comment in the generated code, so the generated action leads back to its own JSP.
            strActionClass = ""
            strActionClass = strActionClass & "package " & strPackage & "ActionClass;" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strActionClass = strActionClass & "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionForm;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionForward;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strActionClass = strActionClass & "import org.apache.struts.action.*;" & vbCrLf
            strActionClass = strActionClass & vbCrLf
            strActionClass = strActionClass & "// " & strJspClass & ".java" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "public class " & strJspClass & " extends Action {" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "    //executeをオーバーライド" & vbCrLf
            strActionClass = strActionClass & "    public ActionForward execute(" & vbCrLf
            strActionClass = strActionClass & "        ActionMapping mapping," & vbCrLf
            strActionClass = strActionClass & "        ActionForm form," & vbCrLf
            strActionClass = strActionClass & "        HttpServletRequest request," & vbCrLf
            strActionClass = strActionClass & "        HttpServletResponse response)" & vbCrLf
            strActionClass = strActionClass & "    throws Exception {" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "        //変数の定義" & vbCrLf
            strActionClass = strActionClass & "        String retForwardName = ""success"";" & vbCrLf & vbCrLf
            strActionClass = strActionClass & "        //フォームの変換" & vbCrLf
            strActionClass = strActionClass & "        //" & strViewClass & " acForm = (" & strViewClass & ")form;" & vbCrLf & vbCrLf & vbCrLf
            strActionClass = strActionClass & "        return mapping.findForward(retForwardName);" & vbCrLf
            strActionClass = strActionClass & "    }" & vbCrLf
            strActionClass = strActionClass & vbCrLf & vbCrLf
            strActionClass = strActionClass & "}" & vbCrLf & vbCrLf

        End If

        ' Both variants go to the same file, the upper-case name plus "_AcClass.java" in the
        ' ActionClass folder of the package path.
        Common.FileWrite(strActionClass, strDirPath & strPackagePath & "\" & "ActionClass" & "\" & strJspClass & ".java")

        Return True

    End Function


    ''' <summary>
    ''' Returns one ActionForm field line for a row, or an empty string when the name was already
    ''' emitted or the converted type gets no field. The check wraps the name in bars, so "txt" is
    ''' not mistaken for "txtName", and the trailing comment on each field line keeps the designer
    ''' control name.
    ''' </summary>
    Private Function mkStrAcForm1(ByVal dr As DataRow) As String
        Dim retStr As String

        retStr = ""

        If OutputAcFormHistroyString.IndexOf("|" & ValStr(dr("CtrlNaAF")) & "|") <> -1 Then
            Return ""
        End If

        Select Case ValStr(dr("CtrlTyAF"))
                'VB	MCC
                'Button	:forms.button
                'ComboBox	:select
                'DateTimePicker	:forms.datetime
                'Graph	:forms.graph
                'GridView	:datagrid
                'HiddenField	:hidden
                'ImageButton	:forms.image
                'Label	        :text
                'LinkButton	    :link
                'TextBox	:text-area
            Case "TextBox", "Password", "Hidden", "ComboBox", "CheckBox", "RadioButton",
                    "Label", "Button", "Label2"
                'フィールド作成
                retStr = retStr & "    private String " & dr("CtrlNaAF") & ";" & vbTab & vbTab & "// " & dr("CtrlName") & vbCrLf
                ' The name is appended after the "|" already at the end, so "|" becomes
                ' "|txtName|", which mkStrAcForm2 then completes with "*|".
                OutputAcFormHistroyString = OutputAcFormHistroyString & dr("CtrlNaAF") & "|"
        End Select

        Return retStr

    End Function

    ''' <summary>
    ''' Returns the getter and setter for a row's field, skipping names whose accessors are already
    ''' written. It has to follow mkStrAcForm1 for the same row, so that the "*|" it appends lands
    ''' right after the name mkStrAcForm1 just recorded.
    ''' </summary>
    Private Function mkStrAcForm2(ByVal dr As DataRow) As String

        Dim retStr As String
        Dim cpName As String

        ' Only the first letter is upper-cased, so the field "txtName" gets getTxtName and
        ' setTxtName, the JavaBean accessors that the JSP property attribute "txtName" relies on.
        cpName = UCase(Left(ValStr(dr("CtrlNaAF")), 1)) & Mid(ValStr(dr("CtrlNaAF")), 2)

        retStr = ""

        ' The check looks for "|name|*|", which exists only once both the field and the accessors
        ' for that name have been written.
        If OutputAcFormHistroyString.IndexOf("|" & ValStr(dr("CtrlNaAF")) & "|*|") <> -1 Then
            Return ""
        End If

        Select Case ValStr(dr("CtrlTyAF"))
                'VB	MCC
                'Button	:forms.button
                'ComboBox	:select
                'DateTimePicker	:forms.datetime
                'Graph	:forms.graph
                'GridView	:datagrid
                'HiddenField	:hidden
                'ImageButton	:forms.image
                'Label	        :text
                'LinkButton	    :link
                'TextBox	:text-area
            Case "TextBox", "Password", "Hidden", "ComboBox", "CheckBox", "RadioButton",
                    "Label", "Button", "Label2"

                'getメソッド作成
                retStr = retStr & "    public String get" & cpName & "() {" & vbCrLf

                retStr = retStr & "        return " & dr("CtrlNaAF") & ";" & vbCrLf

                retStr = retStr & "    }" & vbCrLf

                'setメソッド作成
                retStr = retStr & "    public void set" & cpName & "(String " & dr("CtrlNaAF") & ") {" & vbCrLf

                retStr = retStr & "        this." & dr("CtrlNaAF") & " = " & dr("CtrlNaAF") & ";" & vbCrLf

                retStr = retStr & "    }" & vbCrLf
                OutputAcFormHistroyString = OutputAcFormHistroyString & "*|"
        End Select

        Return retStr

    End Function

    'jsp出力
    Private Function mkStrJspObj(ByVal dr As DataRow) As String

        ' Builds the JSP tag for one cell from the converted type, using the tag prefix in
        ' strStrutsHtmlCustomTag; a type with no branch yields an empty string, leaving the cell
        ' empty. Width comes from the designer Size and is written as an inline style only when
        ' positive.
        Dim s4 As String
        Dim s7 As String

        s4 = ""    'タグ先頭部分
        s7 = ""    'style用の変数

        'タグ追加
        If dr("CtrlTyAF") = "Label" Then

            ' Labels become read-only text inputs bound to their field, showing the designer
            ' caption as value and using the caption style class.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":text"
            s4 = s4 & mkStrJspProperty("property", ValStr(dr("CtrlNaAF")), "String")
            s4 = s4 & mkStrJspProperty("styleClass", ValStr(dr("Style")), "String")

            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & mkStrJspProperty("value", ValStr(dr("Value")), "String")

            'タグ閉じ
            s4 = s4 & " readonly=""true"""
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "Link" Then
            ' Links target the NextPage action and show the caption as the link text.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":link"
            s4 = s4 & mkStrJspProperty("action", ValStr(dr("NextPage")), "String")
            s4 = s4 & mkStrJspProperty("styleClass", ValStr(dr("Style")), "String")

            s4 = s4 & mkStrJspProperty("style", s7, "String")
            'タグ閉じ
            s4 = s4 & ">" & dr("Value") & "</" & strStrutsHtmlCustomTag & ":link>"
        ElseIf dr("CtrlTyAF") = "TextBox" Then
            ' Text boxes become text inputs bound to their field with width and maxlength; the
            ' designer caption is not carried into the tag.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            'タグ追加
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":text"
            s4 = s4 & mkStrJspProperty("property", ValStr(dr("CtrlNaAF")), "String")
            ' maxlength is written only when the Length value is above zero, so a row without one
            ' gets no limit.
            s4 = s4 & mkStrJspProperty("maxlength", ValNum(dr("Length")), "Number")
            s4 = s4 & mkStrJspProperty("style", s7, "String")
            'タグ閉じ
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "Password" Then
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            'タグ追加
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":password"
            s4 = s4 & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            s4 = s4 & mkStrJspProperty("maxlength", dr("Length"), "Number")
            s4 = s4 & mkStrJspProperty("style", s7, "String")
            'タグ閉じ
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "Hidden" Then

            'タグ追加
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":hidden"
            s4 = s4 & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            'タグ閉じ
            s4 = s4 & " />"

        ElseIf dr("CtrlTyAF") = "Submit" Then

            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            'タグ追加
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":submit"
            'ボタンの表示部分を設定。
            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & mkStrJspProperty("value", dr("Value"), "String")

            'タグ閉じ
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "Button" Then

            ' Buttons are bound to their field and show the caption as value.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            'タグ追加
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":button"
            'ボタンの表示部分を設定。
            s4 = s4 & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & mkStrJspProperty("value", dr("Value"), "String")

            'タグ閉じ
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "ButtonDLPV" Then
            ' This tag is bound to the fixed DLFileName property, whatever the row's own name is.
            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":ButtonDLPV"
            s4 = s4 & mkStrJspProperty("property", "DLFileName", "String")
            s4 = s4 & " />"
        ElseIf dr("CtrlTyAF") = "CheckBox" Then

            ' The caption serves both as the submitted value and as the text shown after the box;
            ' radio buttons below follow the same pattern.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":checkbox"
            s4 = s4 & mkStrJspProperty("property", dr("CtrlNaAF"), "String")

            s4 = s4 & mkStrJspProperty("styleClass", ValStr(dr("Style")), "String")

            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & mkStrJspProperty("value", dr("Value"), "String")
            s4 = s4 & ">"
            s4 = s4 & dr("Value")
            s4 = s4 & "</" & strStrutsHtmlCustomTag & ":checkbox>"
        ElseIf dr("CtrlTyAF") = "RadioButton" Then
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":radio"
            s4 = s4 & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            s4 = s4 & mkStrJspProperty("styleClass", ValStr(dr("Style")), "String")
            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & mkStrJspProperty("value", dr("Value"), "String")
            s4 = s4 & ">"
            s4 = s4 & dr("Value")
            s4 = s4 & "</" & strStrutsHtmlCustomTag & ":radio>"
        ElseIf dr("CtrlTyAF") = "Label2" Then
            ' Controls of unknown type appear as read-only text whose value is the converted
            ' control name rather than a caption; the value attribute is written directly, so it
            ' appears even when that name is empty.
            s7 = s7 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            s4 = s4 & "<" & strStrutsHtmlCustomTag & ":text"
            s4 = s4 & mkStrJspProperty("property", ValStr(dr("CtrlNaAF")), "String")
            s4 = s4 & mkStrJspProperty("styleClass", ValStr(dr("Style")), "String")

            s4 = s4 & mkStrJspProperty("style", s7, "String")
            s4 = s4 & " value=""" & dr("CtrlNaAF") & """"

            'タグ閉じ
            s4 = s4 & " readonly=""true"""
            s4 = s4 & " />"
        End If
        mkStrJspObj = s4
        '
    End Function

    ''' <summary>
    ''' Returns a name="value" pair with a leading space, so calls can be chained onto a tag, or an
    ''' empty string to leave the attribute out. A String value that is blank after trimming, or a
    ''' Number value whose Val is 0 or less or not numeric, is left out: ("maxlength", "10",
    ''' "Number") gives maxlength="10", while ("maxlength", "0", "Number") gives nothing.
    ''' </summary>
    Private Function mkStrJspProperty(ByVal str1 As String, ByVal str2 As String, Optional ByVal types As String = "String") As String

        Dim s1 As String

        s1 = ""

        If types.Equals("String") Then
            'Stringの場合・・・""を出力、strに0文字か格納時は指定なしとする。
            If str2.Trim.Length <> 0 Then
                s1 = s1 & " " & str1.Trim & "=""" & str2.Trim & """"
            End If
            '数字の場合・・・値が0の時は指定なしとする
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                s1 = s1 & " " & str1.Trim & "=""" & str2.Trim & """"
            End If
        End If

        Return s1

    End Function
    ''' <summary>
    ''' Returns one CSS declaration, name:value plus unit and a semicolon, with the same omission
    ''' rules as mkStrJspProperty. ("width", "120", "px", "Number") gives "width:120px;", and a zero
    ''' width gives an empty string, which then also drops the style attribute.
    ''' </summary>
    Private Function mkStrJspStyleProperty(ByVal str1 As String, ByVal str2 As String, _
                Optional ByVal str3 As String = "", _
                Optional ByVal types As String = "String") As String

        Dim s1 As String

        s1 = ""

        If types.Equals("String") Then
            'Stringの場合・・・""を出力、strに0文字か格納時は指定なしとする。
            If str2.Trim.Length <> 0 Then
                s1 = s1 & str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
            '数字の場合・・・値が0の時は指定なしとする
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                s1 = s1 & str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
        End If

        Return s1

    End Function


End Class
