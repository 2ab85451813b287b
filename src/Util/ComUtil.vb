Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text
Imports System.Security.Cryptography
Imports System.Web.Security
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Win32

Namespace Util
    ''' <summary>
    ''' ComUtil
    ''' </summary>
    Public Class ComUtil
        '-------------
        ' パスの区切り
        Private Const PATH_DELIMITER As String = "\"
        ' ICOの拡張子
        Private Const ICO_EXT As String = ".ico"
        ' BEEPSET区切り文字
        Private Const BEEP_SET_DELIMITER_1 As Char = ","c
        ''' <summary>
        ''' MakeBeepSetArray splits on the first delimiter into entries and on this one into
        ''' frequency and duration, as in "440-200,0-100".
        ''' </summary>
        Private Const BEEP_SET_DELIMITER_2 As Char = "-"c
        '-------------

        ' 各アルファベットからアルファベットに対応する正規表現文字列への配列
        Private Shared RegexAlphabetStrs As String() = New String() {"A|Ａ|a|ａ", "B|Ｂ|b|ｂ", "C|Ｃ|c|ｃ", "D|Ｄ|d|ｄ", "E|Ｅ|e|ｅ", _
                                                                     "F|Ｆ|f|ｆ", "G|Ｇ|g|ｇ", "H|Ｈ|h|ｈ", "I|Ｉ|i|ｉ", "J|Ｊ|j|ｊ", _
                                                                     "K|Ｋ|k|ｋ", "L|Ｌ|l|ｌ", "M|Ｍ|m|ｍ", "N|Ｎ|n|ｎ", "O|Ｏ|o|ｏ", _
                                                                     "P|Ｐ|p|ｐ", "Q|Ｑ|q|ｑ", "R|Ｒ|r|ｒ", "S|Ｓ|s|ｓ", "T|Ｔ|t|ｔ", _
                                                                     "U|Ｕ|u|ｕ", "V|Ｖ|v|ｖ", "W|Ｗ|w|ｗ", "X|Ｘ|x|ｘ", "Y|Ｙ|y|ｙ", "Z|Ｚ|z|ｚ"}

        '  正規表現置き換え対象文字列／置き換え後文字列 組み合わせ配列
        '  ＜エスケープ文字＞　____________________　＜置き換え後＞　___　＜置き換え後(エスケープ)＞
        Private Shared ReplaceRgxStrSets As String(,) = New String(,) _
        {{"\", "\\"}, {".", "\."}, {"^", "\^"}, {"$", "\$"}, {"[", "\["}, _
         {"]", "\]"}, {"*", "\*"}, {"+", "\+"}, {"?", "\?"}, {"|", "\|"}, _
         {"(", "\("}, {")", "\)"}}

        ''' <summary>
        ''' Shared threshold read by WriteLog. A message is written only when its level is less than
        ''' or equal to this value. The field starts at 0, so only level 0 or lower messages appear
        ''' until it is raised.
        ''' </summary>
        Public Shared eLogLevel As Integer

        Public Shared Property LogLevel() As Integer
            Get
                Return eLogLevel
            End Get
            Set(ByVal value As Integer)
                eLogLevel = value
            End Set
        End Property

        ''' <summary>
        ''' This property and the other Log properties below only forward to TraceWriter's shared
        ''' settings. ComUtil keeps no copy of them.
        ''' </summary>
        Public Shared Property LogFolder() As String
            Get
                Return TraceWriter.FilePath
            End Get
            Set(ByVal value As String)
                TraceWriter.FilePath = value
            End Set
        End Property

        Public Shared Property LogName() As String
            Get
                Return TraceWriter.FileName
            End Get
            Set(ByVal value As String)
                TraceWriter.FileName = value
            End Set
        End Property

        Public Shared Property LogEncoding() As String
            Get
                Return TraceWriter.Encoding
            End Get
            Set(ByVal value As String)
                TraceWriter.Encoding = value
            End Set
        End Property

        Public Shared Property LogWithMethodName() As Boolean
            Get
                Return TraceWriter.WithMethodName
            End Get
            Set(ByVal value As Boolean)
                TraceWriter.WithMethodName = value
            End Set
        End Property

        Public Shared Property LogIsHtml() As Boolean
            Get
                Return TraceWriter.IsHTML
            End Get
            Set(ByVal value As Boolean)
                TraceWriter.IsHTML = value
            End Set
        End Property

        Public Shared Property LogWithIndent() As Boolean
            Get
                Return TraceWriter.WithIndent
            End Get
            Set(ByVal value As Boolean)
                TraceWriter.WithIndent = value
            End Set
        End Property

        ' フレームインデックスインクリメント値
        ' (CommonTraceWriter,WriteLog以外からCallされた場合、ComUtil.WriteLogではフレームインデックス値を
        ' デフォルトから追加インクリメントする必要がある）
        Shared Sub New()
            ' A shared constructor runs once, before the first use of any ComUtil member, so this
            ' offset is in place before the first WriteLog.
            TraceWriter.FrameIdxInc = 2
        End Sub

        ' ログを吐く（指定ログレベルが設定値以下の場合に出力。リリース版にはWRITELOGオプションを指定しないこと）
        <Conditional("WRITELOG")> _
        Public Shared Sub WriteLog(ByVal logLevel As Integer)
            ' Calls to these Conditional overloads, including the evaluation of their arguments,
            ' are dropped from callers compiled without WRITELOG. With a threshold of 1, a level 2
            ' call writes nothing.
            If (logLevel <= eLogLevel) Then
                TraceWriter.WriteLine()
            End If
        End Sub
        '
        ' ログを吐く（指定ログレベルが設定値以下の場合に出力。文字列を整形して１行分を出力する）（同上）
        '
        <Conditional("WRITELOG")> _
        Public Shared Sub WriteLog(ByVal text As String, ByVal logLevel As Integer)
            If (logLevel <= eLogLevel) Then
                TraceWriter.WriteLine(text)
            End If
        End Sub
        '
        ' ログを吐く（指定ログレベルが設定値以下の場合に出力。文字配列の各要素を縦に並べて出力する）（同上）
        '
        <Conditional("WRITELOG")> _
        Public Shared Sub WriteLog(ByVal title As String, ByVal objs() As Object, ByVal logLevel As Integer)
            If (logLevel <= eLogLevel) Then
                If (title IsNot Nothing) Then
                    TraceWriter.WriteLine(title)
                End If
                ' GetContents writes each element on its own indented line beneath the title.
                TraceWriter.WriteLine(GetContents(objs, "  "))
            End If
        End Sub
        '
        ' ログを吐く（ログレベルの高低関係なし。すべて出力。列挙値を出力する）（同上）
        '
        <Conditional("WRITELOG")> _
        Public Shared Sub WriteLog(ByVal title As String, ByVal ienumbl As IEnumerable)
            If (title IsNot Nothing) Then
                TraceWriter.WriteLine(title)
            End If
            TraceWriter.WriteLine(GetContents(ienumbl, "  "))
        End Sub
        '
        ' 列挙内容を出力
        '
        Public Shared Function GetContents(ByVal objs() As Object, ByVal padding As String) As String
            Dim contents As String = String.Empty
            ' The loop follows the array's own bounds, so indices are printed as stored. For
            ' {"a","b"} with two-space padding the result is "  (0)a" and "  (1)b", each ending in
            ' CRLF. An empty array gives an empty string.
            For idx As Integer = objs.GetLowerBound(0) To objs.GetUpperBound(0)
                contents &= padding & "(" & idx & ")" & objs(idx) & ControlChars.CrLf
            Next
            Return contents
        End Function

        ' 列挙内容を出力
        '
        Public Shared Function GetContents(ByVal ienumbl As IEnumerable, ByVal padding As String) As String
            Dim contents As String = String.Empty
            Dim idx As Integer = 0
            Dim ienumrtr As IEnumerator = ienumbl.GetEnumerator()
            Do While ienumrtr.MoveNext()
                Dim lKey As Object
                Dim lValue As Object
                ' Dictionary enumerators print the key in place of a running index, so a Hashtable
                ' holding x=1 gives "  (x)1".
                If TypeOf ienumrtr Is IDictionaryEnumerator Then
                    With CType(ienumrtr, IDictionaryEnumerator)
                        lKey = .Key
                        lValue = .Value
                    End With
                Else
                    lKey = idx
                    lValue = ienumrtr.Current
                End If
                contents &= padding & "(" & lKey & ")" & lValue & ControlChars.CrLf
                idx += 1
            Loop
            Return contents
        End Function

        ' 列挙内容を出力
        '
        Public Shared Function GetContents(ByVal whc As System.Net.WebHeaderCollection, ByVal padding As String) As String
            Dim contents As String = String.Empty
            For idx As Integer = 0 To whc.Count - 1
                ' Header names and values are read by the same position, producing lines such as "
                ' (0)Host=example".
                contents &= padding & "(" & idx & ")" & whc.Keys(idx) _
                    & "=" & CType(whc, NameValueCollection).Item(idx) _
                    & ControlChars.CrLf
            Next
            Return contents
        End Function

        ' 指定文字列の指定文字数のサブ文字列。
        Public Shared Function GetSubstring(ByVal targetStr As String, ByVal startIndex As Integer, ByVal length As Integer) As String
            ' A string shorter than length is returned whole. Any other failure of Substring, such
            ' as ("abcdef", 4, 3), is caught and also returns the whole string.
            If targetStr.Length < length Then
                Return targetStr
            End If

            Dim substr As String = targetStr
            Try
                substr = targetStr.Substring(startIndex, length)
            Catch
            End Try
            Return substr
        End Function

        ' 指定文字列の開始文字列と終了文字列に挟まれている個所
        Public Shared Function GetSubstring(ByVal targetStr As String, ByVal startStr As String, ByVal endStr As String, ByVal startIndex As Integer) As String
            Dim dmyNestIndex As Integer = 0
            ' The end position found by the full overload is thrown away.
            Return GetSubstring(targetStr, startStr, endStr, startIndex, dmyNestIndex)
        End Function

        ' 指定文字列の開始文字列と終了文字列に挟まれている個所
        Public Shared Function GetSubstring(ByVal targetStr As String, ByVal startStr As String, ByVal endStr As String, ByVal startIndex As Integer, ByRef nextIndex As Integer) As String
            ' Nothing is returned when either delimiter is missing or Substring fails. A null or
            ' empty startStr starts at startIndex, and a null or empty endStr runs to the end and
            ' leaves nextIndex untouched. For "<a>x</a><a>y</a>" from 0, sIdx is 3 and eIdx is 4,
            ' so "x" is returned with nextIndex 8. Passing 8 back in returns "y".
            Dim substr As String = Nothing

            Try
                Dim sIdx As Integer = startIndex
                If (startStr IsNot Nothing) AndAlso (startStr <> String.Empty) Then
                    sIdx = targetStr.IndexOf(startStr, startIndex)
                    If (sIdx = -1) Then
                        Return Nothing
                    End If
                    sIdx += startStr.Length
                End If

                Dim eIdx As Integer = targetStr.Length
                If (endStr IsNot Nothing) AndAlso (endStr <> String.Empty) Then
                    ' The end delimiter is searched only after the start delimiter, so a matching
                    ' end that comes earlier is never used.
                    eIdx = targetStr.IndexOf(endStr, sIdx)
                    If (eIdx = -1) Then
                        Return Nothing
                    End If
                    nextIndex = eIdx + endStr.Length
                End If

                substr = targetStr.Substring(sIdx, eIdx - sIdx)
            Catch
            End Try
            Return substr
        End Function

        ' Index 0に検索文字列がセットされている配列を返す。ただし、見つからない場合は、Nothing
        Public Shared Function SearchArray(ByVal objsList As System.Collections.ArrayList, ByVal searchStr As String) As Object()
            ' Linear scan of a list whose items are Object arrays keyed by element 0. The first
            ' match wins, and Nothing is returned when there is none.
            Dim resultObjs As Object() = Nothing
            For Each objs In objsList
                If CStr(CType(objs, Object())(0)) = searchStr Then
                    resultObjs = CType(objs, Object())
                    Exit For
                End If
            Next

            Return resultObjs
        End Function

        ' Index 0に検索文字列がセットされている配列を削除
        Public Shared Sub RemoveArray(ByVal objsList As System.Collections.ArrayList, ByVal searchStr As String)
            For Each objs In objsList
                If CStr(CType(objs, Object())(0)) = searchStr Then
                    ' Exit For directly after Remove is required, because the next MoveNext on an
                    ' ArrayList changed during enumeration throws. Only the first match is
                    ' removed.
                    objsList.Remove(objs)
                    Exit For
                End If
            Next
        End Sub

        ' 文字列配列内の最長のバイト数。
        Public Shared Function GetMaxStrLength(ByVal strs() As String) As Integer
            Dim maxLength As Integer = 0
            For Each str As String In strs
                ' Lengths are counted in the system ANSI code page, so under Shift_JIS a
                ' full-width character counts 2 bytes. An empty array gives 0.
                Dim len As Integer = System.Text.Encoding.Default.GetBytes(str).Length
                If maxLength < len Then
                    maxLength = len
                End If
            Next
            Return maxLength
        End Function

        ' 文字列を１文字ずつ文字コードに変換し、その値をカンマ区切りする。そんな文字列を返す。
        Public Shared Function StrToCharCDs(ByVal str As String) As String
            ' Each UTF-16 code is followed by a comma, so "AB" gives "65,66," with a trailing
            ' comma and an empty string gives "".
            Dim charCodes As New StringBuilder()

            Dim packEnm As CharEnumerator = str.GetEnumerator
            While (packEnm.MoveNext)
                charCodes.Append(AscW(packEnm.Current).ToString())
                charCodes.Append(","c)
            End While

            Return charCodes.ToString()
        End Function

        ' 乱数を生成する
        Public Shared Function CreateRandomStr(ByVal size As Integer) As String
            ' size random bytes are drawn, and the Base64 text grows to 4 characters per 3 bytes,
            ' rounded up. For example, 16 bytes give 24 characters.
            Dim rng As RNGCryptoServiceProvider = New RNGCryptoServiceProvider()
            Dim bts As Byte() = New Byte(size - 1) {}
            rng.GetBytes(bts)
            Return Convert.ToBase64String(bts)
        End Function

        ' 指定された文字列アルゴリズムに基づき、原文文字列にランダム文字列を結合させてハッシュ化した文字列を返す
        Public Shared Function MakeHashPassword(ByVal orgStr As String, ByVal rdmStr As String, ByVal algorithm As String) As String

            ' The salt is appended after the original text before hashing, so CheckHashPassword
            ' must receive the same rdmStr and algorithm to reproduce the stored hash.
            Dim plainString As String = orgStr + rdmStr
            Dim hashString As String = FormsAuthentication.HashPasswordForStoringInConfigFile(plainString, algorithm)

            Return hashString
        End Function

        ' 指定されたハッシュ化文字列と一致する原文がハッシュ化される組み合わせはあるか
        Public Shared Function CheckHashPassword(ByVal orgStr As String, ByVal rdmStr As String, ByVal algorithm As String, ByVal hashPassword As String) As Boolean
            Dim chkHashPassword As String = MakeHashPassword(orgStr, rdmStr, algorithm)
            ' The hash is recomputed and compared with the stored one. The original text is never
            ' recovered.
            Return (chkHashPassword = hashPassword)
        End Function

        Public Shared Function IsAlphabet(ByVal c As Char) As Boolean
            Dim cDecVal As Integer = AscW(c)
            ' The ranges are ASCII A–Z and a–z, then full-width Ａ–Ｚ (65313–65338) and ａ–ｚ
            ' (65345–65370).
            Return (65 <= cDecVal AndAlso cDecVal <= 90) _
                OrElse (97 <= cDecVal AndAlso cDecVal <= 122) _
                OrElse (65313 <= cDecVal AndAlso cDecVal <= 65338) _
                OrElse (65345 <= cDecVal AndAlso cDecVal <= 65370)
        End Function

        Public Shared Function IsCapital(ByVal c As Char) As Boolean
            Dim cDecVal As Integer = AscW(c)
            Return (65 <= cDecVal AndAlso cDecVal <= 90) _
                OrElse (65313 <= cDecVal AndAlso cDecVal <= 65338)
        End Function

        ''' <summary>
        ''' Shared Shift_JIS encoding used by IsZen for byte counting.
        ''' </summary>
        Private Shared eEncSjis As Encoding = Encoding.GetEncoding("Shift_JIS")


        Public Shared Function IsZen(ByVal c As Char) As Boolean
            ' A character counts as full-width exactly when Shift_JIS needs 2 bytes for it. ASCII
            ' and half-width katakana take 1 byte.
            Dim cByteLen As Integer = eEncSjis.GetByteCount(New Char() {c})

            Return cByteLen = 2
        End Function

        ' CODE判別処理
        Public Shared Function GetCode(ByVal byts() As Byte) As System.Text.Encoding
            ' Tests run in stages, and the first decisive stage wins: control bytes, then escape
            ' sequences, then byte-pattern counts for SJIS, EUC and UTF-8 with the strict largest
            ' count chosen. An empty array passes every stage and returns Nothing.
            Dim max As Integer = byts.Length
            Dim i As Integer, j As Integer = 0
            Dim zCode As Integer = 0
            ' SJIS漢字コード数
            Dim sjCount As Integer = 0
            ' EUC漢字コード数
            Dim eucCount As Integer = 0
            ' UTF-8漢字コード数
            Dim utfCount As Integer = 0

            ' ユニコード判定
            For i = 0 To max - 1
                ' A zero byte counts toward j only when it is neither first nor last and follows a
                ' byte of 0x7F or less. UTF-16LE ASCII text has this shape: "AB" is 41 00 42 00,
                ' and the zero at index 1 gives j = 1.
                If byts(i) <= &H6 OrElse _
                    byts(i) = &H7F OrElse byts(i) = &HFF Then
                    zCode += 1
                    If max - 1 > i AndAlso i > 0 AndAlso byts(i) = 0 _
                        AndAlso byts(i - 1) <= &H7F Then
                        j += 1
                    End If
                End If
            Next

            If zCode > 0 Then
                If j > 0 Then
                    Return System.Text.Encoding.Unicode
                Else
                    ' Control bytes without that zero-byte pattern end detection with no encoding.
                    Return Nothing
                End If
            End If

            Dim c1 As Byte, c2 As Byte

            ' JIS判定(エスケープシーケンス)
            For i = 0 To max - 2
                c1 = byts(i)
                c2 = byts(i + 1)

                ' An ESC byte followed by 0x80 or above gives ASCII. Each recognised JIS escape
                ' sequence below returns code page 50220, the ISO-2022-JP encoding.
                If c1 = &H1B Then
                    If c2 >= &H80 Then
                        Return System.Text.Encoding.ASCII
                    End If
                    ' JIS X 0208-1978
                    If max - 2 > i AndAlso c2 = &H24 AndAlso byts(i + 2) = &H40 Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                    ' JIS X 0208-1983
                    If max - 2 > i AndAlso c2 = &H24 AndAlso byts(i + 2) = &H42 Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                    ' JIS X 0208-1990
                    If max - 5 > i AndAlso c2 = &H26 AndAlso byts(i + 2) = &H40 _
                        AndAlso byts(i + 3) = &H1B AndAlso byts(i + 4) = &H24 _
                        AndAlso byts(i + 5) = &H42 Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                    ' JIS X 0212-1990
                    If max - 3 > i AndAlso c2 = &H24 AndAlso byts(i + 2) = &H28 _
                        AndAlso byts(i + 3) = &H44 Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                    ' ASCII、JIS X 0201 ローマ字
                    If max - 2 > i AndAlso c2 = &H28 _
                        AndAlso (byts(i + 2) = &H42 OrElse byts(i + 2) = &H4A) Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                    ' JIS X 0201 カナ
                    If max - 2 > i AndAlso c2 = &H28 AndAlso byts(i + 2) = &H49 Then
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                End If
            Next

            ' SJISの漢字コード判定
            For i = 0 To max - 2
                c1 = byts(i)
                c2 = byts(i + 1)

                '2バイト漢字での文字コード制限が不透明のため、
                '下記の条件は特定文字コードの排除を行なっていない
                '【SJIS】
                '文字コード１バイト目が&H81～&H9F、及び&HE0～&HFC、
                '文字コード２バイト目が&H40～&H7E、及び&H80～&HFCであること
                If ((((&H81 <= c1) AndAlso (c1 <= &H9F)) OrElse _
                    ((&HE0 <= c1) AndAlso (c1 <= &HFC))) AndAlso _
                    (((&H40 <= c2) AndAlso (c2 <= &H7E)) OrElse _
                    ((&H80 <= c2) AndAlso (c2 <= &HFC)))) Then
                    sjCount += 2
                    i += 1
                End If
            Next

            ' EUCの漢字コード判定(半角文字含む)
            For i = 0 To max - 2
                c1 = byts(i)
                c2 = byts(i + 1)

                '【EUC】
                '文字コードが&HA1-&HFE、半角カナ&H8E-&HDFであること
                If ((((&HA1 <= c1) AndAlso (c1 <= &HFE)) AndAlso _
                    ((&HA1 <= c2) AndAlso (c2 <= &HFE)))) OrElse _
                    (((&H8E = c1) AndAlso ((&HA1 <= c2) AndAlso (c2 <= &HDF)))) Then
                    eucCount += 2
                    i += 1
                ElseIf (max - 2 > i AndAlso (&H8E = c1) AndAlso _
                    ((&HA1 <= c2) AndAlso (c2 <= &HFE)) AndAlso _
                    ((&HA1 <= byts(i + 2)) AndAlso (byts(i + 2) <= &HFE))) Then
                    eucCount += 3
                    i += 2
                End If
            Next

            ' UTF8判定
            For i = 0 To max - 2
                c1 = byts(i)
                c2 = byts(i + 1)

                ' Two-byte (C0–DF lead) and three-byte (E0–EF lead) UTF-8 sequences are counted.
                ' Four-byte sequences are not.
                If ((((&HC0 <= c1) AndAlso (c1 <= &HDF)) AndAlso _
                            ((&H80 <= c2) AndAlso (c2 <= &HBF)))) Then
                    utfCount += 2
                    i += 1
                ElseIf (max - 2 > i AndAlso (((&HE0 <= c1) AndAlso (c1 <= &HEF)) AndAlso _
                    ((&H80 <= c2) AndAlso (c2 <= &HBF)) AndAlso _
                    ((&H80 <= byts(i + 2)) AndAlso (byts(i + 2) <= &HBF)))) Then
                    utfCount += 3
                    i += 2
                End If
            Next


            ' A tie for the largest count returns Nothing. "あ" in UTF-8 is E3 81 82: it scores utf
            ' 3 and sj 2, because E3 81 also fits the SJIS ranges, and EUC 0, so UTF8 wins.
            If eucCount > sjCount AndAlso eucCount > utfCount Then
                ' Code page 51932 is EUC-JP, and 932 below is Shift_JIS.
                Return System.Text.Encoding.GetEncoding(51932)
            ElseIf sjCount > eucCount AndAlso sjCount > utfCount Then
                Return System.Text.Encoding.GetEncoding(932)
            ElseIf utfCount > eucCount AndAlso utfCount > sjCount Then
                Return System.Text.Encoding.UTF8
            End If

            Return Nothing
        End Function

        ' 数字文字列内の"０"から"９"までを"0"から"9"に置き換える
        Public Shared Function ZenNumToHanNum(ByVal str As String) As String
            Dim sb As New System.Text.StringBuilder(str)
            For idx As Integer = 0 To sb.Length - 1
                ' 65248 is the fixed distance between a full-width digit and its ASCII digit: '０'
                ' (65296) minus 65248 gives 48, which is '0'. Replacing a single position keeps
                ' the length, so the indices stay valid.
                If ("０"c <= sb.Chars(idx)) AndAlso (sb.Chars(idx) <= "９"c) Then
                    sb.Replace(sb.Chars(idx), ChrW(AscW(sb.Chars(idx)) - 65248), idx, 1)
                End If
            Next
            Return sb.ToString()
        End Function

        ' 数字文字列内の"0"から"9"までを"０"から"９"に置き換える
        Public Shared Function HanNumToZenNum(ByVal str As String) As String
            Dim sb As New System.Text.StringBuilder(str)
            For idx As Integer = 0 To sb.Length - 1
                If ("0"c <= sb.Chars(idx)) AndAlso (sb.Chars(idx) <= "9"c) Then
                    ' The reverse of ZenNumToHanNum: '0' (48) plus 65248 gives '０' (65296).
                    sb.Replace(sb.Chars(idx), ChrW(AscW(sb.Chars(idx)) + 65248), idx, 1)
                End If
            Next
            Return sb.ToString()
        End Function

        ' 改行コードをASCIコード\u0007に置き換える文字列の配列（奇数番目の文字列が置き換え前、偶数番目が置き換え後）
        Private Shared REPLACE_STR_SET_01 As String() = _
            New String() {ControlChars.CrLf, ChrW(7)}
        ''' <summary>
        ''' In each set, element 0 is the text searched for and element 1 its replacement.
        ''' </summary>
        Private Shared REPLACE_STR_SET_02 As String() = _
            New String() {ControlChars.Lf, ChrW(7)}
        Private Shared REPLACE_STR_SET_03 As String() = _
            New String() {ChrW(7), System.Environment.NewLine}
        Private Shared REPLACE_STR_SET_04 As String() = _
            New String() {",", ControlChars.VerticalTab}
        Private Shared REPLACE_STR_SET_05 As String() = _
            New String() {ControlChars.Cr, ""}

        ' 改行コードをASCIコード\u0007に置き換える
        Public Shared Function NewLineCodeToACode(ByVal str As String) As String
            ' CRLF and a lone LF each become one BEL character, and any remaining lone CR is
            ' removed, so "a\r\nb\nc\rd" becomes "a", BEL, "b", BEL, "cd".
            Return str.Replace(REPLACE_STR_SET_01(0), REPLACE_STR_SET_01(1)).Replace(REPLACE_STR_SET_02(0), REPLACE_STR_SET_02(1)).Replace(REPLACE_STR_SET_05(0), REPLACE_STR_SET_05(1))
        End Function

        ' ASCI'\u0007'をVBCrLfに置き換える
        Public Shared Function ACodeToNewLineCode(ByVal str As String) As String
            ' Every BEL becomes Environment.NewLine, so a lone LF or CR from before
            ' NewLineCodeToACode does not come back as it was.
            Return str.Replace(REPLACE_STR_SET_03(0), REPLACE_STR_SET_03(1))
        End Function

        ' カンマを垂直タブに置き換える
        Public Shared Function CommaToVCode(ByVal str As String) As String
            ' The reverse, VCodeToComma, turns every vertical tab into a comma, including any that
            ' were in the text before this call.
            Return str.Replace(REPLACE_STR_SET_04(0), REPLACE_STR_SET_04(1))
        End Function

        ' 垂直タブをカンマに置き換える
        Public Shared Function VCodeToComma(ByVal str As String) As String
            Return str.Replace(REPLACE_STR_SET_04(1), REPLACE_STR_SET_04(0))
        End Function

        Public Shared Function DoUrlEncode(ByVal orgStr As String) As String
            ' Bytes come from the system ANSI code page, so the same text can give different
            ' percent-encodings on machines with different code pages.
            Dim bts As Byte() = System.Text.Encoding.Default.GetBytes(orgStr)
            Dim encodedStr As String = System.Web.HttpUtility.UrlEncode(bts)
            Return encodedStr
        End Function

        ' 引数の意味……
        ' 「大文字と小文字 異同」「半角と全角（※１）異同」
        ' ※１：半角と全角は文字列を半角全角変換した際に変換後の文字列がそもそも全角である場合、全角という解釈とする
        Public Shared Function MakeRegexStr(ByVal str As String, ByVal distCapSml As Boolean, ByVal distZenHan As Boolean) As String
            ' 大文字小文字、半角全角を異同を区別する（「ＡＢＣ」と「abc」は異同！）場合、そもそも、グループを使った正規表現文字列を生成する必要はない
            If (distCapSml AndAlso distZenHan) Then
                ' With both distinctions on, a plain literal match is enough, so no pattern is
                ' built.
                Return Nothing
            End If

            ' 半角全角を同一視する場合、半角全角文字列は全角に統一する
            Dim hanStr As String = If(distZenHan, str, StrConv(str, VbStrConv.Wide))
            ' 正規表現文字列
            Dim regexStr As New StringBuilder()
            ' グループを使うか
            Dim useGrp As Boolean = False
            For Each c As Char In hanStr
                ' この文字の正規表現文字列をグループで囲むか
                Dim useAlphabetStr As Boolean = False
                ' この文字の正規表現文字列
                Dim outputStr As String

                ' アルファベットである場合
                If (IsAlphabet(c)) Then
                    ' 正規表現文字列の作成対象として以下部分を含める

                    ' そのアルファベットは全角か？
                    Dim isZenChar As Boolean = IsZen(c)
                    ' そのアルファベットは大文字か？
                    Dim isCap As Boolean = IsCapital(c)

                    ' 英大文字「A」または英小文字「a」の文字コード
                    Dim chrCdOfA As Integer
                    If (isZenChar) Then
                        ' The code offset from the base letter indexes RegexAlphabetStrs: ａ
                        ' (65345) gives index 0, which is "A|Ａ|a|ａ".
                        chrCdOfA = If(isCap, 65313, 65345)
                    Else
                        chrCdOfA = If(isCap, 65, 97)
                    End If
                    Dim chrCdOfC As Integer = AscW(c)
                    ' 文字配列インデックス
                    Dim idx As Integer = chrCdOfC - chrCdOfA

                    ' 対象アルファベット用の正規表現文字列
                    outputStr = RegexAlphabetStrs(idx)

                    ' 大文字小文字を区別する場合
                    If (distCapSml) Then
                        ' 元がアルファベットの大文字ならば先頭３文字 "A|Ａ"、元が小文字ならば末尾３文字 "a|ａ"
                        Dim subUptoLastIdx As Integer = If(isCap, 0, 4)
                        ' In "A|Ａ|a|ａ", position 0 gives "A|Ａ" and position 4 gives "a|ａ".
                        outputStr = outputStr.Substring(subUptoLastIdx, 3)
                    End If

                    ' 半角全角を区別する場合
                    If (distZenHan) Then
                        ' 対象文字が全角ならば全角の大文字と小文字、半角ならば半角の大文字と小文字
                        Dim subFromFirstIdx As Integer = If(isZenChar, 2, 0)
                        ' Positions 0 and 4 hold the half-width pair and positions 2 and 6 the
                        ' full-width pair. A half-width 'a' therefore gives "A|a", and a
                        ' full-width 'ａ' gives "Ａ|ａ".
                        Dim subFromLastIdx As Integer = If(isZenChar, 6, 4)
                        Dim firstAlphabetHan As String = outputStr.Substring(subFromFirstIdx, 1)
                        Dim firstAlphabetZen As String = outputStr.Substring(subFromLastIdx, 1)
                        outputStr = firstAlphabetHan _
                                        & "|"c _
                                        & firstAlphabetZen
                    End If

                    useAlphabetStr = True
                    useGrp = True
                Else
                    ' 正規表現文字列の作成対象として以下部分を含める
                    outputStr = c.ToString()
                    ' 正規表現で特殊な意味を持ってしまう文字をエスケープする
                    For idx As Integer = 0 To ReplaceRgxStrSets.GetLength(0) - 1
                        ' Each special character is escaped with a backslash. The backslash entry
                        ' comes first, so backslashes added later are not doubled again.
                        outputStr = outputStr.Replace(ReplaceRgxStrSets(idx, 0), ReplaceRgxStrSets(idx, 1))
                    Next

                    ' 半角全角を区別しない場合、元の文字の全角半角を入れ替えた文字をＯＲ条件にする
                    If Not (distZenHan) Then
                        ' 全角文字を半角に変換した文字を作成し、それを「OR条件」とする
                        Dim otherStr = StrConv(outputStr, VbStrConv.Narrow)
                        ' 正規表現で特殊な意味を持ってしまう文字をエスケープする
                        For idx As Integer = 0 To ReplaceRgxStrSets.GetLength(0) - 1
                            otherStr = otherStr.Replace(ReplaceRgxStrSets(idx, 0), ReplaceRgxStrSets(idx, 1))
                        Next

                        ' The widened form and its escaped narrow form become alternatives. ("a.",
                        ' False, False) yields "(A|Ａ|a|ａ)(．|\.)".
                        outputStr = outputStr + "|"c + otherStr

                        useAlphabetStr = True
                        useGrp = True
                    End If
                End If
                If (useAlphabetStr) Then
                    regexStr.Append("("c)
                End If

                ' When the width distinction is on, non-letters are appended escaped but
                ' ungrouped.
                regexStr.Append(outputStr)

                If (useAlphabetStr) Then
                    regexStr.Append(")"c)
                End If
            Next

            ' Input with no letter, and no grouped alternative, returns Nothing. For example,
            ' ("123", False, True) gives Nothing.
            Return If(useGrp, regexStr.ToString(), Nothing)
        End Function

        ' 西暦を和暦表現文字列に置き換える
        Public Shared Function GetJpEra(ByVal dt As DateTime, ByVal digits As Integer, ByVal hankaku As Boolean) As String
            ' 明治、大正、昭和、平成、令和
            Dim eraNames As String() = New String() {"明治", "大正", "昭和", "平成", "令和"}
            Dim jpCal As JapaneseCalendar = New JapaneseCalendar()
            ' The calendar's 1-based era number maps onto eraNames, with Meiji as 1, so the array
            ' order must follow the eras.
            Dim eraIdx As Integer = jpCal.GetEra(dt) - 1
            Dim jpYear As Integer = jpCal.GetYear(dt)

            Dim jpYearStr As String
            If jpYear = 1 Then
                '元年
                jpYearStr = "元"
            Else
                '数字
                jpYearStr = String.Format("{0," & digits & "}", jpYear)

                ' 全角文字列にする
                If (hankaku = False) Then
                    jpYearStr = ComUtil.HanNumToZenNum(jpYearStr).Replace(" "c, "　"c)
                End If
            End If

            ' ex."平成　１５年"
            Return eraNames(eraIdx) & jpYearStr & "年"
        End Function

        ' 指定されたフォント配列のフォントで最大のEmSizeのフォントを返す
        Public Shared Function GetMaxEmSizeFont(ByVal fonts As System.Drawing.Font()) As System.Drawing.Font
            Dim fontMax As System.Drawing.Font = Nothing
            Dim maxEmSize As Single = 0
            For Each font In fonts
                ' A strictly larger size is required, so the first of several equal-size fonts
                ' wins. An empty array, or one whose sizes are all 0 or less, gives Nothing.
                If (maxEmSize < font.Size) Then
                    fontMax = font
                    maxEmSize = font.Size
                End If
            Next

            ' A new Font is returned, so the caller owns it and can dispose it without affecting
            ' the array.
            If fontMax IsNot Nothing Then fontMax = New System.Drawing.Font(fontMax, fontMax.Style)

            Return fontMax
        End Function

        ' 指定されたフォントを使用した場合の１文字の横幅と行の高さを返す
        Public Shared Function GetCharWAndLineH(ByVal f As System.Drawing.Font) As Single()
            Dim wAndhArr As Single()
            ReDim wAndhArr(1)

            ' These are fixed estimates from the em size, not measurements. For example, size 10
            ' gives a width of 6.0 and a line height of 17.5.
            wAndhArr(0) = CSng((f.Size / 2.0F) * 1.2F)
            wAndhArr(1) = CSng((f.Size * 1.4F) + 3.5F)

            Return wAndhArr
        End Function

        ' フォントが等価かを返す
        Public Shared Function FontsAreEquivalent(ByVal font1 As System.Drawing.Font, ByVal font2 As System.Drawing.Font) As Boolean
            ' Only name, size and style are compared. Unit and character set play no part.
            If (font1.Name = font2.Name) AndAlso (font1.Size = font2.Size) _
                AndAlso (font1.Style = font2.Style) Then
                Return True
            Else
                Return False
            End If
        End Function

        ' 指定されたファイルパス文字列からファイル名を返す
        Public Shared Function ExtractFileName(ByVal fullPath As String) As String
            Dim idx As Integer = fullPath.LastIndexOf(PATH_DELIMITER)
            If (idx = -1) Then
                ' The slash is tried only when there is no backslash at all, so "a/b\c" gives "c"
                ' but "a\b/c" gives "b/c".
                idx = fullPath.LastIndexOf("/"c)
            End If

            Dim fileName As String
            If (idx = -1) Then
                fileName = fullPath
            Else
                fileName = fullPath.Substring(idx + 1)
            End If
            Return fileName
        End Function

        ' 指定されたファイル名からファイル名拡張子を返す
        Public Shared Function ExtractFileExt(ByVal fileName As String) As String
            Dim fileExt As String = String.Empty
            ' The text after the last dot is returned without the dot, so "x.tar.gz" gives "gz"
            ' and a name with no dot gives "".
            Dim idx As Integer = fileName.LastIndexOf("."c)
            If (idx >= 0) Then
                fileExt = fileName.Substring(idx + 1)
            End If
            Return fileExt
        End Function

        ' 指定されたファイルのBitmapオブジェクトを返す。ただしファイルが存在しない場合はNothingを返す
        Public Shared Function GetBitmap(ByVal fileName As String) As Bitmap
            Dim bmp As Bitmap = Nothing
            Try
                ' The extension test ignores case. Icon.ToBitmap produces a separate bitmap, so
                ' the icon can be disposed at once. Any load failure gives Nothing.
                If (fileName.ToLower.EndsWith(ICO_EXT)) Then
                    Using ico As New Icon(fileName)
                        bmp = ico.ToBitmap()
                    End Using
                Else
                    bmp = New Bitmap(fileName)
                End If
            Catch
            End Try
            Return bmp
        End Function

        ' 文字列("音１-長さ１,音２-長さ２...")をBEEP設定配列に変換する
        Public Shared Function MakeBeepSetArray(ByVal beepSet As String) As Integer(,)
            ' Errors are swallowed, and the rows filled so far are kept. For "440-200,x" the
            ' result is {{440,200},{0,0}}, and Beeps treats the second row as a zero-length pause.
            ' A null input returns the empty array.
            Dim beepSetArr As Integer(,) = New Integer(,) {}
            Try
                Dim beepSetStrs As String() = beepSet.Split(BEEP_SET_DELIMITER_1)
                Dim beepSetArrLen As Integer = beepSetStrs.Length
                ReDim beepSetArr(beepSetArrLen - 1, 1)
                For idx As Integer = 0 To beepSetArrLen - 1
                    Dim beepSetStr As String = beepSetStrs(idx)
                    Dim beepSetElmS As String() = beepSetStr.Split(BEEP_SET_DELIMITER_2)
                    beepSetArr(idx, 0) = Convert.ToInt32(beepSetElmS(0))
                    beepSetArr(idx, 1) = Convert.ToInt32(beepSetElmS(1))
                Next
            Catch
            End Try
            Return beepSetArr
        End Function

        ' BEEP設定配列のBEEP設定値でBEEP
        Public Shared Sub Beeps(ByVal beepSet As Integer(,))
            For idx As Integer = 0 To beepSet.GetLength(0) - 1
                Try
                    Dim frq As Integer = beepSet(idx, 0)
                    Dim dur As Integer = beepSet(idx, 1)
                    ' Frequency 0 means a silent pause of dur milliseconds. A failure in one entry
                    ' skips only that entry.
                    If (frq = 0) Then
                        Thread.Sleep(dur)
                    Else
                        ComUtil.Beep(frq, dur)
                    End If
                Catch
                End Try
            Next
        End Sub

        ' OS名を返す
        Public Shared Function GetOsName() As String
            ' Any platform or version not listed below gives an empty string.
            Dim osName As String = String.Empty

            Dim env As OperatingSystem = System.Environment.OSVersion
            Dim osMajorVer As Integer = env.Version.Major
            Dim osMinorVer As Integer = env.Version.Minor
            Select Case env.Platform
                Case PlatformID.Win32Windows
                    If osMajorVer = 4 Then
                        Select Case osMinorVer
                            Case 0
                                osName = "Windows_95"
                            Case 10
                                osName = "Windows_98"
                            Case 90
                                osName = "Windows_Me"
                        End Select
                    End If
                Case PlatformID.Win32NT
                    If osMajorVer = 4 Then
                        osName = "Windows_NT_4.0"
                    ElseIf osMajorVer = 5 Then
                        Select Case osMinorVer
                            Case 0
                                osName = "Windows_2000"
                            Case 1
                                osName = "Windows_XP"
                            Case 2
                                osName = "Windows_Server_2003"
                        End Select
                    End If
            End Select

            Return osName
        End Function

        ' dllインポート
        <DllImport("kernel32.dll", EntryPoint:="Beep")> _
        Public Shared Function Beep(ByVal freq As Integer, _
                              ByVal duration As Integer) As Boolean
        End Function

    End Class
End Namespace
