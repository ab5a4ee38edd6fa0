' Turns a VB6 form definition into a Struts web screen. ConvertToWorkTable buffers the form text
' and creates one work row per Begin block. The recursive CreateControl then fills each row's
' caption, pixel position and size. Rows are grouped into row and column bands and the result is
' stored in the inherited WorkDT. ConvertToSource reads WorkDT to write a table-based JSP, an
' ActionForm and an Action class, plus two struts-config snippets. ConvertToWorkTable must run
' first, because it also sets the ClassNames values that ConvertToSource uses for every package,
' class and path name.
Imports System.IO

''' <summary>
''' The fields below hold parsing state for one form. ConvertToWorkTable does not reset dblFrameTop,
''' dblFrameLeft or blnFrame, so they return to zero only when every frame's End has undone its own
''' offsets.
''' </summary>
Class VB6toJava
    Inherits ConvertBaseClass

    ''' <summary>
    ''' Pipe-delimited record of names already written into the ActionForm. mkStrAcForm1 appends
    ''' "name|" and mkStrAcForm2 appends "*|", giving for example "|txtA|*|txtB|*|". ConvertToSource
    ''' resets it to "|" before it generates anything.
    ''' </summary>
    Private OutputAcFormHistroyString As String

    ''' <summary>
    ''' The raw form lines, one per row in column 0. ConvertToWorkTable sets this before calling
    ''' CreateControl, and CreateControl and GetControlIndex walk it by row index.
    ''' </summary>
    Dim _InputDt As DataTable

    ''' <summary>
    ''' Name of the control whose block is being parsed. Each CreateControl call copies it into its
    ''' local ctrlName on entry. The Begin branches overwrite it with the child's suffixed name,
    ''' such as Text1_0, just before recursing, so the child's property lines update the child's own
    ''' work row.
    ''' </summary>
    Dim strCtrlName As String = ""
    ''' <summary>
    ''' Running pixel offsets of the enclosing frames. In frame mode each control adds its own
    ''' converted Top or Left here and stores the sum as its position. Its End line subtracts those
    ''' values again.
    ''' </summary>
    Dim dblFrameTop As Double = 0.0
    Dim dblFrameLeft As Double = 0.0
    ''' <summary>
    ''' Set while parsing inside a VB.Frame block. CreateControl raises it when a frame begins and
    ''' clears it after the frame's block returns to a level whose own offsets are both zero.
    ''' </summary>
    Dim blnFrame As Boolean = False

    'Twips<=>Pixel 整数型方式(1pt = 20twip  インチをポイントで表す時の定数 72.0 とcm=72/2.54 から決定)
    ' 設定されたスクリーンの論理ピクセル密度設定(DPI)
    'Windows - コントロールパネル - 表示 - ワイド画面表示(デフォルト)
    '96DPI : 8.50 x 100% = 8.50インチ -> 容量が2倍(1600x1200) -> 12.00 x 125% = 15.00インチ
    '120DPI: 6.75 x 125% = 8.44インチ? -> 容量が2倍               9.60 x 100% =  9.60インチ
    '144DPI: 5.63 x 150% = 8.44インチ? -> 容量が2倍               8.00 x  75% =  6.00インチ
    ' 96DPI 1.333... 約4/3倍 又は 1.25倍
    '120DPI   1.666... 約5/3倍
    'この式(96/1440=6/90)で計算すると デフォルト96DPI 15pixel = 2.5mm の長さ OK
    'この式(1440/96=15/1.5)で計算すると デフォルト96DPI 2.5mm = 15pixel の長さ(ポイントは長さを表すと使用する?)
    Const dblDpiX As Double = 96   'For X
    ''' <summary>
    ''' Both axes use the same density, so MyTwipsToPixelX and MyTwipsToPixelY give equal results
    ''' for equal twips: 1440 twips, one inch, become 96 pixels, and 15 twips become one pixel.
    ''' </summary>
    Const dblDpiY As Double = 96   'For Y

    ''' <summary>
    ''' Returns True without reading or writing anything; this converter produces its output through
    ''' ConvertToWorkTable and ConvertToSource.
    ''' </summary>
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, ByVal inputFileEncode As System.Text.Encoding) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Returns True on success, when ConvertExecCheck rejects the file and when the file has no
    ''' form block. It returns False only when a helper fails or an exception is caught. On the
    ''' reject path isFormClass keeps the value the caller passed, and on the no-form path WorkDT is
    ''' left as it was.
    ''' </summary>
    Public Overrides Function ConvertToWorkTable(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, ByVal inputFileEncode As System.Text.Encoding, ByRef isFormClass As Boolean) As Boolean

        '入出力ファイル
        Dim wr As System.IO.StreamReader = Nothing
        Dim wrout As System.IO.StreamWriter = Nothing

        Dim tmpDt As DataTable
        Dim dtInputList As New DataTable
        Dim strNewFormName As String = ""
        Dim strNewGamenID As String = ""

        Dim dtVB6Center As DataTable
        Dim dtVB6CenterLeft As DataTable
        Dim dvVB6 As DataView

        Dim intLine As Integer

        Dim intPosTop2 As Integer
        Dim intOldPosTop2 As Integer

        Dim intPosLeft2 As Integer
        Dim intOldPosLeft2 As Integer

        Dim dr As DataRow

        Dim PRec1 As DataRow
        Dim PRec2 As DataRow

        Dim Rec1 As DataRowView
        Dim Rec2 As DataRowView

        Dim bottomRec As DataRow

        Try
            'ファイル名の取得
            strNewFormName = ""
            strNewGamenID = ""

            '入力ファイルの各行を読み込む
            If inputFileEncode IsNot Nothing Then
                ' The whole file is buffered into dtInputList first, so every later step works on
                ' row indexes rather than on the stream. With no encoding given, the file is read
                ' as Shift_JIS.
                wr = New StreamReader(inputFilePath, inputFileEncode)
            Else
                wr = New StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            End If
            dtInputList.Columns.Add("Text", GetType(System.String))
            While Not wr.EndOfStream
                dr = dtInputList.NewRow
                dr(0) = wr.ReadLine
                dtInputList.Rows.Add(dr)
            End While
            wr.Close()
            '実行するかのチェック
            Dim chkStr(0, 1) As Object
            chkStr(0, 0) = inputFilePath
            chkStr(0, 1) = inputFileEncode
            If Not ConvertExecCheck(chkStr) Then
                Return True    '今回の処理はスキップするがエラーではない為
            End If

            Dim startLine As Integer = 0

            isFormClass = False
            ' Only the first line that begins with "Begin VB.Form", with no leading blanks, is
            ' used, and its index becomes startLine.
            For intLine = 0 To dtInputList.Rows.Count - 1
                dr = dtInputList.Rows(intLine)
                If dr(0).ToString.StartsWith("Begin VB.Form") Then
                    Dim ss() As String = dr(0).ToString.Split(" "c)
                    ' The second-to-last space-separated token is taken. A line "Begin VB.Form
                    ' Form1 " with a trailing blank splits into four parts, the last one empty,
                    ' and so yields Form1.
                    strNewFormName = ss(ss.Length - 2)

                    'グローバル変数にコントロール名をコピー
                    Me.strCtrlName = strNewFormName

                    isFormClass = True
                    startLine = intLine
                    Exit For
                End If
            Next

            ' Files with no form block end here with True, before any work table is built.
            If Not isFormClass Then
                Return True
            End If


            '新しい画面の短文ID名を取得(例：Login, M101S2)
            strNewGamenID = GetConvGamenID(strNewFormName)

            'グローバル変数に格納(フォームID)
            ClassNames.strClassName = strNewFormName
            ' ConvertToSource reads these shared values to name the package folder, the classes,
            ' the bean, the action path and the JSP file.
            ClassNames.strClassNameAF = strNewGamenID
            ClassNames.strSubID = GetConvSubID(strNewFormName)


            'VB6でコントロールの値を定義している箇所をコントロール関連Creatが使用する
            '作業用テーブルに格納する
            tmpDt = New DataTable
            ' DefineWorkTable supplies the column layout. GetDefineArea then replaces tmpDt with
            ' its own table, which holds one row per Begin line already suffixed with the control
            ' index.
            DefineWorkTable(tmpDt)
            '対象行の取得
            If Not GetDefineArea(dtInputList, tmpDt) Then
                '実行エラー
                Return False
            End If

            'VB6初期化部分よりコントロールコントロール名とタイプを取得する
            _InputDt = dtInputList

            ' Each row's text has the form "Begin VB.<Type> <Name>_<Index>". Token 2 is the
            ' suffixed name and the part after the dot in token 1 is the type, so "Begin
            ' VB.TextBox Text1_2" gives CtrlName Text1_2 and CtrlType TextBox. A line with fewer
            ' than three tokens throws and is reported by the Catch below.
            For Each drDef As DataRow In tmpDt.Rows

                Dim cName As String

                cName = drDef("Text").ToString()
                Dim linebuf() As String = cName.Split(" "c)
                drDef("CtrlName") = linebuf(2).ToString()
                drDef("CtrlType") = linebuf(1).ToString.Split("."c)(1)
                ' These are set to empty strings rather than left as DBNull, so GetCtrlType and
                ' GetStyleName can assign NextPage directly to a String variable.
                drDef("Value") = ""
                drDef("NextPage") = ""
                drDef("GroupName") = ""

            Next

            ' Parsing starts on the line after "Begin VB.Form", and CreateControl moves startLine
            ' forward by reference. A False result means an exception inside CreateControl, for
            ' example a property line for a control name that has no work row.
            startLine = startLine + 1
            If Not CreateControl(strNewFormName, "VB.Form", startLine, tmpDt) Then
                '実行エラー
                Return False
            End If

            '↓intPosTop2用の綺麗なコピーを作る
            dtVB6Center = tmpDt.Clone()
            dvVB6 = New DataView(tmpDt)
            dvVB6.Sort = "PosTop,PosLeft"
            For Each Rec1 In dvVB6
                dtVB6Center.ImportRow(Rec1.Row)
            Next

            ' Rows are grouped into row bands. A new band starts when a top is at least 10 pixels
            ' below the top that opened the current band, and PosTop2 is the band number. Tops 0,
            ' 5, 12 and 30 give bands 1, 1, 2 and 3, since 5 < 0+10, 12 >= 0+10 and 30 >= 12+10.
            ' Starting at -50 lets any top from -40 upward open band 1. Rows without PosTop get no
            ' band.
            intPosTop2 = -50
            intOldPosTop2 = 0

            For Each PRec1 In dtVB6Center.Rows
                If IsDBNull(PRec1("PosTop")) = True Then
                Else
                    If (intPosTop2 + 10) <= PRec1("PosTop") Then
                        intPosTop2 = PRec1("PosTop")
                        intOldPosTop2 = intOldPosTop2 + 1
                    End If
                    PRec1("PosTop2") = intOldPosTop2
                End If
            Next

            '↓intPosLeft2用の綺麗なコピーを作る
            dtVB6CenterLeft = dtVB6Center.Clone()
            dvVB6 = New DataView(dtVB6Center)
            dvVB6.Sort = "PosLeft,PosTop"
            For Each Rec2 In dvVB6
                dtVB6CenterLeft.ImportRow(Rec2.Row)
            Next

            intPosLeft2 = -50
            intOldPosLeft2 = 0
            For Each PRec2 In dtVB6CenterLeft.Rows
                If IsDBNull(PRec2("PosLeft")) = True Then
                Else
                    If (intPosLeft2 + 10) <= PRec2("PosLeft") Then
                        intPosLeft2 = PRec2("PosLeft")
                        intOldPosLeft2 = intOldPosLeft2 + 1
                    End If
                    PRec2("PosLeft2") = intOldPosLeft2
                End If
            Next

            ' The final order is row band, then column band. ConvertToSource walks WorkDT in this
            ' order and opens a new tr each time PosTop2 changes. Rows without a position are
            ' left out of the layout.
            tmpDt = dtVB6CenterLeft.Clone()

            dvVB6 = New DataView(dtVB6CenterLeft)
            dvVB6.Sort = "PosTop2,PosLeft2"
            ' Rows for blocks that CreateControl skips, such as unsupported control types, never
            ' receive a position, so the filter drops them here.
            dvVB6.RowFilter = "PosTop2 IS NOT NULL AND PosLeft2 IS NOT NULL"

            '↓tmpDtを行と列の位置順に並べる
            For Each Rec1 In dvVB6
                tmpDt.ImportRow(Rec1.Row)
            Next

            '出力用のコントロール種別、名前、スタイルの設定
            For Each bottomRec In tmpDt.Rows
                bottomRec("CtrlTyAF") = GetCtrlType(bottomRec)
                bottomRec("CtrlNaAF") = GetConvertCtrlName(bottomRec)
                bottomRec("Style") = GetStyleName(bottomRec)
            Next


            ' Copy gives the base class its own table, so later changes to tmpDt would not reach
            ' WorkDT.
            WorkDT = tmpDt.Copy()
            Return True

        Catch ex As Exception

            ' Any exception is shown to the user and turned into False. The partly built tables
            ' are discarded and WorkDT keeps its previous content.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            If wrout IsNot Nothing Then
                wrout.Close()
            End If
            If wr IsNot Nothing Then
                wr.Close()
            End If

            Return False

        End Try

    End Function

    ''' <summary>
    ''' The order of the tests matters. NextPage wins over the type, and RadioButton is tested
    ''' before Button because "RadioButton" also ends with "Button". Any other type, such as the
    ''' Panel that CreateControl records for frames, becomes Label2 when the unknown-to-label option
    ''' on frmToJava is checked, and an empty type otherwise.
    ''' </summary>
    Private Function GetCtrlType(ByVal dr As DataRow) As String
        Dim strCT As String = dr("CtrlType")
        Dim strNP As String = dr("NextPage")

        GetCtrlType = ""

        If strNP.Length <> 0 Then
            GetCtrlType = "Link"
        ElseIf strCT.EndsWith("RadioButton") Then
            GetCtrlType = "RadioButton"
        ElseIf strCT.EndsWith("Button") Then
            GetCtrlType = "Button"
        ElseIf strCT.EndsWith("Label") Then
            GetCtrlType = "Label"
        ElseIf strCT.EndsWith("TextBox") Then
            GetCtrlType = "TextBox"
        ElseIf strCT.EndsWith("CheckBox") Then
            GetCtrlType = "CheckBox"

            'VB6の不明コントロールとして出力する
        ElseIf frmToJava.chkOutputUnknownToLabel.Checked Then
            GetCtrlType = "Label2"
        Else
            GetCtrlType = ""
        End If

        Return GetCtrlType
    End Function

    ''' <summary>
    ''' Only links and labels get a CSS class name. When this returns empty, mkStrJspObj leaves the
    ''' styleClass attribute out.
    ''' </summary>
    Private Function GetStyleName(ByVal dr As DataRow) As String
        Dim strCT As String = dr("CtrlType")
        Dim strNP As String = dr("NextPage")

        GetStyleName = ""

        If strNP.Length <> 0 Then
            GetStyleName = "LinkCaption"
        ElseIf strCT.EndsWith("Label") Then
            GetStyleName = "LabelCaption"
        Else
            GetStyleName = ""
        End If

        Return GetStyleName
    End Function

    ''' <summary>
    ''' Finds the first name-conversion row whose Before value is a prefix of the class name; the
    ''' filter tests the name LIKE Before followed by %. That row's After1 replaces the whole name,
    ''' and with no match the class name itself is used. The result is narrowed, turning full-width
    ''' characters into half-width ones. It becomes the package segment and the JSP folder name.
    ''' </summary>
    Private Function GetConvSubID(ByVal strClassName As String) As String
        Dim drs As DataRow
        Dim drss() As DataRow
        Dim appendConvName As String

        Dim resultGandSID As String


        '画面名を変換する(フォームIDの変換)条件に一致する為を検索する
        appendConvName = strClassName
        drss = exNameConvDT1.Select("'" & appendConvName & "' like Before + '%'")
        If drss.Length > 0 Then
            drs = drss(0)
            appendConvName = drs("After1")
        End If

        resultGandSID = StrConv(appendConvName, VbStrConv.Narrow)
        GetConvSubID = resultGandSID
    End Function

    ''' <summary>
    ''' Uses the same prefix lookup as GetConvSubID but keeps the rest of the name, replacing the
    ''' Before text with After2. With Before "frm" and After2 "F", "frmLogin" becomes "FLogin".
    ''' String.Replace changes every occurrence, not only the leading one. ConvertToSource upper-
    ''' and lower-cases the narrowed result for class, bean and path names.
    ''' </summary>
    Private Function GetConvGamenID(ByVal strClassName As String) As String
        Dim drs As DataRow
        Dim drss() As DataRow
        Dim appendConvName As String

        Dim resultGandSID As String


        '画面名を変換する(フォームIDの変換)条件に一致する為を検索する
        appendConvName = strClassName
        drss = exNameConvDT1.Select("'" & appendConvName & "' like Before + '%'")
        If drss.Length > 0 Then
            drs = drss(0)
            appendConvName = appendConvName.Replace(drs("Before"), drs("After2"))
        End If

        resultGandSID = StrConv(appendConvName, VbStrConv.Narrow)
        GetConvGamenID = resultGandSID
    End Function

    ''' <summary>
    ''' Record-selector types map to the fixed name PRecSelector. Other controls take After1 from
    ''' the first exact match on Before in the control-name table. Otherwise they keep their
    ''' suffixed work name, so Text1_0 with no entry stays Text1_0 as the Java field and JSP
    ''' property.
    ''' </summary>
    Private Function GetConvertCtrlName(ByVal dr As DataRow, Optional ByVal stCN As String = "CtrlName") As String
        Dim strCT As String = dr("CtrlType")
        Dim strCN As String = dr("CtrlName")

        GetConvertCtrlName = strCN
        If strCT.EndsWith("RecordSelector") Then
            GetConvertCtrlName = "PRecSelector"
        Else
            '対象行の取得
            Dim drs() As DataRow = exNameConvDT2.Select("Before = '" & strCN & "'")
            If drs.Length > 0 Then
                GetConvertCtrlName = drs(0)("After1")
            End If
        End If

        Return GetConvertCtrlName

    End Function

    ''' <summary>
    ''' Builds one row per line whose trimmed text starts with "Begin " followed by a blank, so
    ''' BeginProperty lines are left out. Each row stores the trimmed line plus "_0". A later line
    ''' starting with "Index" rewrites the most recent row: the two characters "_0" are cut and "_"
    ''' plus the value after "=" is added. So "Begin VB.TextBox Text1" followed by "Index = 2" ends
    ''' as "Begin VB.TextBox Text1_2". An Index line before any Begin throws, and the result is
    ''' False with OutputDt set to Nothing.
    ''' </summary>
    Private Function GetDefineArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Dim tmpDt As DataTable
        Dim dr As DataRow
        Dim blnIsTargetRow As Boolean

        Try
            tmpDt = New DataTable
            blnIsTargetRow = False
            DefineWorkTable(tmpDt)

            'NCF(定義部分と初期化:AllDに振り分け)
            For Each dr In InputDt.Rows
                If System.Text.RegularExpressions.Regex.IsMatch(dr(0).ToString.Trim, _
                  "^Begin .*$") Then
                    blnIsTargetRow = True
                Else
                    blnIsTargetRow = False
                End If

                '"Begin"行
                If blnIsTargetRow = True Then
                    tmpDt.ImportRow(dr)
                    ' Trimming first keeps a trailing blank on the Begin line from ending up in
                    ' front of the suffix, which the later split on blanks would otherwise break.
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0) = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Trim & "_0"
                End If

                'インデックスの取得
                If System.Text.RegularExpressions.Regex.IsMatch(dr(0).ToString.Trim, _
                  "^Index") = True Then
                    blnIsTargetRow = True
                Else
                    blnIsTargetRow = False
                End If

                'コントロール名へインデックス番号を連結
                If blnIsTargetRow = True Then
                    ' Removing the last two characters undoes the "_0" added above before the real
                    ' index is attached, so the suffix matches what GetControlIndex returns for
                    ' the same block.
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0) = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Substring(0, tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Length - 2)
                    '"Index = n"行内のnをコントロール名に連結
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0) = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Trim & "_" & dr(0).ToString.Trim.Split("="c)(1).Trim
                End If
            Next

            OutputDt = tmpDt
            Return True

        Catch ex As Exception

            OutputDt = Nothing
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Collects, trimmed, the lines strictly between a line containing "Private Sub
    ''' InitializeComponent()" and the next line that trims to "End Sub"; neither marker line is
    ''' kept. The output has the same schema as the input. On an exception OutputDt is Nothing and
    ''' the result is False.
    ''' </summary>
    Private Function GetCustomArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Dim tmpDt As DataTable
        Dim dr As DataRow
        Dim blnIsTargetRow As Boolean

        Try
            tmpDt = InputDt.Clone
            blnIsTargetRow = False

            '変数定義部の全てと、変数初期化部をはじく
            For Each dr In InputDt.Rows
                If dr(0).ToString.Contains("Private Sub InitializeComponent()") Then
                    blnIsTargetRow = True
                ElseIf blnIsTargetRow Then
                    If dr(0).ToString.Trim = "End Sub" Then
                        blnIsTargetRow = False
                    End If
                    If blnIsTargetRow = True Then
                        tmpDt.ImportRow(dr)
                        tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0) = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Trim
                    End If
                End If
            Next

            OutputDt = tmpDt
            Return True

        Catch ex As Exception

            OutputDt = Nothing
            Return False

        End Try

    End Function

    Private Function GetAppendArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Dim tmpDt As DataTable
        Dim dr As DataRow
        Dim tmpStr() As String
        Dim strFirstControlName As String
        Dim blnIsTargetRow As Boolean
        Dim blnGetPos As Boolean
        Dim tmpPos() As String
        Dim intCnt As Integer = 0

        Try
            ' The clone keeps the input's columns and then adds four more. With a one-column
            ' input, indexes 1 to 4 below are BaseName, CtrlName, PosLeft and PosTop.
            tmpDt = InputDt.Clone
            blnIsTargetRow = False
            blnGetPos = False
            'フレーム情報を格納する列を追加
            tmpDt.Columns.Add("BaseName", GetType(System.String))
            tmpDt.Columns.Add("CtrlName", GetType(System.String))
            tmpDt.Columns.Add("PosLeft", GetType(System.Int32))
            tmpDt.Columns.Add("PosTop", GetType(System.Int32))

            'ParentControll名とItem名を分割する
            For Each dr In InputDt.Rows
                If dr(0).ToString.Contains(".Controls.Add") Then
                    blnIsTargetRow = True
                    blnGetPos = True
                Else
                    blnIsTargetRow = False
                End If

                If blnIsTargetRow Then
                    tmpDt.ImportRow(dr)
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0) = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(0).ToString.Trim
                    ' With a line such as "Me.Panel1.Controls.Add(Me.Label1)", splitting on "("
                    ' separates the parent side from the child side. Removing ".Controls.Add",
                    ' "Me." and ")" leaves Panel1 as the base name and Label1 as the control name.
                    tmpStr = dr(0).ToString.Trim.Split("("c)
                    If tmpStr.Length >= 2 Then 'パース完了
                        tmpDt.Rows(tmpDt.Rows.Count - 1).Item(1) = tmpStr(0).Replace(".Controls.Add", "").Replace("Me.", "")
                        tmpDt.Rows(tmpDt.Rows.Count - 1).Item(2) = tmpStr(1).Replace(")", "").Replace("Me.", "")
                    End If
                End If

                ' Every Controls.Add line raises blnGetPos, and one Location line lowers it, so
                ' only the first Location line after a run of Add lines is used. "Point(12, 40)"
                ' splits into "12" and " 40", which become PosLeft and PosTop of the last added
                ' row.
                If blnGetPos And dr(0).ToString.Contains(".Location") Then

                    'Locationの取得
                    tmpPos = dr(0).ToString.Split("("c)(1).Split(")"c)(0).Split(","c)
                    strFirstControlName = tmpDt.Rows(tmpDt.Rows.Count - 1).Item(1)
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(3) = tmpPos(0)
                    tmpDt.Rows(tmpDt.Rows.Count - 1).Item(4) = tmpPos(1)

                    blnGetPos = False

                    ' The same position is then copied backwards to earlier rows while they share
                    ' the last row's parent name, stopping at the first row with a different
                    ' parent. Every consecutive Add into one container therefore gets that
                    ' Location.
                    For intCnt = (tmpDt.Rows.Count - 2) To 0 Step -1
                        If tmpDt.Rows(intCnt)(1) = strFirstControlName Then
                            tmpDt.Rows(intCnt)(3) = tmpPos(0)
                            tmpDt.Rows(intCnt)(4) = tmpPos(1)
                        Else
                            Exit For
                        End If
                    Next
                End If
            Next

            OutputDt = tmpDt
            Return True

        Catch ex As Exception

            OutputDt = Nothing
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Reads the path and the encoding from row 0 and returns True. False comes only when that read
    ''' throws, for example when the first cell is Nothing or the second holds something other than
    ''' an Encoding. ConvertToWorkTable treats False as "skip this file".
    ''' </summary>
    Public Overrides Function ConvertExecCheck(ByVal checkFilePaths(,) As Object) As Boolean

        Try
            Dim strTmpInputPath As String
            Dim TmpCodeEncode As System.Text.Encoding

            strTmpInputPath = checkFilePaths(0, 0).ToString
            TmpCodeEncode = CType(checkFilePaths(0, 1), System.Text.Encoding)

            Return True

        Catch ex As Exception

            Return False

        End Try


    End Function

    ''' <summary>
    ''' Writes five files under &lt;output base&gt;\JavaSource: two struts-config snippets, the JSP
    ''' under pages\&lt;SubID&gt;, and the ActionForm and Action sources under the package folders.
    ''' The names must agree. The JSP form action and the action path are "/" plus the lower-case
    ''' screen ID, the form-bean name is the upper-case ID plus "Form", and the bean and action
    ''' types name the generated classes. There is no Try, so I/O errors reach the caller.
    ''' </summary>
    Public Overrides Function ConvertToSource() As Boolean

        'MyBeanClass用
        Dim strTmp As String
        Dim strTmpWork As String
        Dim strTmpWork2 As String

        'ロジック変換用
        Dim strOutputDir As String

        Dim intCntMa As Integer
        Dim intWork As Integer
        Dim intPosTop2 As Integer

        Dim strJspTemplateFile As String
        Dim strAFClass1 As String
        Dim strACClass As String
        Dim strJspView As String
        Dim strActForm1 As String
        Dim strActForm2 As String

        Dim aryPackName As String()
        Dim strPackageNameList As String
        Dim strPackagePath As String

        Dim strJsp_ActionClass As String
        Dim strJsp_ActionForm As String

        Dim strCamelClassNameAF As String
        Dim strLowerCamelClassNameAF As String
        Dim strUpperClassNameAF As String

        'アクションフォームを設定するディレクトリとファイルパスを作成
        strOutputDir = frmToJava.txtDirOutputBase.Text & "\JavaSource"

        'パッケージ名の作成
        strTmpWork = frmToJava.txtNewPackageName.Text.Trim() + ClassNames.strSubID + "."

        strCamelClassNameAF = UCase(Left(ClassNames.strClassNameAF, 1)) + LCase(Mid(ClassNames.strClassNameAF, 2))
        ' With screen ID m101s2 these give m101s2 and M101S2. The upper form names the classes,
        ' such as M101S2_AcForm and M101S2_AcClass, and the bean; the lower form names the action
        ' path and the JSP file.
        strLowerCamelClassNameAF = LCase(ClassNames.strClassNameAF)
        strUpperClassNameAF = UCase(ClassNames.strClassNameAF)

        'AFのjspとAFとACで使用(全て同じであるべき)
        strJsp_ActionClass = strUpperClassNameAF & "_AcClass"
        strJsp_ActionForm = strUpperClassNameAF & "_AcForm"

        'テンプレートのベースタイプの設定
        strJspTemplateFile = "BaseLayout02"

        'レポートクラスであるか？
        Dim isReportClass As Boolean = False

        strPackageNameList = ""
        strTmp = ""

        ' The reset limits the duplicate check in mkStrAcForm1 and mkStrAcForm2 to names from this
        ' screen.
        OutputAcFormHistroyString = "|"

        strJspView = ""

        strActForm1 = ""
        strActForm2 = ""

        ' With an empty WorkDT, strJspView stays empty, but every file below is still written and
        ' the JSP then holds only its directives and comment.
        If WorkDT.Rows.Count <> 0 Then

            'プリント用、Struts用調整（中央寄せ）
            '横の合計を求める(Strutsの各行の属性「colspan」を求める為)
            Dim PosLeft2Count As Integer
            Dim PosLeft2Max As Integer
            Dim ControlRec As DataRow
            intPosTop2 = 0
            PosLeft2Max = 0
            ' PosLeft2Max is the rightmost column band, which is the table width in cells used to
            ' stretch the last cell of each row.
            For PosLeft2Count = 0 To WorkDT.Rows.Count - 1

                ControlRec = WorkDT.Rows(PosLeft2Count)
                intWork = Common.ValNum(ControlRec.Item("PosLeft2"))

                If PosLeft2Max < intWork Then
                    PosLeft2Max = intWork
                End If

            Next

            ' Seeding with the first row's band keeps the first control from opening an extra tr,
            ' since the first tr is written before the loop.
            intPosTop2 = Common.ValNum(WorkDT.Rows(0)("PosTop2"))

            '同じ行の場合は、下のColspanのRowは、上のRowの位置を取る
            For PosLeft2Count = 0 To WorkDT.Rows.Count - 1
                If PosLeft2Count + 1 = WorkDT.Rows.Count Then
                    WorkDT.Rows(PosLeft2Count)("Colspan") = -1
                Else
                    WorkDT.Rows(PosLeft2Count)("Colspan") = Common.ValNum(WorkDT.Rows(PosLeft2Count + 1)("PosLeft2")) - Common.ValNum(WorkDT.Rows(PosLeft2Count)("PosLeft2"))
                End If

                If WorkDT.Rows(PosLeft2Count)("Colspan") < 0 Then
                    '行末は右端までの差分を出力する
                    WorkDT.Rows(PosLeft2Count)("Colspan") = PosLeft2Max - Common.ValNum(WorkDT.Rows(PosLeft2Count)("PosLeft2")) + 1
                End If
            Next

            strJspView = ""
            strJspView = strJspView & "<html:html>" & vbCrLf
            strJspView = strJspView & "<head>" & vbCrLf
            strJspView = strJspView & "<title></title>" & vbCrLf
            strJspView = strJspView & "</head>" & vbCrLf
            strJspView = strJspView & "<body>" & vbCrLf & vbCrLf
            strJspView = strJspView & "<" & Common.strStrutsHtmlCustomTag & ":form action=" & """" & "/" & strLowerCamelClassNameAF & """" & ">" & vbCrLf

            strJspView = strJspView & "<table border=""0"">" & vbCrLf
            strJspView = strJspView & "    <tr>" & vbCrLf
            ' A row whose first control is in column band k first gets an empty cell covering
            ' columns 1 to k-1. That is a single empty td for k=2, a td with colspan k-1 for
            ' larger k (k=4 writes colspan="3"), and nothing for k=1.
            If Common.ValNum(WorkDT.Rows(0)("PosLeft2")) = 2 Then
                strJspView = strJspView & "        <td></td>" & vbCrLf
            ElseIf Common.ValNum(WorkDT.Rows(0)("PosLeft2")) <> 1 Then
                '先頭への空白だしが必要↑
                strJspView = strJspView & "        <td colspan=" & """" & (Common.ValNum(WorkDT.Rows(0)("PosLeft2")) - 1) & """>" & "</td>" & vbCrLf
            End If

            For Each ControlRec In WorkDT.Rows()

                '行が異なる場合はtrを切り分け
                If intPosTop2 <> Common.ValNum(ControlRec("PosTop2")) Then
                    intPosTop2 = Common.ValNum(ControlRec("PosTop2"))
                    strJspView = strJspView & "    </tr>" & vbCrLf
                    strJspView = strJspView & "    <tr>" & vbCrLf

                    If Common.ValNum(ControlRec("PosLeft2")) = 2 Then
                        strJspView = strJspView & "        <td></td>" & vbCrLf
                    ElseIf Common.ValNum(ControlRec("PosLeft2")) <> 1 Then
                        '先頭への空白だしが必要
                        strJspView = strJspView & "        <td colspan=" & """" & (Common.ValNum(ControlRec("PosLeft2")) - 1) & """>" & "</td>" & vbCrLf
                    End If

                End If

                'actionFormの生成
                strActForm1 = strActForm1 & mkStrAcForm1(ControlRec)
                strActForm2 = strActForm2 & mkStrAcForm2(ControlRec)

                ' A Colspan of 0 or 1 gives a plain td.
                If Common.ValNum(ControlRec("Colspan")) >= 2 Then
                    strJspView = strJspView & "        <td colspan=" & """" & ControlRec("Colspan") & """>"
                Else
                    strJspView = strJspView & "        <td>"
                End If
                strJspView = strJspView & mkStrJspObj(ControlRec) & "</td>" & vbCrLf

            Next

            strJspView = strJspView & "    </tr>" & vbCrLf
            strJspView = strJspView & "</table>" & vbCrLf
            strJspView = strJspView & "</" & Common.strStrutsHtmlCustomTag & ":form>" & vbCrLf
            strJspView = strJspView & vbCrLf & "</body>" & vbCrLf
            strJspView = strJspView & "</html:html>" & vbCrLf

        End If

        ' CreateDirectory also creates missing parent folders and does nothing when the folder
        ' already exists.
        System.IO.Directory.CreateDirectory(strOutputDir)

        'パッケージ名の分解
        aryPackName = Split(strTmpWork, ".")

        strPackagePath = ""
        For intCntMa = 0 To UBound(aryPackName) - 1
            strPackagePath = strPackagePath & "\" & aryPackName(intCntMa)
            System.IO.Directory.CreateDirectory(strOutputDir & strPackagePath)
        Next

        'Web用の記述作成-----Struts-config.xmlへのコピー用
        'AFクラスを追記
        strPackageNameList = "<form-bean name=" & Chr(34) & strUpperClassNameAF & "Form" & Chr(34) & " type=" & Chr(34) & strTmpWork & "ActionForm" & "." & strJsp_ActionForm & Chr(34) & " />"
        Common.FileWrite(strPackageNameList & vbCrLf, strOutputDir & "\StrutsConfig1.txt")

        'ACクラスを追記
        'コントロールIDを元にあてはめる
        'と、jspファイル名
        'AFクラス名
        'actionConfigに格納
        strTmp = ""
        strTmp = strTmp & "<action path=" & """" & "/" & strLowerCamelClassNameAF & """" & vbCrLf
        strTmp = strTmp & "        name=" & Chr(34) & strUpperClassNameAF & "Form" & Chr(34) & vbCrLf
        strTmp = strTmp & "        type=" & Chr(34) & strTmpWork & "ActionClass" & "." & strJsp_ActionClass & Chr(34) & vbCrLf

        strTmp = strTmp & "        validate=" & Chr(34) & "true" & Chr(34) & vbCrLf
        ' Both input and the success forward point at the JSP written below, pages/<SubID>/<lower
        ' ID>.jsp, so Struts redisplays the same screen after a validation failure and after
        ' normal completion.
        strTmp = strTmp & "        input=""/pages/" & ClassNames.strSubID & "/" & strLowerCamelClassNameAF & ".jsp"">" & vbCrLf
        strTmp = strTmp & "    <forward name=" & Chr(34) & "success" & Chr(34) & " path=" & Chr(34) & "/pages/" & ClassNames.strSubID & "/" & strLowerCamelClassNameAF & ".jsp" & Chr(34) & "/>" & vbCrLf
        strTmp = strTmp & "</action>" & vbCrLf
        Common.FileWrite(strTmp, strOutputDir & "\StrutsConfig2.txt")

        'Jspの処理-------
        System.IO.Directory.CreateDirectory(strOutputDir & "\pages")
        System.IO.Directory.CreateDirectory(strOutputDir & "\pages\" & ClassNames.strSubID)
        '
        strTmp = ""
        strTmp = strTmp & "<%@ page contentType=" & Chr(34) & "text/html; charset=UTF-8" & Chr(34) & " %>" & vbCrLf
        ' The taglib URI and prefix depend on the configured custom tag prefix. When it does not
        ' match, the standard Struts HTML library is declared under the prefix "html".
        If strStrutsHtmlCustomTag.Equals("html-zaldefen") Then
            strTmp = strTmp & "<%@ taglib uri=" & Chr(34) & "/zaldefen-tags/struts-html-zaldefen" & Chr(34) & " prefix=" & Chr(34) & "html-zaldefen" & Chr(34) & " %>" & vbCrLf
        Else
            strTmp = strTmp & "<%@ taglib uri=" & Chr(34) & "http://struts.apache.org/tags-html" & Chr(34) & " prefix=" & Chr(34) & "html" & Chr(34) & " %>" & vbCrLf
        End If
        strTmp = strTmp & vbCrLf
        strTmp = strTmp & "<!-- " & strLowerCamelClassNameAF & ".jsp -->" & vbCrLf
        strTmp = strTmp & vbCrLf
        strTmp = strTmp & strJspView & vbCrLf
        strTmp = strTmp & vbCrLf

        'Jspのソースを出力する
        Common.FileWrite(strTmp, strOutputDir & "\pages\" & ClassNames.strSubID & "\" & strLowerCamelClassNameAF & ".jsp")

        'ロジック-----
        '
        ' AF作成----------------------------------------------------------------------------
        strAFClass1 = ""

        strTmpWork2 = "ZaldefenBaseActionForm"
        If isReportClass Then
            strTmpWork2 = "ZaldefenReportActionForm"
        End If

        ' The ActionForm goes to <package folders>\ActionForm with a package name ending in
        ' ".ActionForm", so the folder and the package agree. Its body is the fields from
        ' mkStrAcForm1 followed by the accessors from mkStrAcForm2.
        System.IO.Directory.CreateDirectory(strOutputDir & strPackagePath & "\ActionForm")
        strAFClass1 = ""
        strAFClass1 = strAFClass1 & "package " & strTmpWork & "ActionForm" & ";" & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & "import org.apache.struts.action.*;" & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & "// " & strJsp_ActionForm & ".java" & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & "@SuppressWarnings(" & Chr(34) & "serial" & Chr(34) & ")" & vbCrLf
        strAFClass1 = strAFClass1 & "public class " & strJsp_ActionForm & " extends ActionForm {" & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & strActForm1 & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & strActForm2 & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & vbCrLf & vbCrLf
        strAFClass1 = strAFClass1 & "}" & vbCrLf & vbCrLf

        Common.FileWrite(strAFClass1, strOutputDir & strPackagePath & "\ActionForm\" & strJsp_ActionForm & ".java")

        '
        ' AC作成---------------------------------------------------
        '
        strACClass = ""
        System.IO.Directory.CreateDirectory(strOutputDir & strPackagePath & "\ActionClass")
        ' Both Action templates return the "success" forward, which the action mapping above
        ' points back at this screen's JSP. The non-report template keeps the form cast only as a
        ' commented line.
        If isReportClass Then
            strACClass = ""
            strACClass = strACClass & "package " & strTmpWork & "ActionClass" & ";" & vbCrLf & vbCrLf
            strACClass = strACClass & "import java.io.BufferedWriter;" & vbCrLf
            strACClass = strACClass & "import java.io.FileWriter;" & vbCrLf
            strACClass = strACClass & "import java.sql.ResultSet;" & vbCrLf & vbCrLf
            strACClass = strACClass & "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strACClass = strACClass & "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionForm;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionForward;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "import jp.zaldefen.common.ZaldefenDbAccess;" & vbCrLf
            strACClass = strACClass & "import jp.zaldefen.common.ZaldefenReportActionClass;" & vbCrLf & vbCrLf
            strACClass = strACClass & "import " & strTmpWork & "ActionForm." & strJsp_ActionForm & ";" & vbCrLf & vbCrLf
            strACClass = strACClass & "// " & strJsp_ActionClass & ".java" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "public class " & strJsp_ActionClass & " extends ZaldefenReportActionClass {" & vbCrLf & vbCrLf
            strACClass = strACClass & "    //execute_makeCSVをオーバーライド" & vbCrLf
            strACClass = strACClass & "    public ActionForward execute_makeCSV(" & vbCrLf
            strACClass = strACClass & "        ActionMapping mapping," & vbCrLf
            strACClass = strACClass & "        ActionForm form," & vbCrLf
            strACClass = strACClass & "        HttpServletRequest request," & vbCrLf
            strACClass = strACClass & "        HttpServletResponse response)" & vbCrLf
            strACClass = strACClass & "    throws Exception {" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "        //変数の定義" & vbCrLf
            strACClass = strACClass & "        String retForwardName = " & Chr(34) & "success" & Chr(34) & ";" & vbCrLf & vbCrLf
            strACClass = strACClass & "        //フォームの変換" & vbCrLf
            strACClass = strACClass & "        " & strJsp_ActionForm & " acForm = (" & strJsp_ActionForm & ")form;" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "        //DB検索" & vbCrLf
            strACClass = strACClass & "        ZaldefenDbAccess db = new ZaldefenDbAccess();" & vbCrLf
            strACClass = strACClass & "        String strSQL = " & Chr(34) & "select * from [MT_TEST] Order by [ID]" & Chr(34) & ";" & vbCrLf
            strACClass = strACClass & "        ResultSet rs = db.select(strSQL);" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "        //検索結果をループして、CSVﾌｧｲﾙの文字列を生成" & vbCrLf
            strACClass = strACClass & "        String sOut = " & Chr(34) & Chr(34) & ";" & vbCrLf
            strACClass = strACClass & "        if (rs != null) {" & vbCrLf
            strACClass = strACClass & "            while (rs.next()) {" & vbCrLf
            strACClass = strACClass & "                sOut = sOut + rs.getString(" & Chr(34) & "ID" & Chr(34) & ") + " & Chr(34) & "," & Chr(34) & " + rs.getString(" & Chr(34) & "Name" & Chr(34) & ") + zaldefen.sCrLf;" & vbCrLf
            strACClass = strACClass & "            }" & vbCrLf
            strACClass = strACClass & "            rs.close();" & vbCrLf
            strACClass = strACClass & "        }" & vbCrLf
            strACClass = strACClass & "        db.close();" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "        //CSVﾌｧｲﾙの出力" & vbCrLf
            strACClass = strACClass & "        //(この関数が呼ばれた時点でログインIDと帳票IDでCSVファイル出力先は決定しています)" & vbCrLf
            strACClass = strACClass & "        //(特に問題が無ければ、そのまま使ってください。差し替えは一応可能です)" & vbCrLf
            strACClass = strACClass & "        BufferedWriter bw = new BufferedWriter(new FileWriter(acForm.getReportFiles().getCSVFilePath()));" & vbCrLf
            strACClass = strACClass & "        bw.write(sOut);" & vbCrLf
            strACClass = strACClass & "        bw.write(sOut);  //追記可能" & vbCrLf
            strACClass = strACClass & "        bw.flush();" & vbCrLf
            strACClass = strACClass & "        bw.close();" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "        return mapping.findForward(retForwardName);" & vbCrLf
            strACClass = strACClass & "    }" & vbCrLf
            strACClass = strACClass & vbCrLf & vbCrLf
            strACClass = strACClass & "}" & vbCrLf & vbCrLf
        Else
            strACClass = ""
            strACClass = strACClass & "package " & strTmpWork & "ActionClass" & ";" & vbCrLf & vbCrLf
            strACClass = strACClass & "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strACClass = strACClass & "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionForm;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionForward;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strACClass = strACClass & "import org.apache.struts.action.*;" & vbCrLf
            strACClass = strACClass & vbCrLf
            strACClass = strACClass & "// " & strJsp_ActionClass & ".java" & vbCrLf & vbCrLf
            strACClass = strACClass & "public class " & strJsp_ActionClass & " extends Action {" & vbCrLf & vbCrLf
            strACClass = strACClass & "    //executeをオーバーライド" & vbCrLf
            strACClass = strACClass & "    public ActionForward execute(" & vbCrLf
            strACClass = strACClass & "        ActionMapping mapping," & vbCrLf
            strACClass = strACClass & "        ActionForm form," & vbCrLf
            strACClass = strACClass & "        HttpServletRequest request," & vbCrLf
            strACClass = strACClass & "        HttpServletResponse response)" & vbCrLf
            strACClass = strACClass & "    throws Exception {" & vbCrLf & vbCrLf
            strACClass = strACClass & "        //変数の定義" & vbCrLf
            strACClass = strACClass & "        String retForwardName = " & Chr(34) & "success" & Chr(34) & ";" & vbCrLf & vbCrLf
            strACClass = strACClass & "        //フォームの変換" & vbCrLf
            strACClass = strACClass & "        //" & strJsp_ActionForm & " acForm = (" & strJsp_ActionForm & ")form;" & vbCrLf & vbCrLf & vbCrLf
            strACClass = strACClass & "        return mapping.findForward(retForwardName);" & vbCrLf
            strACClass = strACClass & "    }" & vbCrLf
            strACClass = strACClass & vbCrLf & vbCrLf
            strACClass = strACClass & "}" & vbCrLf & vbCrLf
        End If

        Common.FileWrite(strACClass, strOutputDir & strPackagePath & "\ActionClass\" & strJsp_ActionClass & ".java")

        Return True
    End Function


    ''' <summary>
    ''' Writes a private String field named by CtrlNaAF, with the original CtrlName as a trailing
    ''' comment, for the listed input-like types; Link, Label2 and empty types get nothing. A name
    ''' already in the history string is skipped, so two controls mapped to the same name produce
    ''' one field. Trace: with history "|" and name txtA, the field is written and the history
    ''' becomes "|txtA|".
    ''' </summary>
    Private Function mkStrAcForm1(ByVal dr As DataRow) As String
        Dim retStr As String
        retStr = ""
        If OutputAcFormHistroyString.IndexOf("|" & Common.ValStr(dr("CtrlNaAF")) & "|") <> -1 Then
            mkStrAcForm1 = ""
            Exit Function
        End If
        If Common.ValStr(dr("CtrlTyAF")) = "TextBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Password" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Hidden" _
        Or Common.ValStr(dr("CtrlTyAF")) = "ComboBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "CheckBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "RadioButton" _
        Or Common.ValStr(dr("CtrlTyAf")) = "Label" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Button" _
        Then
            retStr = retStr & "    private String " & dr("CtrlNaAF") & ";" & vbTab & vbTab & "// " & dr("CtrlName") & vbCrLf
            OutputAcFormHistroyString = OutputAcFormHistroyString & dr("CtrlNaAF") & "|"
        End If
        mkStrAcForm1 = retStr
    End Function

    ''' <summary>
    ''' Generates a getter and a setter whose suffix is CtrlNaAF with its first letter upper-cased,
    ''' so txtA gives getTxtA and setTxtA. The "|name|*|" check matches only after both this
    ''' function and mkStrAcForm1 have handled the name. Continuing the trace, "|txtA|" becomes
    ''' "|txtA|*|", and a second txtA row then gets neither a field nor accessors.
    ''' </summary>
    Private Function mkStrAcForm2(ByVal dr As DataRow) As String
        Dim wkStr As String
        Dim CtrlName As String
        CtrlName = UCase(Left(Common.ValStr(dr("CtrlNaAF")), 1)) + Mid(Common.ValStr(dr("CtrlNaAF")), 2)
        wkStr = ""
        If OutputAcFormHistroyString.IndexOf("|" & Common.ValStr(dr("CtrlNaAF")) & "|*|") <> -1 Then
            mkStrAcForm2 = ""
            Exit Function
        End If
        If Common.ValStr(dr("CtrlTyAF")) = "TextBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Password" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Hidden" _
        Or Common.ValStr(dr("CtrlTyAF")) = "ComboBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "CheckBox" _
        Or Common.ValStr(dr("CtrlTyAF")) = "RadioButton" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Label" _
        Or Common.ValStr(dr("CtrlTyAF")) = "Button" _
        Then
            wkStr = wkStr & "    public String get" & CtrlName & "() {" & vbCrLf
            wkStr = wkStr & "        return " & dr("CtrlNaAF") & ";" & vbCrLf
            wkStr = wkStr & "    }" & vbCrLf
            wkStr = wkStr & "    public void set" & CtrlName & "(String " & dr("CtrlNaAF") & ") {" & vbCrLf
            wkStr = wkStr & "        this." & dr("CtrlNaAF") & " = " & dr("CtrlNaAF") & ";" & vbCrLf
            wkStr = wkStr & "    }" & vbCrLf
            OutputAcFormHistroyString = OutputAcFormHistroyString & "*|"
        End If
        mkStrAcForm2 = wkStr
    End Function

    ''' <summary>
    ''' Maps CtrlTyAF to one Struts HTML tag, with optional attributes passed through
    ''' mkStrJspProperty so that blank values and non-positive numbers are left out. A type that
    ''' matches no branch, such as the empty type from GetCtrlType, returns an empty string, and the
    ''' caller writes an empty cell.
    ''' </summary>
    Private Function mkStrJspObj(ByVal dr As DataRow) As String

        Dim TmpStr As String, str2 As String

        TmpStr = ""
        str2 = ""
        ' Labels become read-only text inputs whose value is the caption that CreateControl stored
        ' in Value.
        If dr("CtrlTyAF") = "Label" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":text"
            TmpStr = TmpStr & mkStrJspProperty("property", Common.ValStr(dr("CtrlNaAF")), "String")
            TmpStr = TmpStr & mkStrJspProperty("styleClass", Common.ValStr(dr("Style")), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & mkStrJspProperty("value", Common.ValStr(dr("Value")), "String")
            TmpStr = TmpStr & " readonly=""true"""
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "Link" Then
            ' Links take their action from NextPage and show the caption as the link text.
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":link"
            TmpStr = TmpStr & mkStrJspProperty("action", Common.ValStr(dr("NextPage")), "String")
            TmpStr = TmpStr & mkStrJspProperty("styleClass", Common.ValStr(dr("Style")), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & ">" & dr("Value") & "</" & Common.strStrutsHtmlCustomTag & ":link>"
        ElseIf dr("CtrlTyAF") = "TextBox" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":text"
            TmpStr = TmpStr & mkStrJspProperty("property", Common.ValStr(dr("CtrlNaAF")), "String")
            ' maxlength appears only when Length holds a positive number.
            TmpStr = TmpStr & mkStrJspProperty("maxlength", Common.ValNum(dr("Length")), "Number")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "Password" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":password"
            TmpStr = TmpStr & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            TmpStr = TmpStr & mkStrJspProperty("maxlength", dr("Length"), "Number")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "Hidden" Then
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":hidden"
            TmpStr = TmpStr & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "Submit" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":submit"
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & mkStrJspProperty("value", dr("Value"), "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "Button" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":button"
            TmpStr = TmpStr & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & mkStrJspProperty("value", dr("Value"), "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "ButtonDLPV" Then
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":ButtonDLPV"
            TmpStr = TmpStr & mkStrJspProperty("property", "DLFileName", "String")
            TmpStr = TmpStr & " />"
        ElseIf dr("CtrlTyAF") = "CheckBox" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":checkbox"
            TmpStr = TmpStr & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            TmpStr = TmpStr & mkStrJspProperty("styleClass", Common.ValStr(dr("Style")), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & mkStrJspProperty("value", dr("Value"), "String")
            TmpStr = TmpStr & ">"
            TmpStr = TmpStr & dr("Value")
            TmpStr = TmpStr & "</" & Common.strStrutsHtmlCustomTag & ":checkbox>"
        ElseIf dr("CtrlTyAF") = "RadioButton" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")

            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":radio"
            TmpStr = TmpStr & mkStrJspProperty("property", dr("CtrlNaAF"), "String")
            TmpStr = TmpStr & mkStrJspProperty("styleClass", Common.ValStr(dr("Style")), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            TmpStr = TmpStr & mkStrJspProperty("value", dr("Value"), "String")
            TmpStr = TmpStr & ">"
            TmpStr = TmpStr & dr("Value")
            TmpStr = TmpStr & "</" & Common.strStrutsHtmlCustomTag & ":radio>"
        ElseIf dr("CtrlTyAF") = "Label2" Then
            str2 = str2 & mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            TmpStr = TmpStr & "<" & Common.strStrutsHtmlCustomTag & ":text"
            TmpStr = TmpStr & mkStrJspProperty("property", Common.ValStr(dr("CtrlNaAF")), "String")
            TmpStr = TmpStr & mkStrJspProperty("styleClass", Common.ValStr(dr("Style")), "String")
            TmpStr = TmpStr & mkStrJspProperty("style", str2, "String")
            ' Unrecognised controls show their own property name as the read-only value, so their
            ' place on the page stays visible.
            TmpStr = TmpStr & " value=""" & dr("CtrlNaAF") & """"
            TmpStr = TmpStr & " readonly=""true"""
            TmpStr = TmpStr & " />"
        End If

        mkStrJspObj = TmpStr

    End Function


    ''' <summary>
    ''' "String" attributes are written only when the value is not blank after trimming. "Number"
    ''' attributes are written only when Val reads a positive number, so maxlength "0" or "" is
    ''' dropped while "20" gives maxlength="20" with a leading blank. Any other types value returns
    ''' an empty string.
    ''' </summary>
    Private Function mkStrJspProperty(ByVal str1 As String, ByVal str2 As String, Optional ByVal types As String = "String") As String
        Dim str3 As String
        str3 = ""
        If types.Equals("String") Then
            If str2.Trim.Length <> 0 Then
                str3 = str3 & " " & str1.Trim & "=""" & str2.Trim & """"
            End If
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                str3 = str3 & " " & str1.Trim & "=""" & str2.Trim & """"
            End If
        End If
        mkStrJspProperty = str3
    End Function

    ''' <summary>
    ''' Builds one CSS declaration of the form name:value plus unit, ending in a semicolon, under
    ''' the same tests. Width "80" with unit "px" gives "width:80px;". A DBNull width, whose
    ''' ToString is empty, or a width of 0 gives nothing, and the style attribute is then omitted.
    ''' </summary>
    Private Function mkStrJspStyleProperty(ByVal str1 As String, ByVal str2 As String, Optional ByVal str3 As String = "", Optional ByVal types As String = "String") As String
        Dim ret As String
        ret = ""
        If types.Equals("String") Then
            If str2.Trim.Length <> 0 Then
                ret = ret & str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                ret = ret & str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
        End If
        mkStrJspStyleProperty = ret
    End Function

    ''' <summary>
    ''' Parses one Begin or BeginProperty block of _InputDt starting at line. line is passed by
    ''' reference, so on return it points at the block's End or EndProperty and the caller's loop
    ''' resumes after it. With an empty name the block and its nested blocks are only skipped.
    ''' Otherwise Caption, Left, Top, Width and Height go into the defDt row of the control named by
    ''' strCtrlName on entry, and each nested Begin recurses. Any exception gives False.
    ''' </summary>
    Private Function CreateControl(ByVal name As String, ByVal className As String, ByRef line As Integer, ByVal defDt As DataTable) As Boolean

        ' ctrlName is captured on entry because nested Begin branches overwrite strCtrlName.
        ' Property lines that follow a nested block must still update this block's row.
        Dim ctrlClassName As String = "", tmpStr As String = "", topLevel As String = "", ctrlName As String = strCtrlName
        Dim dblTop As Double = 0.0
        Dim dblLeft As Double = 0.0
        ' blnIsFrame is captured on entry, so only controls entered while a frame is open add
        ' frame offsets. The Frame branch below also turns it on for the current level.
        Dim blnIsFrame As Boolean = blnFrame
        Dim dr As DataRow
        Dim TmpCtrlLeft As String
        Dim TmpCtrlTop As String
        Dim TmpCtrlWidth As String
        Dim TmpCtrlHeight As String


        Try

            'コントロール作成の引数にコントロール名が存在しない場合、
            'ソースの先頭からコントロールの空データを作成する、
            'またコントロールの定義が存在しない行についても同様にして呼び出すこと
            If name = "" Then
                For line = line To _InputDt.Rows.Count - 1
                    tmpStr = _InputDt.Rows(line).Item(0).ToString.Trim
                    'コントロールの定義である場合は、コントロール空データを作成する
                    If tmpStr.Split(" "c)(0).Equals("Begin") OrElse tmpStr.Split(" "c)(0).Equals("BeginProperty") Then
                        line = line + 1
                        'コントロールの空データを作成する
                        If CreateControl("", "", line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If
                        'コントロールの定義が終了の場合は発見時点で処理を終了する
                    ElseIf tmpStr.Equals("End") OrElse tmpStr.Equals("EndProperty") Then
                        Return True
                    End If
                Next
            End If

            ' This loop handles a named block. After skip mode it runs only if skip mode found no
            ' End, and then no lines remain and the call returns False.
            For line = line To _InputDt.Rows.Count - 1

                tmpStr = _InputDt.Rows(line).Item(0).ToString.Trim

                'コントロールの定義である場合はコントロールの型を取得する
                If tmpStr.Split(" "c)(0).Equals("Begin") Then

                    'コントロールの型を取得する
                    topLevel = tmpStr.Split(" "c)(1)

                    If topLevel.Equals("VB.CommandButton") Then

                        ctrlClassName = "VB.CommandButton"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        ' Setting the field is what makes the recursive call write to this child's
                        ' row, because that call copies strCtrlName into its ctrlName.
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        dr.Item("CtrlType") = "Button"

                        ' line moves past the Begin line. On return it sits on the child's End
                        ' line, and the For loop steps past it.
                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    ElseIf topLevel.Equals("VB.TextBox") Then

                        ctrlClassName = "VB.TextBox"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        dr.Item("CtrlType") = "TextBox"

                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    ElseIf topLevel.Equals("VB.Frame") Then

                        ctrlClassName = "VB.Frame"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        ' Frames are recorded as Panel, a type that GetCtrlType does not
                        ' recognise.
                        dr.Item("CtrlType") = "Panel"

                        '現在Frameコンテントであるか
                        If blnFrame = False Then
                            blnFrame = True
                        End If
                        blnIsFrame = blnFrame

                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                        'フレームの一番下まで作成されたか
                        If dblTop = 0 And dblLeft = 0 Then
                            blnFrame = False
                        End If

                    ElseIf topLevel.Equals("VB.Label") Then

                        ctrlClassName = "VB.Label"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        dr.Item("CtrlType") = "Label"

                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    ElseIf topLevel.Equals("VB.CheckBox") Then

                        ctrlClassName = "VB.CheckBox"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        dr.Item("CtrlType") = "CheckBox"

                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    ElseIf topLevel.Equals("VB.OptionButton") Then

                        ctrlClassName = "VB.OptionButton"

                        'コントロール名を取得
                        topLevel = tmpStr.Split(" "c)(2) & "_" & GetControlIndex(line + 1, defDt)
                        strCtrlName = topLevel

                        'DataTableより該当のコントロールを取得して
                        'コントロールのタイプをセット
                        dr = defDt.Select("CtrlName = '" & strCtrlName & "'")(0)
                        dr.Item("CtrlType") = "RadioButton"

                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl(topLevel, ctrlClassName, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    Else

                        ' Unsupported control types are skipped together with their nested blocks.
                        ' Their work rows never get a position and are filtered out in
                        ' ConvertToWorkTable.
                        line = line + 1
                        'コントロールデータを作成する
                        If CreateControl("", "", line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If
                    End If

                ElseIf tmpStr.Split(" "c)(0).Equals("BeginProperty") Then

                    'プロパティーの定義であるか
                    'コントロールのプロパティー情報の取得
                    topLevel = tmpStr.Split(" "c)(1)

                    ' A Font block is read as part of the same control. Its EndProperty ends only
                    ' the nested call, and its Name and Size lines fall into the ignored branches.
                    ' Any other block, such as HdrFont or DataFormat, is skipped anonymously.
                    If topLevel.Equals("Font") Then

                        line = line + 1
                        If CreateControl(name, className, line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    Else

                        line = line + 1
                        If CreateControl("", "", line, defDt) Then
                        Else
                            '実行異常
                            Return False
                        End If

                    End If

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("BorderStyle") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Caption") Then
                    ' Properties with empty branches above and below, and any that are not listed,
                    ' such as TabIndex, have no effect.
                    If className = "VB.Form" Then
                    Else
                        'コントロールのキャプションを取得
                        dr = defDt.Select("CtrlName = '" & ctrlName & "'")(0)
                        ' Stores the text after the first "=", trimmed and with all double quotes
                        ' removed, so a line Caption = "OK" gives OK.
                        dr.Item("Value") = tmpStr.Substring(tmpStr.IndexOf("=") + 1).Trim.Replace("""", "")
                    End If
                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ClientHeight") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ClientLeft") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ClientTop") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ClientWidth") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ForeColor") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Icon") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("LinkTopic") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("LockControls") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("MaxButton") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("PaletteMode") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ScaleHeight") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("ScaleWidth") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Name") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Size") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Charset") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Weight") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Underline") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Italic") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Strikethrough") Then

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Left") Then
                    TmpCtrlLeft = ""
                    ' 1200 twips become 80 px. In frame mode the value is added to dblFrameLeft
                    ' and the sum is stored. When a frame's Left line comes before its children, a
                    ' frame at Left 80 holding a label at Left 16 records 80 for the frame and 96
                    ' for the label.
                    TmpCtrlLeft = tmpStr.Split("="c)(1).Trim

                    ' A non-numeric value leaves the position unset, and the row is then dropped
                    ' by the band filter in ConvertToWorkTable.
                    If IsNumeric(TmpCtrlLeft) Then
                        TmpCtrlLeft = MyTwipsToPixelX(CDbl(TmpCtrlLeft)).ToString

                        If blnIsFrame Then
                            dblLeft = CDbl(TmpCtrlLeft)
                            dblFrameLeft = dblFrameLeft + dblLeft
                            TmpCtrlLeft = dblFrameLeft
                        End If

                        dr = defDt.Select("CtrlName = '" & ctrlName & "'")(0)
                        dr.Item("PosLeft") = CDbl(TmpCtrlLeft)

                    End If

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Top") Then
                    TmpCtrlTop = ""
                    TmpCtrlTop = tmpStr.Split("="c)(1).Trim
                    If IsNumeric(TmpCtrlTop) Then
                        TmpCtrlTop = MyTwipsToPixelY(CDbl(TmpCtrlTop)).ToString

                        If blnIsFrame Then
                            dblTop = CDbl(TmpCtrlTop)
                            dblFrameTop = dblFrameTop + dblTop
                            TmpCtrlTop = dblFrameTop
                        End If

                        dr = defDt.Select("CtrlName = '" & ctrlName & "'")(0)
                        dr.Item("PosTop") = CDbl(TmpCtrlTop)
                    End If

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Width") Then
                    TmpCtrlWidth = ""
                    TmpCtrlWidth = tmpStr.Split("="c)(1).Trim
                    If IsNumeric(TmpCtrlWidth) Then
                        ' Width and Height are stored in pixels with no frame offset; Width
                        ' becomes the JSP width style.
                        TmpCtrlWidth = MyTwipsToPixelX(CDbl(TmpCtrlWidth)).ToString

                        dr = defDt.Select("CtrlName = '" & ctrlName & "'")(0)
                        dr.Item("Width") = CDbl(TmpCtrlWidth)
                    End If

                ElseIf tmpStr.Split("="c)(0).Trim.Equals("Height") Then
                    TmpCtrlHeight = ""
                    TmpCtrlHeight = tmpStr.Split("="c)(1).Trim
                    If IsNumeric(TmpCtrlHeight) Then
                        TmpCtrlHeight = MyTwipsToPixelY(CDbl(TmpCtrlHeight)).ToString

                        dr = defDt.Select("CtrlName = '" & ctrlName & "'")(0)
                        dr.Item("Height") = CDbl(TmpCtrlHeight)
                    End If

                ElseIf tmpStr.Equals("EndProperty") Then
                    '終了条件
                    Return True
                ElseIf tmpStr.Equals("End") Then
                    ' Undoes this block's own frame offsets so that its siblings start from the
                    ' parent's offset. In the Left example, the label's End takes dblFrameLeft
                    ' from 96 back to 80 and the frame's End takes it back to 0. Outside frame
                    ' mode the locals stay 0, so nothing changes.
                    If (dblTop > 0) Or (dblLeft > 0) Then
                        dblFrameTop = dblFrameTop - dblTop
                        dblFrameLeft = dblFrameLeft - dblLeft
                    End If
                    '終了条件
                    Return True
                End If

            Next

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Converts with twips * 96 / 1440 and rounds to one decimal by formatting with "0.0" and
    ''' converting the string back to Double. For example, 100 twips give 6.666..., formatted as
    ''' "6.7", returned as 6.7. Any exception returns 0.
    ''' </summary>
    Private Function MyTwipsToPixelX(ByVal dblTwips As Double) As Double

        Try
            Dim dblPixel As Double

            dblPixel = dblTwips * dblDpiX / 1440
            dblPixel = String.Format("{0:0.0}", dblPixel)
            MyTwipsToPixelX = dblPixel

        Catch ex As Exception
            MyTwipsToPixelX = 0
        End Try
    End Function

    ''' <summary>
    ''' Applies the same conversion to vertical values using dblDpiY, so 360 twips give 24.
    ''' </summary>
    Private Function MyTwipsToPixelY(ByVal dblTwips As Double) As Double

        Try
            Dim dblPixel As Double

            dblPixel = dblTwips * dblDpiY / 1440
            dblPixel = String.Format("{0:0.0}", dblPixel)
            MyTwipsToPixelY = dblPixel

        Catch ex As Exception
            MyTwipsToPixelY = 0
        End Try
    End Function


    ''' <summary>
    ''' Scans from the line after a Begin for this block's own Index line and returns its value as
    ''' text. Nested blocks are passed over by calling CreateControl in skip mode, so an Index
    ''' inside them is ignored. It returns "0" when the block ends first, when the Index value is
    ''' not numeric or when a skip fails, which matches the "_0" default used by GetDefineArea.
    ''' </summary>
    Private Function GetControlIndex(ByVal intLine As Integer, ByVal defDt As DataTable) As String

        Dim index As String = "0", tmpStr As String = ""
        For line As Integer = intLine To _InputDt.Rows.Count - 1
            tmpStr = _InputDt.Rows(line).Item(0).ToString.Trim
            'コントロールの定義である場合は、コントロール空データを作成する
            If tmpStr.Split(" "c)(0).Equals("Begin") OrElse tmpStr.Split(" "c)(0).Equals("BeginProperty") Then
                line = line + 1
                'コントロールの空データを作成する
                If CreateControl("", "", line, defDt) Then
                Else
                    '実行異常
                    Return index
                End If

            ElseIf tmpStr.Split("="c)(0).Trim.Equals("Index") Then

                'インデックスの値を取得
                If IsNumeric(tmpStr.Split("="c)(1).Trim) Then
                    index = tmpStr.Split("="c)(1).Trim

                    Return index
                Else
                    Return index
                End If

            ElseIf tmpStr.Equals("End") OrElse tmpStr.Equals("EndProperty") Then
                Return index
            End If

        Next

        Return index

    End Function

End Class
