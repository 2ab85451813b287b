' A dialog that edits the per-line byte count in a text box and refuses to close with OK until the
' text converts to an integer of 1 or more.
Namespace TableEditor
Public Class TESetByteNumForm

    ''' <summary>
    ''' １行のバイト表数を取得設定する
    ''' </summary>
    Public Property ByteNum() As Integer
        Set(ByVal value As Integer)
            eTbx_BNum.Text = CStr(value)
        End Set
        Get
            ' CInt throws on non-numeric text, so this is dependable only after the dialog has
            ' closed with OK.
            Return CInt(eTbx_BNum.Text)
        End Get
    End Property


    ''' <summary>
    ''' OKボタンクリック時にバイト数として設定可能な値かどうかチェックする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TESetByteNumForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.DialogResult = Windows.Forms.DialogResult.OK Then

            ' If CInt throws, -1 is kept, so bad text takes the same rejection path as 0 or
            ' negatives; CInt rounds, so "0.6" becomes 1 and is accepted.
            Dim byteNum As Integer = -1
            Try
                byteNum = CInt(eTbx_BNum.Text)
            Catch ex As Exception
            End Try
            If byteNum < 1 Then
                MessageBox.Show("１以上の整数を指定してください。", "１行のバイト数", MessageBoxButtons.OK, MessageBoxIcon.Error)
                eTbx_BNum.SelectAll()
                eTbx_BNum.Focus()
                ' Cancelling keeps the dialog open with the text selected for retyping.
                e.Cancel = True
            Else
                e.Cancel = False
            End If

        End If

    End Sub
End Class
End Namespace
