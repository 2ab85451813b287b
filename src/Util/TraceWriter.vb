Imports System.IO

Namespace Util
    ''' <summary>
    ''' Appends one line a call to the file FileName in the folder FilePath: the time, the calling
    ''' method's name (WithMethodName), an indent by call depth (WithIndent), and the text, HTML
    ''' escaped when IsHTML.
    ''' </summary>
    Public Class TraceWriter
        ' 出力フォルダ
        Public Shared FilePath As String = String.Empty
        ' 出力ファイル名
        Public Shared FileName As String = "trace.log"
        ' 文字コード名
        Public Shared Encoding As String = "utf-8"
        Public Shared WithMethodName As Boolean = False
        Public Shared IsHTML As Boolean = False
        Public Shared WithIndent As Boolean = False
        ' メソッド名を取るフレームの WriteLine からの段数
        Public Shared FrameIdxInc As Integer = 1

        Private Shared eLock As New Object

        Public Shared Sub WriteLine()
            Write(String.Empty)
        End Sub

        Public Shared Sub WriteLine(ByVal text As String)
            Write(text)
        End Sub

        ' Called straight from WriteLine, so the caller's frame is FrameIdxInc + 1 above this one.
        Private Shared Sub Write(ByVal text As String)
            Dim line As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & " "
            If WithMethodName Then
                Dim method As System.Reflection.MethodBase = New StackFrame(FrameIdxInc + 1).GetMethod()
                If method IsNot Nothing Then
                    line &= "[" & method.DeclaringType.Name & "." & method.Name & "] "
                End If
            End If
            If WithIndent Then
                line &= New String(" "c, 2 * Math.Max(0, New StackTrace().FrameCount - FrameIdxInc - 2))
            End If
            line &= text
            If IsHTML Then
                line = System.Web.HttpUtility.HtmlEncode(line).Replace(vbCrLf, "<br />").Replace(vbLf, "<br />") & "<br />"
            End If

            SyncLock eLock
                File.AppendAllText(Path.Combine(FilePath, FileName), line & vbCrLf, _
                                   System.Text.Encoding.GetEncoding(Encoding))
            End SyncLock
        End Sub

    End Class
End Namespace
