' Turns the Visual Basic source of a Windows Forms form into a Struts screen: a JSP page laid out
' as an HTML table, an ActionForm class, an Action class and two Struts configuration snippets.
' ConvertToWorkTable must run first. It reads the file line by line and picks out the WithEvents
' declarations, the InitializeComponent body and the Controls.Add lines. It merges their names,
' types, positions, sizes and texts into one table, reduces pixel positions to grid rows and
' columns, and leaves the result in WorkDT and the class names in ClassNames. ConvertToSource then
' reads both, computes cell spans and writes the files, calling mkStrAcForm1, mkStrAcForm2 and
' mkStrJspObj once per control row; the first two share OutputAcFormHistroyString, which
' ConvertToSource resets, so each converted control name yields one field and one accessor pair.
Option Explicit On
Option Infer Off

Imports ConvertTool_For_ASPNET.Common

Class VB2008toJava
    Inherits ConvertBaseClass
    '機能　　：既存資産_.aspxファイル から 変換元テーブルへの変換処理
    '引数　　：変換対象ファイルパス(__.aspx)
    '　　　　：変換先アウトプットファイルパス(省略可)
    '　　　　：作成対象機能名[フォルダ]
    '　　　　：作成対象画面名[ファイル名]
    '　　　　：入力ファイルの文字コード
    '　　　　：pageClass分析済フラグ
    'その他　：
    '作成　　：(2010/2/4)
    Public Overrides Function ConvertToAsp(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, ByVal inputFileEncode As System.Text.Encoding) As Boolean

        ' Nothing is done for this source type; the result is True whatever the arguments are.
        Return True
    End Function

    '機能　　：.vb ファイルから 変換元テーブルへの変換処理
    '引数　　：変換対象ファイルパス(__.aspx.vb)
    '　　　　：変換先アウトプットファイルパス(省略可)
    '　　　　：作成対象機能名[フォルダ]
    '　　　　：作成対象画面名[ファイル名]
    '　　　　：入力ファイルの文字コード
    '　　　　：pageClass分析済フラグ
    'その他　：
    '作成　　：(202010/1/30)
    Public Overrides Function ConvertToWorkTable(ByRef inputFilePath As String, ByRef outputFilePath As String, ByVal codeFileName As String, ByVal projectName As String, ByVal inputFileEncode As System.Text.Encoding, ByRef isFormClass As Boolean) As Boolean

        Dim sr As System.IO.StreamReader : sr = Nothing     '入力ファイル
        Dim sw As System.IO.StreamWriter : sw = Nothing     '出力ファイル
        Dim drAll As DataTable        'ファイルの全ての行を取得するためのデータテーブル
        ' drDef ends up with one row per declared control, later gaining position, size, text,
        ' grid index and converted-name columns.
        Dim drDef As DataTable        'Defineエリアを格納するためのデータテーブル
        Dim drAppend As DataTable        'Appendエリアを格納するためのデータテーブル
        Dim drCustom As DataTable        'Appendエリアを格納するためのデータテーブル
        Dim oArgList(,) As Object  '引数リスト
        Dim dtWork As DataTable
        Dim dtWork2 As DataTable
        Dim dtTemp As DataView
        Dim i As Integer
        Dim strData As String
        Dim dr As DataRow
        Dim drTmp As DataRow
        Dim dr2 As DataRow()
        Dim lst As String()
        Dim lst2 As String()
        Dim lst3 As String()
        Dim lst4 As String()
        Dim strPos As String
        Dim strClassName As String : strClassName = ""      ' 名前空間名 + クラス名
        Dim strClassNameAF As String : strClassNameAF = ""      'ActionForm用クラス名
        Dim strFormCaption As String : strFormCaption = ""      'ActionForm用クラス名
        Try
            '■入力ファイルのデータを、DataTableに設定
            drAll = New DataTable()
            ' With no encoding given, the file is read as Shift_JIS.
            If inputFileEncode Is Nothing Then
                sr = New System.IO.StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Else
                sr = New System.IO.StreamReader(inputFilePath, inputFileEncode)
            End If
            ' drAll has a single Text column and one row per source line, so every later scan
            ' reads the line as dr(0).
            drAll.Columns.Add("Text", System.Type.GetType("System.String"))
            Do Until sr.EndOfStream = True
                Dim drD As DataRow
                drD = drAll.NewRow
                drD(0) = sr.ReadLine
                drAll.Rows.Add(drD)
            Loop

            '入力ファイルをクローズ
            sr.Close()

            '■変換実行の可不可を判定
            '（開くファイルの存在チェック）
            '(変換可否　判定処理呼び出し)
            ReDim oArgList(0, 1)
            oArgList(0, 0) = inputFilePath
            oArgList(0, 1) = inputFileEncode
            ' The check runs after the whole file has been read; a False result ends the
            ' conversion with True, meaning nothing to do rather than a failure.
            If ConvertExecCheck(oArgList) = False Then
                Return True   '不可なら正常終了
            End If

            ''■クラス種別（ActionForm ActionClass or Form）を判定
            isFormClass = False
            ' Every line containing Partial Class is examined and the last one wins; its final
            ' space-separated token is the class name, e.g. 'Partial Class Form1' gives Form1.
            For Each dr In drAll.Rows
                If dr(0).ToString.Contains("Partial Class") Then
                    strData = dr(0).ToString
                    lst = strData.Split(" "c)
                    strClassName = lst(lst.Length - 1)
                End If
            Next
            ' A Partial Class line is enough to treat the file as a form; otherwise the Inherits
            ' line decides.
            If strClassName.Length > 0 Then
                isFormClass = True
            Else
                'フォームクラスではないものの判定
                For i = 0 To drAll.Rows.Count - 1
                    dr = drAll.Rows(i)
                    ' Only the first Inherits line is judged: if it does not name
                    ' Windows.Forms.Form the file is skipped, otherwise the nearest earlier line
                    ' containing 'Class ' supplies the name, and if no such line exists
                    ' isFormClass stays False and the file is skipped below.
                    If dr(0).ToString.Contains("Inherits") Then
                        'Inheritsの行がFormをインポートしていない場合、変換しない
                        If dr(0).ToString.Contains("Windows.Forms.Form") = False Then
                            Return True
                        End If
                        'Classの行を見つける
                        For j As Integer = i - 1 To 0 Step -1
                            drTmp = drAll.Rows(j)
                            If drTmp(0).ToString.Contains("Class ") Then
                                strData = drTmp(0).ToString
                                lst = strData.Split(" "c)
                                strClassName = lst(lst.Length - 1)
                                isFormClass = True
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            End If

            '処理対象ファイルがページクラス以外は、処理を終了
            If isFormClass = False Then
                ' Returning True here reports success with nothing converted; WorkDT and
                ' ClassNames are not touched.
                Return True
            End If

            '変換用のクラス情報を設定
            strClassNameAF = GetConvGamenID(strClassName)

            'クラス名を共通部品に設定
            ClassNames.strClassName = strClassName
            ' ClassNames carries these names to ConvertToSource, which derives package, folder,
            ' file and Struts names from strClassNameAF and strSubID.
            ClassNames.strClassNameAF = strClassNameAF
            ClassNames.strSubID = GetConvSubID(strClassName)

            ' form1=""以降のAspxCodeを取得するためのワークテーブル
            drDef = New DataTable()
            ' GetDefineArea builds its own work table and hands it back through the ByRef
            ' argument, so this table is replaced.
            Common.DefineWorkTable(drDef)

            '■Defineエリア範囲をDataTableに抽出し、戻す
            '(Defineエリア抽出処理呼び出し　⇒　DataTable(Define) )
            If GetDefineArea(drAll, drDef) = False Then
                Return False
            End If
            '分析
            For Each dr In drDef.Rows
                ' Declaration lines are already trimmed, so for 'Friend WithEvents Button1 As
                ' System.Windows.Forms.Button' token 2 is Button1 and the last token is the full
                ' type. Value, NextPage and GroupName start as empty strings so the CStr calls in
                ' GetCtrlType and GetStyleName receive a string.
                lst = dr("Text").ToString.Split(" "c)
                dr("CtrlName") = lst(2)
                dr("CtrlType") = lst(lst.Length - 1)
                dr("Value") = ""
                dr("NextPage") = ""
                dr("GroupName") = ""
            Next

            '■Customエリア範囲をDataTableに抽出し、戻す
            '(Customエリア抽出処理呼び出し　⇒　DataTable(設定値) )
            drCustom = New DataTable()
            ' drCustom receives the trimmed lines inside InitializeComponent as a clone of drAll,
            ' so each line is in column 0.
            If GetCustomArea(drAll, drCustom) = False Then
                Return False
            End If

            '■Appendエリア範囲をDataTableに抽出し、戻す
            '(Appendエリア抽出処理呼び出し　⇒　DataTable(設定値) )
            drAppend = New DataTable()
            ' drAppend must be filled before the property loop below, which looks up parent
            ' containers and their locations in it.
            If GetAppendArea(drAll, drAppend) = False Then
                Return False
            End If

            ' Only assignments that split into exactly two parts on '=' are used; a text value
            ' that itself contains '=' gives more parts and is ignored, as are lines with no '='.
            For i = 0 To drCustom.Rows.Count - 1
                dr = drCustom.Rows(i)

                'Customエリア分析1 ＝ 行の分割
                strData = dr(0).ToString
                lst = strData.Split("="c)
                For j As Integer = 0 To lst.Length - 1
                    lst(j) = lst(j).Trim()
                Next


                If lst.Length = 2 Then
                    'Customエリア分析2-1 オブジェクト設定行の分割
                    lst2 = lst(0).Split("."c)
                    ' Three dot-separated parts on the left mean a control property such as
                    ' Me.Button1.Location, with lst2(1) the control name; two parts mean a form
                    ' property such as Me.Text.
                    If lst2.Length = 3 Then
                        'Customエリア分析2-2　位置、大きさなど
                        If lst(0).EndsWith(".Location") Then
                            ' For 'Me.Button1.Location = New System.Drawing.Point(12, 34)' the
                            ' text between the parentheses is '12, 34', giving left 12 and top '
                            ' 34'. A control absent from drDef makes the Select return no rows,
                            ' the (0) index throws, and the Catch returns False.
                            strPos = lst(1).Split("("c)(1).Split(")"c)(0)
                            lst3 = strPos.Split(","c)
                            drTmp = drDef.Select("CtrlName = '" & lst2(1) & "'")(0)
                            drTmp("PosLeft") = lst3(0)
                            drTmp("PosTop") = lst3(1)

                            'RadioButtonなどグループ化されているオブジェクトの場合、位置を設定
                            '　グループ化されているオブジェクトは、ベースオブジェクトからの座標差のみ、
                            '　設定されているため親オブジェクトの座標を加算する必要がある
                            dr2 = drAppend.Select("BaseName <> 'Me' And CtrlName = '" & lst2(1) & "'")
                            ' A drAppend row naming this control as a child of something other
                            ' than Me means it sits in a container, so the container's location is
                            ' added: a radio button at (8, 20) inside a group at (100, 50) ends at
                            ' (108, 70). GroupName records the direct container.
                            If dr2.Length > 0 Then
                                drTmp("PosLeft") += dr2(0)("PosLeft")
                                drTmp("PosTop") += dr2(0)("PosTop")

                                '親がグループ化の場合（WebFormsの場合、２階層まで）、更に座標を加える
                                drTmp("GroupName") = dr2(0)("BaseName")
                                ' The container is itself looked up as a child, adding one more
                                ' level of offset; containers nested deeper than that add nothing
                                ' further.
                                dr2 = drAppend.Select("BaseName <> 'Me' And CtrlName = '" & dr2(0)("BaseName") & "'")
                                If dr2.Length > 0 Then
                                    drTmp("PosLeft") += dr2(0)("PosLeft")
                                    drTmp("PosTop") += dr2(0)("PosTop")
                                End If
                            End If
                        ElseIf lst(0).EndsWith(".Size") Then
                            ' Size is parsed the same way; the height piece keeps its leading
                            ' space, and mkStrJspObj trims Width before using it.
                            strPos = lst(1).Split("("c)(1).Split(")"c)(0)
                            lst4 = strPos.Split(","c)
                            drTmp = drDef.Select("CtrlName = '" & lst2(1) & "'")(0)
                            drTmp("Width") = lst4(0)
                            drTmp("Height") = lst4(1)
                        ElseIf lst(0).EndsWith(".Text") Then
                            ' Text values are stored with every double quote removed, so "OK"
                            ' becomes OK.
                            drTmp = drDef.Select("CtrlName = '" & lst2(1) & "'")(0)
                            drTmp("Value") = lst(1).Replace("""", "")
                        End If
                    ElseIf lst2.Length = 2 Then
                        ' Me.Text is the form caption.
                        If lst(0).EndsWith("Me.Text") Then
                            strFormCaption = lst(1).Replace("""", "")
                        End If
                    End If
                End If
            Next

            '座標を数値化（並べ直し）
            dtWork = drDef.Clone()
            ' Three re-sorts turn pixel positions into small grid indexes: by top to number row
            ' bands, by left to number columns, then by band and column for output.
            dtTemp = New DataView(drDef)
            dtTemp.Sort = "PosTop,PosLeft"
            ' ImportRow in view order makes dtWork's row order follow the sort, which the
            ' numbering loop below relies on.
            For Each drv As DataRowView In dtTemp
                dtWork.ImportRow(drv.Row)
            Next
            '数値化1 - TOP
            Dim sPosTopOld As Integer = -50
            ' Rows are in top order; a new band starts only when a top is at least 10 beyond the
            ' top that opened the current band, so tops 12, 15, 30 give bands 1, 1, 2. Starting at
            ' -50 lets the first row with a top of -40 or more open band 1; rows with no PosTop
            ' keep a null PosTop2.
            Dim PosY2Num As Integer = 0
            For Each drTop As DataRow In dtWork.Rows
                If IsDBNull(drTop("PosTop")) = False Then
                    If sPosTopOld + 10 <= drTop("PosTop") Then
                        sPosTopOld = CInt(drTop("PosTop"))
                        PosY2Num += 1
                    End If
                    drTop("PosTop2") = PosY2Num
                End If
            Next

            dtWork2 = dtWork.Clone()
            dtTemp = New DataView(dtWork)
            dtTemp.Sort = "PosLeft,PosTop"
            For Each drv As DataRowView In dtTemp
                dtWork2.ImportRow(drv.Row)
            Next
            '数値化2 - LEFT
            Dim sPosLeftOld As Integer = -50
            ' Columns follow the same rule over rows sorted by left: lefts 10, 15, 120 give
            ' columns 1, 1, 2, so controls within 10 pixels of a column's first left share that
            ' column in every band.
            Dim PosX2Num As Integer = 0
            For Each drTop As DataRow In dtWork2.Rows
                If IsDBNull(drTop("PosLeft")) = False Then
                    If sPosLeftOld + 10 <= drTop("PosLeft") Then
                        sPosLeftOld = CInt(drTop("PosLeft"))
                        PosX2Num += 1
                    End If
                    drTop("PosLeft2") = PosX2Num
                End If
            Next

            '数値化3
            drDef = dtWork2.Clone()
            dtTemp = New DataView(dtWork2)
            ' Final order is row band, then column. ConvertToSource depends on this order for its
            ' row breaks and colspans. Controls without a position are left out of the layout.
            dtTemp.Sort = "PosTop2,PosLeft2"
            dtTemp.RowFilter = "PosTop2 IS NOT NULL AND PosLeft2 IS NOT NULL"
            For Each drv As DataRowView In dtTemp
                drDef.ImportRow(drv.Row)
            Next

            '変換して取得 - VB.NET
            For Each dr In drDef.Rows
                ' Conversion columns are filled only for rows that passed the filter; an
                ' unrecognised type may leave CtrlTyAF empty, which produces no field and an empty
                ' cell in ConvertToSource.
                dr("CtrlTyAF") = GetCtrlType(dr)
                dr("CtrlNaAF") = GetConvertCtrlName(dr)
                dr("Style") = GetStyleName(dr)
            Next

            '編集用のワークテーブルに設定
            WorkDT = drDef.Copy()

            ' WorkDT now holds a copy of the ordered rows, and ConvertToSource reads them from
            ' there.
            Return True
        Catch ex As Exception
            ' Any exception, such as a failed lookup or a line with too few tokens, is shown to
            ' the user and reported as False, and WorkDT is not updated.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If sw IsNot Nothing Then sw.Close()
            If sr IsNot Nothing Then sr.Close()
            Return False
        End Try


    End Function

    '機能　　：Aspxコントロールの文字列を整形する
    '引数　　：dr : データロー
    'その他　：
    '作成　　：(2010/1/31)
    Private Function GetCtrlType(ByVal dr As DataRow) As String
        Dim strCtrlType As String
        Dim strNextPage As String

        GetCtrlType = ""
        strCtrlType = CStr(dr("CtrlType"))
        strNextPage = CStr(dr("NextPage"))
        GetCtrlType = ""
        ' A non-empty NextPage takes precedence as Link; ConvertToWorkTable sets NextPage to an
        ' empty string on each row, so on that path the type-name suffix decides. Unrecognised
        ' types become Label2 when the option on frmToJava is checked and an empty string
        ' otherwise.
        If strNextPage.Length <> 0 Then
            GetCtrlType = "Link"
        Else
            If strCtrlType.EndsWith("System.Windows.Forms.Button") Then
                GetCtrlType = "Button"
            ElseIf strCtrlType.EndsWith("System.Windows.Forms.Label") Then
                GetCtrlType = "Label"
            ElseIf strCtrlType.EndsWith("System.Windows.Forms.TextBox") Then
                GetCtrlType = "TextBox"
            ElseIf strCtrlType.EndsWith("System.Windows.Forms.RadioButton") Then
                GetCtrlType = "RadioButton"
            ElseIf strCtrlType.EndsWith("System.Windows.Forms.CheckBox") Then
                GetCtrlType = "CheckBox"
            Else
                If frmToJava.chkOutputUnknownToLabel.Checked Then
                    GetCtrlType = "Label2"
                Else
                    GetCtrlType = ""
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Chooses the styleClass value: LinkCaption for rows with a next page, LabelCaption for
    ''' labels, and an empty string otherwise, which mkStrJspProperty then leaves out.
    ''' </summary>
    Private Function GetStyleName(ByVal dr As DataRow) As String
        Dim strCtrlType As String
        Dim strNextPage As String

        GetStyleName = ""
        strCtrlType = CStr(dr("CtrlType"))
        strNextPage = CStr(dr("NextPage"))
        GetStyleName = ""
        If strNextPage.Length <> 0 Then
            GetStyleName = "LinkCaption"
        Else
            If strCtrlType.EndsWith("System.Windows.Forms.Label") Then
                GetStyleName = "LabelCaption"
            Else
                GetStyleName = ""
            End If
        End If
    End Function

    '機能　　：Aspxコントロールの文字列を整形する
    '引数　　：strCtrlName : コントロール名称
    '　　　　：strCtrlType : コントロール種類
    'その他　：
    '作成　　：(2010/1/31)
    Private Function GetConvSubID(ByVal strClassName As String) As String
        Dim drConnv As DataRow
        Dim drConnvs As DataRow()
        Dim strWork As String

        strWork = strClassName
        ' The filter puts the class name on the left as a literal and Before + '%' as the pattern,
        ' matching rows whose Before is a prefix of the class name; the first match's After1
        ' replaces the whole name. With Before 'Frm' and After1 'ab', FrmOrder becomes ab; with no
        ' match the class name is kept.
        drConnvs = exNameConvDT1.Select("'" & strWork & "' like Before + '%'")
        If drConnvs.Length > 0 Then
            drConnv = drConnvs(0)
            strWork = CStr(drConnv("After1"))
        End If

        ' StrConv Narrow turns full-width characters into half-width ones, so the ID used in
        ' folder and package names is narrow.
        GetConvSubID = StrConv(strWork, VbStrConv.Narrow)
    End Function
    ''' <summary>
    ''' Uses the same prefix match as GetConvSubID but replaces the matched Before text with After2
    ''' instead of taking After2 whole; Replace acts on every occurrence, so FrmOrder with Before
    ''' Frm and After2 G gives GOrder. The result becomes strClassNameAF, the screen ID.
    ''' </summary>
    Private Function GetConvGamenID(ByVal strClassName As String) As String
        Dim drConnv As DataRow
        Dim drConnvs As DataRow()
        Dim strWork As String

        strWork = strClassName
        drConnvs = exNameConvDT1.Select("'" & strWork & "' like Before + '%'")
        If drConnvs.Length > 0 Then
            drConnv = drConnvs(0)
            strWork = strWork.Replace(drConnv("Before"), drConnv("After2"))
        End If

        GetConvGamenID = StrConv(strWork, VbStrConv.Narrow)
    End Function

    '機能　　：Aspxコントロールの文字列を整形する
    '引数　　：strCtrlName : コントロール名称
    '　　　　：strCtrlType : コントロール種類
    'その他　：
    '作成　　：(2010/1/31)
    Private Function GetConvertCtrlName(ByVal dr As DataRow, Optional ByVal stCN As String = "CtrlName") As String
        Dim strCtrlType As String
        Dim strCtrlName As String
        Dim drD As DataRow
        Dim drDs As DataRow()

        strCtrlType = CStr(dr("CtrlType"))
        strCtrlName = CStr(dr("CtrlName"))
        GetConvertCtrlName = strCtrlName
        ' RecordSelector types always become PRecSelector; other controls are looked up by exact
        ' name in exNameConvDT2 and take After1, or keep their own name when no row matches.
        ' Controls mapped to the same name are merged by the history check in mkStrAcForm1 and
        ' mkStrAcForm2.
        If strCtrlType.EndsWith(".RecordSelector") Then
            GetConvertCtrlName = "PRecSelector"
        Else
            drDs = exNameConvDT2.Select("Before = '" & strCtrlName & "'")
            If drDs.Length > 0 Then
                drD = drDs(0)
                GetConvertCtrlName = CStr(drD("After1"))
            End If
        End If

    End Function

    ''' <summary>
    ''' Collects each line declaring a WithEvents field, trimmed, into a new work table returned
    ''' through OutputDt. The pattern needs a space before WithEvents in the trimmed line, so a
    ''' modifier such as Friend must precede it. On an exception OutputDt becomes Nothing and the
    ''' result is False.
    ''' </summary>
    Private Function GetDefineArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Try
            Dim tmpDt As DataTable
            Dim blnArea As Boolean

            tmpDt = New DataTable
            blnArea = False
            Common.DefineWorkTable(tmpDt)
            For Each dr As DataRow In InputDt.Rows
                If System.Text.RegularExpressions.Regex.IsMatch(dr(0).ToString.Trim, "^.* WithEvents .*$") Then
                    blnArea = True
                Else
                    blnArea = False
                End If

                If blnArea = True Then
                    tmpDt.ImportRow(dr)
                    tmpDt.Rows(tmpDt.Rows.Count - 1)(0) = tmpDt.Rows(tmpDt.Rows.Count - 1)(0).ToString.Trim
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
    ''' Copies the lines strictly between the InitializeComponent header and the next line that
    ''' trims to End Sub into a clone of the input, trimming each one; neither boundary line is
    ''' kept. On an exception OutputDt becomes Nothing and the result is False.
    ''' </summary>
    Private Function GetCustomArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Try
            Dim tmpDt As DataTable
            Dim blnArea As Boolean

            tmpDt = InputDt.Clone
            blnArea = False
            For Each dr As DataRow In InputDt.Rows
                If dr(0).ToString.Contains("Private Sub InitializeComponent()") Then
                    blnArea = True
                ElseIf blnArea = True AndAlso dr(0).ToString.Trim = "End Sub" Then
                    blnArea = False
                ElseIf blnArea = True Then
                    tmpDt.ImportRow(dr)
                    tmpDt.Rows(tmpDt.Rows.Count - 1)(0) = tmpDt.Rows(tmpDt.Rows.Count - 1)(0).ToString.Trim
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
    ''' Builds a table with Text, BaseName, CtrlName, PosLeft and PosTop in columns 0 to 4, one row
    ''' per Controls.Add line. 'Me.GroupBox1.Controls.Add(Me.RadioButton1)' gives BaseName GroupBox1
    ''' and CtrlName RadioButton1, while 'Me.Controls.Add(Me.Button1)' gives BaseName Me, which is
    ''' why the caller filters on BaseName &lt;&gt; 'Me'.
    ''' </summary>
    Private Function GetAppendArea(ByRef InputDt As DataTable, ByRef OutputDt As DataTable) As Boolean
        Try
            Dim tmpDt As DataTable
            Dim blnArea As Boolean
            Dim blnLocationArea As Boolean
            Dim dr As DataRow
            Dim lst As String()
            Dim strBaseName As String
            Dim lst3 As String()
            Dim strPos As String
            Dim i As Integer

            tmpDt = InputDt.Clone
            blnArea = False
            blnLocationArea = False
            tmpDt.Columns.Add("BaseName", GetType(String))
            tmpDt.Columns.Add("CtrlName", GetType(String))
            tmpDt.Columns.Add("PosLeft", GetType(Integer))
            tmpDt.Columns.Add("PosTop", GetType(Integer))
            For Each dr In InputDt.Rows
                ' blnArea marks only the current line, while blnLocationArea stays set from an Add
                ' line until a Location line consumes it.
                If dr(0).ToString.Contains(".Controls.Add") Then
                    blnArea = True
                    blnLocationArea = True
                Else
                    blnArea = False
                End If
                If blnArea = True Then
                    tmpDt.ImportRow(dr)
                    tmpDt.Rows(tmpDt.Rows.Count - 1)(0) = tmpDt.Rows(tmpDt.Rows.Count - 1)(0).ToString.Trim
                    lst = dr(0).ToString.Trim.Split("("c)
                    If lst.Length >= 2 Then
                        tmpDt.Rows(tmpDt.Rows.Count - 1)(1) = lst(0).Replace(".Controls.Add", "").Replace("Me.", "")
                        tmpDt.Rows(tmpDt.Rows.Count - 1)(2) = lst(1).Replace(")", "").Replace("Me.", "")
                    End If
                End If
                ' The first Location line after an Add line is taken as the position of the
                ' container named by the last Add row. It is written to that row and to each
                ' directly preceding row with the same BaseName, stopping at the first different
                ' one. Location lines seen before any Add line, or after one has been consumed,
                ' are ignored.
                If blnLocationArea = True And dr(0).ToString.Contains(".Location") Then
                    strPos = dr(0).ToString.Split("("c)(1).Split(")"c)(0)
                    lst3 = strPos.Split(","c)
                    strBaseName = CStr(tmpDt.Rows(tmpDt.Rows.Count - 1)(1))
                    tmpDt.Rows(tmpDt.Rows.Count - 1)(3) = lst3(0)
                    tmpDt.Rows(tmpDt.Rows.Count - 1)(4) = lst3(1)
                    blnLocationArea = False
                    For i = tmpDt.Rows.Count - 2 To 0 Step -1
                        If tmpDt.Rows(i)(1) = strBaseName Then
                            tmpDt.Rows(i)(3) = lst3(0)
                            tmpDt.Rows(i)(4) = lst3(1)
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

    '機能　　：変換実行の可不可判定
    '引数　　：ファイル一覧配列[0,0]:変換対象ファイル(html)
    '　　　　：ファイル一覧配列[0,1]:入力ファイルのエンコード
    '戻り値　：True:変換実行 False:変換中止
    'その他　：
    '作成　　：(2010/1/31)
    '更新　　：(    /  /  )
    Public Overrides Function ConvertExecCheck(ByVal checkFilePaths As Object(,)) As Boolean

        ' Reads the path and encoding from the first row of the array; an exception from that
        ' access or from the cast gives False, otherwise the result is True.
        Try
            Dim strInputFilePath As String = checkFilePaths(0, 0).ToString
            Dim osSourceFileEncode As System.Text.Encoding = CType(checkFilePaths(0, 1), System.Text.Encoding)

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    '機能　　：変換元テーブルの内容をJava機能資産に変換しファイル化する
    '説明　　：
    '引数　　：
    '戻り値　：
    '作成　　：(201  /  /  )
    '更新　　：(    /  /  )
    Public Overrides Function ConvertToSource() As Boolean

        Dim strOutputSrcDir As String           'コード出力先フォルダ
        Dim strPackageName As String            'パッケージ名称
        Dim strClassNameAF As String            'クラス名称（先頭のみ大文字）小文字表示したい場合はlcaseを使用
        Dim strClassNameAF_L As String          '画面-機能ID(小文字)
        Dim strClassNameAF_U As String          '画面-機能ID(大文字)
        Dim strAcClassName As String            'ActionClass名称（先頭のみ大文字）
        Dim strAcFormName As String             'ActionForm名称（先頭のみ大文字）
        Dim strLayoutName As String             'レイアウトJSP名称
        Dim blnIsReportPage As Boolean          '帳票出力画面かを示す
        Dim strPath As String                   'パス
        Dim strStruts1Config As String          'Struts設定内容
        Dim strStruts2Config As String          'Struts設定内容
        Dim strAcClassCode As String            'ActionクラスのJavaコード
        Dim strAcFormCode As String             'ActionFormクラスのJavaコード
        Dim strJspCode As String                'JSPコード
        Dim strParentClass As String            'クラスの継承元
        Dim arWkStringArray() As String         'パッケージ名分割用
        Dim strAcFormMember As String = ""      'ActionFormのメンバ変数
        ' strAcFormMember and strAcFormMethod collect the outputs of mkStrAcForm1 and mkStrAcForm2
        ' for the whole screen. The history string set next starts as a single '|' so that each
        ' lookup can search for a name enclosed in bars, and resetting it here means no names
        ' carry over from an earlier screen.
        Dim strAcFormMethod As String = ""      'ActionFormのメンバ変数
        OutputAcFormHistroyString = "|"         '既に実行した処理を残すための変数

        Dim strTableTag As String = ""
        Dim strTrTag As String = ""
        Dim strTd As String = ""

        '**********************************************************
        '■出力先設定（指定なし 及び 出力するとき）
        strOutputSrcDir = frmToJava.txtDirOutputBase.Text & "\JavaSource"
        ' The package always ends in '.', e.g. 'jp.sample.' plus SubID 'ab' gives 'jp.sample.ab.',
        ' so later code appends ActionForm. or ActionClass. directly.
        strPackageName = frmToJava.txtNewPackageName.Text.Trim & ClassNames.strSubID & "."
        ' For strClassNameAF 'GORDER' these give Gorder, gorder and GORDER; the Action and
        ' ActionForm class names are built from the upper-case form.
        strClassNameAF = UCase(Left(ClassNames.strClassNameAF, 1)) & LCase(Mid(ClassNames.strClassNameAF, 2))
        strClassNameAF_L = LCase(ClassNames.strClassNameAF)
        strClassNameAF_U = UCase(ClassNames.strClassNameAF)
        strAcClassName = strClassNameAF_U & "_AcClass"
        strAcFormName = strClassNameAF_U & "_AcForm"
        strLayoutName = "BaseLayout02"

        ' blnIsReportPage stays False in this method, so the non-report ActionForm parent and
        ' Action template are the ones used.
        blnIsReportPage = False

        'Struts設定内容ファイル（先頭時点でブランク設定してから開始）
        strStruts1Config = ""
        strStruts2Config = ""

        strJspCode = ""
        strAcClassCode = ""
        strAcFormCode = ""
        Dim intLeftMax As Integer = 0

        Dim intTopOld As Integer = 0           '改行が入る数字
        Dim intLeftOld As Integer = 0           '改行が入る数字
        Dim drTmp As DataRow
        Dim i As Integer


        ' With no rows the JSP body stays empty, but the folders, Struts snippets and Java classes
        ' are still written.
        If WorkDT.Rows.Count <> 0 Then

            intTopOld = 0
            intLeftOld = 0
            intLeftMax = 0
            ' Finds the highest column index on the screen, the right edge that open-ended cells
            ' stretch to.
            For i = 0 To WorkDT.Rows.Count - 1
                drTmp = WorkDT.Rows(i)
                Dim x As Integer
                x = ValNum(WorkDT.Rows(i)("PosLeft2"))
                If intLeftMax < x Then
                    intLeftMax = x
                End If
            Next
            drTmp = WorkDT.Rows(0)
            ' Starting from the first row's band stops the loop below from closing the table row
            ' opened before it.
            intTopOld = ValNum(drTmp("PosTop2"))
            'タイトル行の作成
            For i = 0 To WorkDT.Rows.Count - 1
                ' A cell spans up to the next row's column: with columns 1 to 4, a control at
                ' column 1 followed by one at column 3 gets 2. For the last row (-1), or when the
                ' next row starts further left, the value is negative and the cell runs to the
                ' right edge instead, e.g. column 3 gives 4 - 3 + 1 = 2. A difference of 0 is
                ' kept.
                If i + 1 = WorkDT.Rows.Count Then
                    WorkDT.Rows(i)("Colspan") = -1
                Else
                    WorkDT.Rows(i)("Colspan") = ValNum(WorkDT.Rows(i + 1)("PosLeft2")) - ValNum(WorkDT.Rows(i)("PosLeft2"))
                End If
                If WorkDT.Rows(i)("Colspan") < 0 Then
                    WorkDT.Rows(i)("Colspan") = intLeftMax - ValNum(WorkDT.Rows(i)("PosLeft2")) + 1
                End If
            Next

            strTableTag = ""

            strTableTag &= "<html:html>" & vbCrLf
            strTableTag &= "<head>" & vbCrLf
            strTableTag &= "<title></title>" & vbCrLf
            strTableTag &= "</head>" & vbCrLf
            strTableTag &= "<body>" & vbCrLf & vbCrLf
            ' The form action is the lower-case screen ID, the same path written to the action
            ' mapping in StrutsConfig2.txt.
            strTableTag &= "<" & strStrutsHtmlCustomTag & ":form action=""/" & strClassNameAF_L & """>" & vbCrLf

            strTableTag &= "<table border=""0"">" & vbCrLf
            strTrTag = "    <tr>" & vbCrLf
            strTableTag &= strTrTag

            strTrTag = ""
            ' A first row that does not start at column 1 is padded: column 2 gets one empty cell,
            ' column 4 an empty cell with colspan 3.
            strTd = ""
            'ヘッダー行の頭に空白が必要な場合の処理
            If ValNum(WorkDT.Rows(0)("PosLeft2")) = 2 Then
                strTd = "        <td></td>" & vbCrLf
            ElseIf ValNum(WorkDT.Rows(0)("PosLeft2")) <> 1 Then
                strTd = "        <td colspan=""" & ValNum(WorkDT.Rows(0)("PosLeft2")) - 1 & """></td>" & vbCrLf
            End If
            strTableTag &= strTd


            For Each dr As DataRow In WorkDT.Rows
                '２つ目の改行
                If intTopOld <> ValNum(dr("PosTop2")) Then
                    ' A change of band closes the table row and opens another, padded the same way
                    ' as the first.
                    intTopOld = ValNum(dr("PosTop2"))
                    strTableTag &= "    </tr>" & vbCrLf
                    strTableTag &= "    <tr>" & vbCrLf
                    'ヘッダー行の頭に空白が必要な場合の処理
                    If ValNum(dr("PosLeft2")) = 2 Then
                        strTableTag &= "        <td></td>" & vbCrLf
                    ElseIf ValNum(dr("PosLeft2")) <> 1 Then
                        strTableTag &= "        <td colspan=""" & ValNum(dr("PosLeft2")) - 1 & """></td>" & vbCrLf
                    End If
                End If

                ' Both calls are made for each row and in this order, because mkStrAcForm2 looks
                ' for the '*|' it appends right after the name mkStrAcForm1 has just recorded.
                strAcFormMember &= mkStrAcForm1(dr)         'AF_Memberの出力
                strAcFormMethod &= mkStrAcForm2(dr)         'AF_Methodの出力

                ' Spans of 0 or 1 are written as a plain cell.
                If ValNum(dr("Colspan")) >= 2 Then
                    strTableTag &= "        <td colspan=""" & dr("Colspan") & """>"
                Else
                    strTableTag &= "        <td>"
                End If
                ' An empty CtrlTyAF makes mkStrJspObj return an empty string, leaving an empty
                ' cell that still holds the grid position.
                strTableTag &= mkStrJspObj(dr) & "</td>" & vbCrLf
            Next

            strTableTag &= "    </tr>" & vbCrLf
            strTableTag &= "</table>" & vbCrLf

            strTableTag &= "</" & strStrutsHtmlCustomTag & ":form>" & vbCrLf

            '■JSPコードを作成
            strJspCode &= strTableTag & vbCrLf
            strJspCode &= "</body>" & vbCrLf
            strJspCode &= "</html:html>" & vbCrLf
        End If

        '空ページの作成用のフォルダがなければ作成
        System.IO.Directory.CreateDirectory(strOutputSrcDir)

        '■パッケージ名称の作成場所決定
        '　パッケージ名称をフォルダに分割して実際の作成場所を選定
        arWkStringArray = Split(strPackageName, ".")
        strPath = ""
        ' Splitting 'jp.sample.ab.' gives jp, sample, ab and a trailing empty piece the loop stops
        ' before; each step creates one nested folder, so strPath ends as \jp\sample\ab and is
        ' reused for the ActionForm and ActionClass folders.
        For i2 As Integer = 0 To UBound(arWkStringArray) - 1
            strPath &= "\" & arWkStringArray(i2)
            System.IO.Directory.CreateDirectory(strOutputSrcDir & strPath)
        Next

        '■Struts用設定内容をにアクセスファイル(ActionFormクラス・ActionClass)を作成
        'Struts設定（ActionForm設定）
        strStruts1Config = "<form-bean name=""" & strClassNameAF_U & "Form"" type=""" & strPackageName & "ActionForm." & strAcFormName & """ />"
        ' The form-bean name, the upper-case ID plus Form, must match the name attribute in the
        ' action mapping below; its type is the generated ActionForm class.
        FileWrite(strStruts1Config & vbCrLf, strOutputSrcDir & "\StrutsConfig1.txt")

        'Struts設定（Action設定）
        strStruts2Config = ""
        ' The action path is the lower-case ID used by the JSP form, and both input and the
        ' success forward point to the generated JSP under pages and the SubID folder.
        strStruts2Config &= "<action path=""/" & strClassNameAF_L & """" & vbCrLf
        strStruts2Config &= "        name=""" & strClassNameAF_U & "Form""" & vbCrLf
        strStruts2Config &= "        type=""" & strPackageName & "ActionClass." & strAcClassName & """" & vbCrLf
        strStruts2Config &= "        validate=""true""" & vbCrLf
        strStruts2Config &= "        input=""/pages/" & ClassNames.strSubID & "/" & strClassNameAF_L & ".jsp"">" & vbCrLf

        'Forward設定
        strStruts2Config &= "    <forward name=""success"" path=""/pages/" & ClassNames.strSubID & "/" & strClassNameAF_L & ".jsp""/>" & vbCrLf

        strStruts2Config &= "</action>" & vbCrLf
        FileWrite(strStruts2Config, strOutputSrcDir & "\StrutsConfig2.txt")

        System.IO.Directory.CreateDirectory(strOutputSrcDir & "\pages")
        ' These folders receive the JSP whose path the action mapping names.
        System.IO.Directory.CreateDirectory(strOutputSrcDir & "\pages\" & ClassNames.strSubID)

        '■JSPソースコードをファイル作成
        strParentClass = ""
        strParentClass &= "<%@ page contentType=""text/html; charset=UTF-8"" %>" & vbCrLf
        ' The taglib line follows the tag prefix: html-tec gets its own tag library, and any other
        ' value gets the standard Struts HTML taglib.
        If strStrutsHtmlCustomTag.Equals("html-tec") = True Then
            strParentClass &= "<%@ taglib uri=""/tec-tags/struts-html-tec"" prefix=""html-tec"" %>" & vbCrLf
        Else
            strParentClass &= "<%@ taglib uri=""http://struts.apache.org/tags-html"" prefix=""html"" %>" & vbCrLf
        End If
        strParentClass &= vbCrLf
        strParentClass &= "<!-- " & strClassNameAF_L & ".jsp -->" & vbCrLf
        strParentClass &= vbCrLf

        strParentClass &= strJspCode & vbCrLf
        strParentClass &= vbCrLf
        FileWrite(strParentClass, strOutputSrcDir & "\pages\" & ClassNames.strSubID & "\" & strClassNameAF_L & ".jsp")

        '■Javaソースコードをファイル作成
        'ActionFormクラス
        strParentClass = ""

        If blnIsReportPage = True Then
            strAcFormCode &= ""  '条件分けは後で・・・
            strParentClass = "TecReportActionForm"
        Else
            strAcFormCode &= ""  '条件分けは後で・・・
            strParentClass = "TecBaseActionForm"
        End If

        'ActionFormクラス
        System.IO.Directory.CreateDirectory(strOutputSrcDir & strPath & "\ActionForm")
        ' The generated ActionForm body is the field block followed by the accessor block gathered
        ' in the table loop.
        strAcFormCode = ""
        strAcFormCode &= "package " & strPackageName & "ActionForm;" & vbCrLf & vbCrLf
        strAcFormCode &= "import org.apache.struts.action.*;" & vbCrLf & vbCrLf
        strAcFormCode &= "// " & strAcFormName & ".java" & vbCrLf & vbCrLf
        strAcFormCode &= "@SuppressWarnings(""serial"")" & vbCrLf
        strAcFormCode &= "public class " & strAcFormName & " extends ActionForm {" & vbCrLf & vbCrLf
        strAcFormCode &= strAcFormMember & vbCrLf & vbCrLf
        strAcFormCode &= strAcFormMethod & vbCrLf & vbCrLf
        strAcFormCode &= vbCrLf & vbCrLf
        strAcFormCode &= "}" & vbCrLf & vbCrLf

        FileWrite(strAcFormCode, strOutputSrcDir & strPath & "\ActionForm\" & strAcFormName & ".java")

        'ActionClassクラス
        strAcClassCode = ""
        System.IO.Directory.CreateDirectory(strOutputSrcDir & strPath & "\ActionClass")

        'ActionFormクラスの継承元を条件分けして作成（帳票出力画面の場合 とそうでない場合）
        If blnIsReportPage = True Then
            ' This template generates an execute_makeCSV that queries a fixed table, writes its ID
            ' and Name columns as CSV to the path supplied by the form, and forwards to success.
            strAcClassCode = ""
            strAcClassCode &= "package " & strPackageName & "ActionClass;" & vbCrLf & vbCrLf
            strAcClassCode &= "import java.io.BufferedWriter;" & vbCrLf
            strAcClassCode &= "import java.io.FileWriter;" & vbCrLf
            strAcClassCode &= "import java.sql.ResultSet;" & vbCrLf & vbCrLf
            strAcClassCode &= "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strAcClassCode &= "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionForm;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionForward;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "import jp.tec.common.TecDbAccess;" & vbCrLf
            strAcClassCode &= "import jp.tec.common.TecReportActionClass;" & vbCrLf & vbCrLf
            strAcClassCode &= "import " & strPackageName & "ActionForm." & strAcFormName & ";" & vbCrLf & vbCrLf
            strAcClassCode &= "// " & strAcClassName & ".java" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "public class " & strAcClassName & " extends TecReportActionClass {" & vbCrLf & vbCrLf
            strAcClassCode &= "    //execute_makeCSVをオーバーライド" & vbCrLf
            strAcClassCode &= "    public ActionForward execute_makeCSV(" & vbCrLf
            strAcClassCode &= "        ActionMapping mapping," & vbCrLf
            strAcClassCode &= "        ActionForm form," & vbCrLf
            strAcClassCode &= "        HttpServletRequest request," & vbCrLf
            strAcClassCode &= "        HttpServletResponse response)" & vbCrLf
            strAcClassCode &= "    throws Exception {" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "        //変数の定義" & vbCrLf
            strAcClassCode &= "        String retForwardName = ""success"";" & vbCrLf & vbCrLf
            strAcClassCode &= "        //フォームの変換" & vbCrLf
            strAcClassCode &= "        " & strAcFormName & " acForm = (" & strAcFormName & ")form;" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "        //DB検索" & vbCrLf
            strAcClassCode &= "        TecDbAccess db = new TecDbAccess();" & vbCrLf
            strAcClassCode &= "        String strSQL = ""select * from [MT_TEST] Order by [ID]"";" & vbCrLf
            strAcClassCode &= "        ResultSet rs = db.select(strSQL);" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "        //検索結果をループして、CSVﾌｧｲﾙの文字列を生成" & vbCrLf
            strAcClassCode &= "        String sOut = """";" & vbCrLf
            strAcClassCode &= "        if (rs != null) {" & vbCrLf
            strAcClassCode &= "            while (rs.next()) {" & vbCrLf
            strAcClassCode &= "                sOut = sOut + rs.getString(""ID"") + "","" + rs.getString(""Name"") + tec.sCrLf;" & vbCrLf
            strAcClassCode &= "            }" & vbCrLf
            strAcClassCode &= "            rs.close();" & vbCrLf
            strAcClassCode &= "        }" & vbCrLf
            strAcClassCode &= "        db.close();" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "        //CSVﾌｧｲﾙの出力" & vbCrLf
            strAcClassCode &= "        //(この関数が呼ばれた時点でログインIDと帳票IDでCSVファイル出力先は決定しています)" & vbCrLf
            strAcClassCode &= "        //(特に問題が無ければ、そのまま使ってください。差し替えは一応可能です)" & vbCrLf
            strAcClassCode &= "        BufferedWriter bw = new BufferedWriter(new FileWriter(acForm.getReportFiles().getCSVFilePath()));" & vbCrLf
            strAcClassCode &= "        bw.write(sOut);" & vbCrLf
            strAcClassCode &= "        bw.write(sOut);  //追記可能" & vbCrLf
            strAcClassCode &= "        bw.flush();" & vbCrLf
            strAcClassCode &= "        bw.close();" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "        return mapping.findForward(retForwardName);" & vbCrLf
            strAcClassCode &= "    }" & vbCrLf
            strAcClassCode &= vbCrLf & vbCrLf
            strAcClassCode &= "}" & vbCrLf & vbCrLf
        Else
            ' This template generates an execute that only forwards to success, with the form cast
            ' written as a comment.
            strAcClassCode = ""  '条件分けは後で・・・
            strAcClassCode &= "package " & strPackageName & "ActionClass;" & vbCrLf & vbCrLf
            strAcClassCode &= "import javax.servlet.http.HttpServletRequest;" & vbCrLf
            strAcClassCode &= "import javax.servlet.http.HttpServletResponse;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionForm;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionForward;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.ActionMapping;" & vbCrLf
            strAcClassCode &= "import org.apache.struts.action.*;" & vbCrLf
            strAcClassCode &= vbCrLf
            strAcClassCode &= "// " & strAcClassName & ".java" & vbCrLf & vbCrLf
            strAcClassCode &= "public class " & strAcClassName & " extends Action {" & vbCrLf & vbCrLf
            strAcClassCode &= "    //executeをオーバーライド" & vbCrLf
            strAcClassCode &= "    public ActionForward execute(" & vbCrLf
            strAcClassCode &= "        ActionMapping mapping," & vbCrLf
            strAcClassCode &= "        ActionForm form," & vbCrLf
            strAcClassCode &= "        HttpServletRequest request," & vbCrLf
            strAcClassCode &= "        HttpServletResponse response)" & vbCrLf
            strAcClassCode &= "    throws Exception {" & vbCrLf & vbCrLf
            strAcClassCode &= "        //変数の定義" & vbCrLf
            strAcClassCode &= "        String retForwardName = ""success"";" & vbCrLf & vbCrLf
            strAcClassCode &= "        //フォームの変換" & vbCrLf
            strAcClassCode &= "        //" & strAcFormName & " acForm = (" & strAcFormName & ")form;" & vbCrLf & vbCrLf & vbCrLf

            strAcClassCode &= "        return mapping.findForward(retForwardName);" & vbCrLf
            strAcClassCode &= "    }" & vbCrLf
            strAcClassCode &= vbCrLf & vbCrLf
            strAcClassCode &= "}" & vbCrLf & vbCrLf
        End If

        FileWrite(strAcClassCode, strOutputSrcDir & strPath & "\ActionClass\" & strAcClassName & ".java")

        Return True

    End Function

    '機能　　：引数のAspxファイルの内容をActionFormのメンバー変数にしてStringで返す
    '説明　　：
    '引数　　：
    '戻り値　：
    '作成　　：(201  /  /  )
    '更新　　：(    /  /  )
    Private OutputAcFormHistroyString As String   '既に処理した内容を残しておく
    ''' <summary>
    ''' Returns one private String field line for the row's converted name, with the original
    ''' control name as a Java comment, and appends 'Name|' to OutputAcFormHistroyString. From '|',
    ''' txtA gives '|txtA|'; a later row with the same converted name finds it and gets an empty
    ''' string, and the bars keep txt from matching txtA. Types outside the list produce and record
    ''' nothing.
    ''' </summary>
    Private Function mkStrAcForm1(ByVal dr As DataRow) As String

        Dim str1 As String
        '既に処理していたらブランクで返す
        '既に処理していたら引数DataRowのフラグを削除

        'ActionFormのメンバー変数作成
        str1 = ""
        If OutputAcFormHistroyString.IndexOf("|" & ValStr(dr("CtrlNaAF")) & "|") <> -1 Then
            Return ""
        End If
        If ValStr(dr("CtrlTyAF")) = "TextBox" Or
            ValStr(dr("CtrlTyAF")) = "Password" Or
            ValStr(dr("CtrlTyAF")) = "Hidden" Or
            ValStr(dr("CtrlTyAF")) = "ComboBox" Or
            ValStr(dr("CtrlTyAF")) = "CheckBox" Or
            ValStr(dr("CtrlTyAF")) = "RadioButton" Or
            ValStr(dr("CtrlTyAF")) = "Label" Or
            ValStr(dr("CtrlTyAF")) = "Button" Or
            ValStr(dr("CtrlTyAF")) = "Label2" Then
            str1 &= "    private String " & dr("CtrlNaAF") & ";" & vbTab & vbTab & "// " & dr("CtrlName") & vbCrLf
            OutputAcFormHistroyString &= dr("CtrlNaAF") & "|"
        End If
        Return str1
    End Function

    '機能　　：引数のAspxファイルの内容をActionFormのメンバー変数にしてStringで返す
    '説明　　：
    '引数　　：
    '戻り値　：
    '作成　　：(201  /  /  )
    '更新　　：(    /  /  )
    Private Function mkStrAcForm2(ByVal dr As DataRow) As String

        Dim str1 As String
        Dim str2 As String
        Dim str3 As String
        ' str3 is the converted name with its first letter upper-cased, e.g. txtA gives TxtA, for
        ' getTxtA and setTxtA.
        str2 = UCase(Left(ValStr(dr("CtrlNaAF")), 1))
        str3 = str2 & Mid(ValStr(dr("CtrlNaAF")), 2)
        '既に処理していたらブランクで返す
        '既に処理していたら引数DataRowのフラグを削除

        'ActionFormのメンバー変数作成
        str1 = ""
        ' The accessor pair is emitted only when '|Name|*|' is absent: after mkStrAcForm1 has just
        ' recorded '|txtA|', this call emits getTxtA and setTxtA and appends '*|', giving
        ' '|txtA|*|', which blocks a second pair for the same name.
        If OutputAcFormHistroyString.IndexOf("|" & ValStr(dr("CtrlNaAF")) & "|*|") <> -1 Then
            Return ""
        End If
        If ValStr(dr("CtrlTyAF")) = "TextBox" Or
            ValStr(dr("CtrlTyAF")) = "Password" Or
            ValStr(dr("CtrlTyAF")) = "Hidden" Or
            ValStr(dr("CtrlTyAF")) = "ComboBox" Or
            ValStr(dr("CtrlTyAF")) = "CheckBox" Or
            ValStr(dr("CtrlTyAF")) = "RadioButton" Or
            ValStr(dr("CtrlTyAF")) = "Label" Or
            ValStr(dr("CtrlTyAF")) = "Button" Or
            ValStr(dr("CtrlTyAF")) = "Label2" Then
            str1 &= "    public String get" & str3 & "() {" & vbCrLf
            str1 &= "        return " & dr("CtrlNaAF") & ";" & vbCrLf
            str1 &= "    }" & vbCrLf
            str1 &= "    public void set" & str3 & "(String " & dr("CtrlNaAF") & ") {" & vbCrLf
            str1 &= "        this." & dr("CtrlNaAF") & " = " & dr("CtrlNaAF") & ";" & vbCrLf
            str1 &= "    }" & vbCrLf
            OutputAcFormHistroyString &= "*|"
        End If
        Return str1
    End Function

    '機能　　：引数のAspxファイルの内容をActionFormのメンバー変数にしてStringで返す
    '説明　　：
    '引数　　：
    '戻り値　：
    '作成　　：(201  /  /  )
    '更新　　：(    /  /  )
    Private Function mkStrJspObj(ByVal dr As DataRow) As String
        Dim strWork As String = ""
        Dim strStyle As String = ""

        ' Each branch builds one Struts tag with the configured prefix; attributes with blank or
        ' non-positive values are left out, and width is added only when Width is above 0. Label
        ' becomes a read-only text field showing the control's text.
        If dr("CtrlTyAF") = "Label" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":text"
            strWork &= mkStrJspProperty("property", ValStr(dr("CtrlNaAF")))
            strWork &= mkStrJspProperty("styleClass", ValStr(dr("Style")))
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= mkStrJspProperty("value", ValStr(dr("Value")))
            strWork &= " readonly=""true"""
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "Link" Then
            ' Link uses NextPage as the action and the text as the link body.
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":link"
            strWork &= mkStrJspProperty("action", ValStr(dr("NextPage")))
            strWork &= mkStrJspProperty("styleClass", ValStr(dr("Style")))
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= ">" & dr("Value") & "</" & strStrutsHtmlCustomTag & ":link>"
        ElseIf dr("CtrlTyAF") = "TextBox" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":text"
            strWork &= mkStrJspProperty("property", ValStr(dr("CtrlNaAF")))
            ' maxlength is written only when Length is a positive number.
            strWork &= mkStrJspProperty("maxlength", ValNum(dr("Length")), "Number")
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "Password" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":password"
            strWork &= mkStrJspProperty("property", dr("CtrlNaAF"))
            strWork &= mkStrJspProperty("maxlength", dr("Length"), "Number")
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "Hidden" Then
            strWork &= "<" & strStrutsHtmlCustomTag & ":hidden"
            strWork &= mkStrJspProperty("property", dr("CtrlNaAF"))
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "Submit" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":submit"
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= mkStrJspProperty("value", dr("Value"))
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "Button" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":button"
            strWork &= mkStrJspProperty("property", dr("CtrlNaAF"))
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= mkStrJspProperty("value", dr("Value"))
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "ButtonDLPV" Then
            ' ButtonDLPV always binds to the DLFileName property, whatever the control is named.
            strWork &= "<" & strStrutsHtmlCustomTag & ":ButtonDLPV"
            strWork &= mkStrJspProperty("property", "DLFileName")
            strWork &= " />"
        ElseIf dr("CtrlTyAF") = "CheckBox" Then
            ' The Value text is both the submitted value and the visible caption after the box;
            ' the RadioButton branch below does the same.
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":checkbox"
            strWork &= mkStrJspProperty("property", dr("CtrlNaAF"))
            strWork &= mkStrJspProperty("styleClass", ValStr(dr("Style")))
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= mkStrJspProperty("value", dr("Value"))
            strWork &= ">"
            strWork &= dr("Value")
            strWork &= "</" & strStrutsHtmlCustomTag & ":checkbox>"
        ElseIf dr("CtrlTyAF") = "RadioButton" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":radio"
            strWork &= mkStrJspProperty("property", dr("CtrlNaAF"))
            strWork &= mkStrJspProperty("styleClass", ValStr(dr("Style")))
            strWork &= mkStrJspProperty("style", strStyle)
            strWork &= mkStrJspProperty("value", dr("Value"))
            strWork &= ">"
            strWork &= dr("Value")
            strWork &= "</" & strStrutsHtmlCustomTag & ":radio>"
        ElseIf dr("CtrlTyAF") = "Label2" Then
            strStyle &= mkStrJspStyleProperty("width", dr("Width").ToString.Trim, "px", "Number")
            strWork &= "<" & strStrutsHtmlCustomTag & ":text"
            strWork &= mkStrJspProperty("property", ValStr(dr("CtrlNaAF")))
            strWork &= mkStrJspProperty("styleClass", ValStr(dr("Style")))
            strWork &= mkStrJspProperty("style", strStyle)
            ' Label2 shows the converted control name as its value rather than the Value column,
            ' so an unrecognised control appears under its own name.
            strWork &= " value=""" & dr("CtrlNaAF") & """"
            strWork &= " readonly=""true"""
            strWork &= " />"
        End If

        Return strWork
    End Function

    ''' <summary>
    ''' Jspの変換（プロパティ）
    ''' </summary>
    ''' <param name="str1">項目名（位置）</param>
    ''' <param name="str2">設定値</param>
    ''' <returns></returns>
    Private Function mkStrJspProperty(ByVal str1 As String, ByVal str2 As String, Optional ByVal types As String = "String") As String
        Dim strWork As String
        strWork = ""

        ' String values are written when non-blank after trimming, Number values when Val gives
        ' more than 0, so '0', '' and non-numeric text are dropped; ('maxlength', '20', 'Number')
        ' gives a maxlength attribute of 20. Any other types value yields an empty string.
        If types.Equals("String") Then
            If str2.Trim.Length <> 0 Then
                strWork &= " " & str1.Trim & "=""" & str2.Trim & """"
            End If
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                strWork &= " " & str1.Trim & "=""" & str2.Trim & """"
            End If
        End If
        Return strWork
    End Function

    ''' <summary>
    ''' Jspの変換（プロパティ）
    ''' </summary>
    ''' <param name="str1">項目名（位置）</param>
    ''' <param name="str2">設定値</param>
    ''' <returns></returns>
    Private Function mkStrJspStyleProperty(ByVal str1 As String, ByVal str2 As String, Optional str3 As String = "", Optional ByVal types As String = "String") As String
        Dim strWork As String
        strWork = ""

        ' Produces one CSS declaration with the unit appended, e.g. ('width', '120', 'px',
        ' 'Number') gives width:120px; and mkStrJspObj wraps it in a style attribute, which
        ' mkStrJspProperty omits when this returns an empty string.
        If types.Equals("String") Then
            If str2.Trim.Length <> 0 Then
                strWork &= str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
        ElseIf types.Equals("Number") Then
            If Val(str2) > 0 Then
                strWork &= str1.Trim & ":" & str2.Trim & str3.Trim & ";"
            End If
        End If
        Return strWork
    End Function

End Class
