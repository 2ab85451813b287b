Imports System.IO
Imports System.Text

Namespace Util
    ''' <summary>
    ''' Reads an INI text file in the system's default encoding: [section] lines and key=value
    ''' lines; ';' comment lines and blank lines are skipped. Names compare without case.
    ''' </summary>
    Public Class IniReader
        '-------------
        ' セクション名（ファイル順）
        Private eSections As New List(Of String)
        ' セクション名 → キー → 値
        Private eValues As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        '-------------

        ' A missing file gives no sections.
        Public Sub New(ByVal path As String)
            ' A path that names no file, or Nothing, leaves both collections empty: GetSections
            ' then returns an empty array and GetValue returns the default.
            If Not File.Exists(path) Then
                Return
            End If

            ' Nothing until the first [section] line, so key=value lines above any section are
            ' dropped.
            Dim keyVals As Dictionary(Of String, String) = Nothing
            For Each fileLine As String In File.ReadAllLines(path, Encoding.Default)
                Dim line As String = fileLine.Trim()
                ' Only the first '=' splits, and a key needs it past position 0: 'a = b=c' gives
                ' key 'a' and value 'b=c', while '=x' is ignored.
                Dim eqIdx As Integer = line.IndexOf("="c)
                If (line.Length = 0) OrElse line.StartsWith(";") Then
                    Continue For
                ElseIf line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    Dim section As String = line.Substring(1, line.Length - 2).Trim()
                    ' A repeated section, in any case, reuses its first table, so its keys merge
                    ' and eSections keeps its first position and spelling.
                    If Not eValues.TryGetValue(section, keyVals) Then
                        keyVals = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        eValues.Add(section, keyVals)
                        eSections.Add(section)
                    End If
                ElseIf (keyVals IsNot Nothing) AndAlso (eqIdx > 0) Then
                    ' Because this assigns by index, a later duplicate key overwrites the earlier
                    ' value instead of throwing as Add would.
                    keyVals(line.Substring(0, eqIdx).Trim()) = line.Substring(eqIdx + 1).Trim()
                End If
            Next
        End Sub

        ' セクション名をファイル順に返す
        Public Function GetSections() As String()
            Return eSections.ToArray()
        End Function

        ' 値を返す（セクションまたはキーが無い場合は既定値）
        Public Function GetValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Dim keyVals As Dictionary(Of String, String) = Nothing
            Dim value As String = Nothing
            If eValues.TryGetValue(section, keyVals) AndAlso keyVals.TryGetValue(key, value) Then
                Return value
            End If
            Return defaultValue
        End Function

    End Class
End Namespace
