' Holds shared helpers for the table editor: a display label for a transaction operation number, a
' padded text layout of a grid's column definitions, a rough table-name pick from a SELECT string,
' and byte classifiers for ASCII control codes, UTF-8 lead bytes and EUC lead bytes.
' GetAttrStrsOfColumn builds the four-string definition array that GetAttrsStrOfTable expects to
' find in each grid column's Tag, so columns must be tagged with that array before the table
' layout is built.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.XPath
Imports System.Web.HttpUtility
Imports System.Data.SqlClient

Imports Bradanex.Util
Imports Bradanex.Util.ComUtil


Namespace TableEditor

    ''' <summary>
    ''' ユーティリティクラスです。
    ''' </summary>
    Public Class TEUtil
        Inherits ComUtil

        ''' <summary>ビジー時のカーソル</summary>
        Public Shared Cursor_BgWait As Cursor = Cursors.Default

        ''' <summary>True under Mono, whose Windows Forms some code works around.</summary>
        Friend Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

        ''' <summary>
        ''' -1の場合、コミットを、
        ''' -2の場合、ロールバックを、
        ''' それ以外の場合、開始を返します。
        ''' </summary>
        Public Shared Function GetTranTypeName(ByVal tranTypeNo As Integer) As String
            ' The start label is the default, so any number matching neither constant, including
            ' unknown ones, yields it.
            Dim msgStr As String = "開始"
            If tranTypeNo = TEConst.OPE_TRAN_CMIT Then
                msgStr = "コミット"
            ElseIf tranTypeNo = TEConst.OPE_TRAN_RLBK Then
                msgStr = "ロールバック"
            End If

            Return msgStr
        End Function

        ''' <summary>
        ''' テーブル定義の編集結果を、テキストボックスに編集するための
        ''' フォーマットで返します。
        ''' </summary>
        Public Shared Function GetAttrsStrOfTable(ByVal dgv As TEDataGridView) As String
            ' The first pass finds the widest value of the name and each of the four Tag strings,
            ' so the second pass can pad every line to the same column positions.
            Dim nameLen As Integer = 0
            Dim dataTypeLen As Integer = 0
            Dim maxLengthLen As Integer = 0
            Dim allowDbNullLen As Integer = 0
            Dim uniqueLen As Integer = 0

            For Each dgc As DataGridViewColumn In dgv.Columns
                ' Tag must be a String array of at least four non-null entries, as
                ' GetAttrStrsOfColumn returns; otherwise the cast or the Length calls throw.
                Dim defStrs() As String = DirectCast(dgc.Tag, String())
                If dgc.Name.Length > nameLen Then
                    nameLen = dgc.Name.Length
                End If
                If defStrs(0).Length > dataTypeLen Then
                    dataTypeLen = defStrs(0).Length
                End If
                If defStrs(1).Length > maxLengthLen Then
                    maxLengthLen = defStrs(1).Length
                End If
                If defStrs(2).Length > allowDbNullLen Then
                    allowDbNullLen = defStrs(2).Length
                End If
                If defStrs(3).Length > uniqueLen Then
                    uniqueLen = defStrs(3).Length
                End If
            Next dgc

            Dim sb As New StringBuilder()
            For Each dgc As DataGridViewColumn In dgv.Columns
                Dim defStrs() As String = DirectCast(dgc.Tag, String())
                ' The width is spliced into the format string; with nameLen 6, "{0, -6}" turns
                ' "ID" into "ID" followed by four spaces.
                sb.Append(String.Format("{0, -" & nameLen.ToString & "}", dgc.Name))
                sb.Append("  ")
                sb.Append(String.Format("{0, -" & dataTypeLen.ToString & "}", defStrs(0)))
                sb.Append("  ")
                ' Length is right-aligned, unlike the other fields, so the digits line up under
                ' each other.
                Dim lenMark As String = String.Format("{0, " & maxLengthLen.ToString & "}", defStrs(1))
                ' An empty length gets a space on each side instead of parentheses, keeping the
                ' later columns aligned with rows that show "(n)".
                If defStrs(1).Length > 0 Then
                    sb.Append("(")
                    sb.Append(lenMark)
                    sb.Append(")")
                Else
                    sb.Append(" ")
                    sb.Append(lenMark)
                    sb.Append(" ")
                End If
                sb.Append("  ")
                sb.Append(String.Format("{0, -" & allowDbNullLen.ToString & "}", defStrs(2)))
                sb.Append("  ")
                sb.Append(String.Format("{0, -" & uniqueLen.ToString & "}", defStrs(3)))
                ' Every line, the last included, ends in CRLF; a grid with no columns yields an
                ' empty string.
                sb.Append(vbCrLf)
            Next dgc

            Return sb.ToString
        End Function

        ''' <summary>
        ''' テーブル定義の編集結果を、テキストボックスに編集するための
        ''' フォーマットで返します。（カラムごと）
        ''' </summary>
        Public Shared Function GetAttrStrsOfColumn(ByVal dc As DataColumn) As String()
            ' Unset entries stay empty rather than Nothing, so the Length checks in
            ' GetAttrsStrOfTable never meet null.
            Dim defStrs(3) As String
            defStrs(0) = String.Empty
            defStrs(1) = String.Empty
            defStrs(2) = String.Empty
            defStrs(3) = String.Empty

            With defStrs
                .SetValue(dc.DataType.Name, 0)
                ' DataColumn reports -1 when no length limit is set, so only an actual limit is
                ' shown.
                If dc.MaxLength > -1 Then
                    .SetValue(dc.MaxLength.ToString, 1)
                End If
                If dc.AllowDBNull = False Then
                    .SetValue("NOT NULL", 2)
                End If
                If dc.Unique Then
                    .SetValue("UNIQUE", 3)
                End If
            End With

            Return defStrs
        End Function

        ''' <summary>
        ''' SELECT文の文字列から、対象のテーブル名を返します。
        ''' 複雑なSQLでは取得できないケースがあります。
        ''' </summary>
        Public Shared Function GetTableName(ByVal sc As String) As String
            Dim sqlTblName As String = String.Empty
            Try
                ' The appended space guarantees the IndexOf below finds an end even when the table
                ' name is the last word. A lone LF is not replaced, so "FROM" followed only by LF
                ' is not matched.
                Dim sqlTargetStr As String = sc.Replace(vbCrLf, " ").Replace(vbTab, " ") & " "
                Dim upperSqlTargetStr As String = sqlTargetStr.ToUpper
                Dim startPos As Integer = upperSqlTargetStr.IndexOf(" FROM ")
                ' Requiring a position above zero skips a match at the very start. For "SELECT *
                ' FROM emp WHERE x=1" the match is at 8, nm becomes "emp WHERE x=1 ", and "emp" is
                ' returned.
                If startPos > 0 Then
                    Dim nm As String = sqlTargetStr.Substring(startPos + 6).TrimStart
                    Dim endPos As Integer = nm.IndexOf(" "c)
                    sqlTblName = nm.Substring(0, endPos)
                End If
            Catch
            End Try
            Return sqlTblName.Trim
        End Function

        Public Shared Function IsAsciiCtrlCode(ByVal byteVal As Byte) As Boolean
            ' Covers 0x00 through 0x1F and DEL (0x7F).
            Return (&H0 <= byteVal And byteVal <= &H1F) Or (byteVal = &H7F)
        End Function

        ''' <summary>
        ''' Returns the length of the UTF-8 sequence this byte starts, or 0 for a continuation byte.
        ''' For 0xE3, masking with 0xF0 gives 0xE0, so 3 is returned. Any byte from 0xFC up falls to
        ''' the final branch and gives 6.
        ''' </summary>
        Public Shared Function GetPlaceInUtf8Code(ByVal byteVal As Byte) As Integer
            Dim byteValInt As Integer = CInt(byteVal)
            Dim countByte As Integer
            If (byteValInt And &H80) = &H0 Then
                countByte = 1

            ElseIf (byteValInt And &HC0) = &H80 Then
                countByte = 0

            ElseIf (byteValInt And &HE0) = &HC0 Then
                countByte = 2

            ElseIf (byteValInt And &HF0) = &HE0 Then
                countByte = 3

            ElseIf (byteValInt And &HF8) = &HF0 Then
                countByte = 4

            ElseIf (byteValInt And &HFC) = &HF8 Then
                countByte = 5

            Else
                countByte = 6
            End If
            Return countByte
        End Function

        Public Shared Function GetByteCountInEucCode(ByVal byteVal As Byte) As Integer
            Dim countByte As Integer
            ' In EUC-JP, 0xA0 through 0xFF and SS2 (0x8E) begin two-byte characters, SS3 (0x8F)
            ' begins a three-byte character, and any other byte stands alone.
            If (&HA0 <= byteVal And byteVal <= &HFF) Or byteVal = &H8E Then
                countByte = 2

            ElseIf byteVal = &H8F Then
                countByte = 3

            Else
                countByte = 1
            End If

            Return countByte
        End Function

    End Class
End Namespace
