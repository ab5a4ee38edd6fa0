' Public helpers and shared state: a byte-statistics guess at a text encoding, a builder for the
' work table that holds per-control layout rows, DBNull-tolerant converters for reading cells, and
' a UTF-8 appending file writer. Module-level fields hold shared state such as the work table, the
' name-conversion tables, the chosen custom-tag string and option flags, so every caller sees and
' changes the same values. DefineWorkTable must run before rows are added to a table such as
' WorkDT. ValStr and ValNum suit reading its cells, which may hold DBNull.
Imports System.IO

Module Common

    Public WorkDT As DataTable                      'コントロール情報一時格納テーブル
    Public exNameConvDT1 As DataTable
    Public exNameConvDT2 As DataTable
    Public Const HTMLCUSTAG_NORMAL As String = "html"                'デフォルト
    Public Const HTMLCUSTAG_TEC As String = "html-tec"
    Public strStrutsHtmlCustomTag As String

    Public opt2008OutOfExceptControl As Boolean = False    '例外制御を敢えてVBから除去するオプション
    Public opt2003OutOfExceptControl As Boolean = False    '例外制御を敢えてVBから除去するオプション

    Structure ClassNameString
        Public strClassName As String
        Public strClassNameAF As String
        Public strSubID As String
    End Structure

    ''' <summary>
    ''' Structure is a value type, so assigning ClassNames to another variable copies its three
    ''' strings rather than sharing them.
    ''' </summary>
    Public ClassNames As ClassNameString


    '=============================================================
    'コードタイプ判定
    '=============================================================
    Function GetCode(ByVal byts As Byte()) As System.Text.Encoding

        ' Shift-JIS、ISO-2022-JP-1、EUC-JP を判定する
        ' Unicode、UTF-8 も判定する
        ' 結果はEncodingクラスで返す

        Dim byt1 As Byte
        Dim byt2 As Byte
        Dim utf8ch As Integer
        Dim ascii As Integer
        Dim sjis As Integer
        Dim eucjp As Integer
        Dim utf8 As Integer
        Dim num As Integer

        num = byts.Length

        '制御文字・NUL を含むかチェック（バイナリファイル除去）
        utf8ch = 0
        ascii = 0
        ' Any byte at or below 0x06, or equal to 0x7F or 0xFF, is counted in utf8ch as a control
        ' byte. A NUL that follows a byte up to 0x7F, and is neither first nor last, is also
        ' counted in ascii. That is the pattern of ASCII text stored as two-byte little-endian
        ' units.
        For i As Integer = 0 To num - 1
            If byts(i) <= &H6 Or byts(i) = &H7F Or byts(i) = &HFF Then
                utf8ch += 1
                If (i < num - 1) And (byts(i) = &H0) And (i > 0) Then
                    If byts(i - 1) <= &H7F Then
                        ascii += 1
                    End If
                End If
            End If
        Next
        ' Control bytes with that pattern give UTF-16 (Encoding.Unicode). Control bytes without it
        ' mark the data as binary and return Nothing, so callers must handle a Nothing result.
        If (utf8ch > 0) Then
            If (ascii > 0) Then
                Return System.Text.Encoding.Unicode
            Else
                Return Nothing
            End If
        End If

        'ISO-2022-JP 各種をチェック
        For i As Integer = 0 To num - 2
            byt1 = byts(i)
            byt2 = byts(i + 1)
            If byt1 = &H1B Then
                If (byt2 >= &H80) Then
                    Return System.Text.Encoding.ASCII
                ElseIf (i < num - 2) AndAlso (byt2 = &H24) AndAlso (byts(i + 2) = &H40) Then
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf (i < num - 2) AndAlso (byt2 = &H24) AndAlso (byts(i + 2) = &H42) Then
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf (i < num - 5) AndAlso (byt2 = &H26) AndAlso (byts(i + 2) = &H40) _
                    AndAlso (byts(i + 3) = &H1B) AndAlso (byts(i + 4) = &H24) AndAlso (byts(i + 5) = &H42) Then
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf (i < num - 3) AndAlso (byt2 = &H24) AndAlso (byts(i + 2) = &H28) AndAlso (byts(i + 3) = &H44) Then
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf (i < (num - 2)) And (byt2 = &H28) Then
                    If (byts(i + 2) = &H42 Or byts(i + 2) = &H4A) Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                End If
                If (i < num - 2) AndAlso (byt2 = &H28) AndAlso (byts(i + 2) = &H49) Then
                    Return System.Text.Encoding.GetEncoding(50220)
                End If
            End If
        Next

        'Shift_JIS らしい文字列をカウント
        For i As Integer = 0 To num - 2
            byt1 = byts(i)
            byt2 = byts(i + 1)
            If ((byt1 >= &H81) And (byt1 <= &H9F)) Or ((byt1 >= &HE0) And (byt1 <= &HFC)) Then
                If ((byt2 >= &H40) And (byt2 <= &H7E)) Or ((byt2 >= &H80) And (byt2 <= &HFC)) Then
                    sjis += 2
                    i = i + 1
                End If
            End If
        Next

        'ＥＵＣ をカウント
        For i As Integer = 0 To num - 2
            byt1 = byts(i)
            byt2 = byts(i + 1)
            If ((byt1 >= &HA1) And (byt1 <= &HFE) And (byt2 >= &HA1) And (byt2 <= &HFE)) _
                Or (byt1 = &H8E And (byt2 >= &HA1) And (byt2 <= &HDF)) Then
                eucjp += 2
                i = i + 1
            ElseIf (i < (num - 2)) AndAlso (byt1 = &H8F) AndAlso (byt2 >= &HA1) AndAlso (byt2 <= &HFE) _
                AndAlso (byts(i + 2) >= &HA1) AndAlso (byts(i + 2) <= &HFE) Then
                eucjp += 3
                i = i + 2
            End If
        Next

        'UTF-8 をカウント
        For i As Integer = 0 To num - 2
            byt1 = byts(i)
            byt2 = byts(i + 1)
            If ((byt1 >= &HC0) And (byt1 <= &HDF)) And ((byt2 >= &H80) And (byt2 <= &HBF)) Then
                utf8 += 2
                i = i + 1
            ElseIf (i < (num - 2)) AndAlso ((byt1 >= &HE0) And (byt1 <= &HEF)) _
                AndAlso ((byt2 >= &H80) And (byt2 <= &HBF)) AndAlso ((byts(i + 2) >= &H80) And (byts(i + 2) <= &HBF)) Then
                utf8 += 3
                i = i + 2
            End If
        Next

        '他の候補より優位ならばそれに決定する
        If eucjp > sjis And eucjp > utf8 Then
            Return System.Text.Encoding.GetEncoding(51932)
        ElseIf sjis > eucjp And sjis > utf8 Then
            Return System.Text.Encoding.GetEncoding(932)
        ElseIf utf8 > eucjp And utf8 > sjis Then
            Return System.Text.Encoding.UTF8
        End If

        Return Nothing

    End Function

    '=============================================================
    '　カラム名設定
    '=============================================================
    Sub DefineWorkTable(ByRef OutputDt As DataTable)

        ' The parameter is ByRef, so the caller's variable is replaced with a new empty table and
        ' any rows it held are not kept. Position and size columns are Int32, and the rest are
        ' strings.
        OutputDt = New DataTable()
        OutputDt.Columns.Add("Text", Type.GetType("System.String"))
        OutputDt.Columns.Add("CtrlName", Type.GetType("System.String"))
        OutputDt.Columns.Add("CtrlNaAF", Type.GetType("System.String"))
        OutputDt.Columns.Add("CtrlType", Type.GetType("System.String"))
        OutputDt.Columns.Add("CtrlTyAF", Type.GetType("System.String"))
        OutputDt.Columns.Add("PosLeft", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("PosTop", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("PosLeft2", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("PosTop2", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("Colspan", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("Width", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("Height", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("Length", Type.GetType("System.Int32"))
        OutputDt.Columns.Add("Value", Type.GetType("System.String"))
        OutputDt.Columns.Add("Style", Type.GetType("System.String"))
        OutputDt.Columns.Add("NextPage", Type.GetType("System.String"))
        OutputDt.Columns.Add("GroupName", Type.GetType("System.String"))
        OutputDt.Columns.Add("TabFlag", Type.GetType("System.Int32"))

    End Sub


    '========================================================================
    '　機能    : Nullを避る（文字）
    '　引数    : In_Str = 対象文字
    '　戻り値  : 戻り値
    '========================================================================
    Function ValStr(ByRef In_Str) As String
        ' DBNull becomes an empty string, and any other value is converted with ToString.
        If IsDBNull(In_Str) = True Then
            ValStr = ""
        Else
            ValStr = In_Str.ToString
        End If
    End Function

    '========================================================================
    '　機能    : Nullを避る（数値）
    '　引数    : In_Str = 対象文字
    '　戻り値  : 戻り値
    '========================================================================
    Function ValNum(ByRef In_Str)
        ' DBNull gives 0. Otherwise Val reads the leading numeric part, so "12px" gives 12 and
        ' text with no leading number gives 0. The return type is untyped, so callers receive an
        ' Object holding a Double.
        If IsDBNull(In_Str) = True Then
            ValNum = 0
        Else
            ValNum = Val(In_Str)
        End If
    End Function


#Region "ファイル書込"
    Function FileWrite(ByVal strOut As String, ByVal strFilePath As String) As String

        ' Any failure while writing jumps to L0. On success the path is returned and the handler
        ' is never reached.
        On Error GoTo L0
        Dim myEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        ' Text is appended, not overwritten, so repeated calls build up one file.
        System.IO.File.AppendAllText(strFilePath, strOut, myEncoding)
        Return strFilePath

L0:
        ' After the error box, End stops the whole application, so callers never get a result back
        ' from a failed write.
        MsgBox("ファイル書込エラー", MsgBoxStyle.Critical, "エラー")
        End

    End Function
#End Region

End Module
