' Shows an information dialog whose panel buttons are captioned, sized and right-aligned from the
' labels passed to the constructor, focuses the leftmost shown button on load, and opens clicked
' links from the rich text box.
Imports Bradanex.Util

Namespace TableEditor

    Public Class TEInfoForm

        Public Sub New(ByVal labels() As String)
            InitializeComponent()

            '-- ボタンのレイアウト --'

            Dim p As Integer = Me.ClientSize.Width + 5
            ' Walks from the last control back to index 0, packing shown buttons right to left
            ' with 5 px gaps, so labels needs at least as many entries as Panel1 has controls.
            ' With a 300 px client width and 80 px buttons: p = 305, then 220 (right edge 300),
            ' then 135 (right edge 215).
            For i As Integer = Me.Panel1.Controls.Count - 1 To 0 Step -1
                Dim b As Control = Me.Panel1.Controls(i)
                Dim s As String = labels(i)
                ' A Nothing label hides its button and leaves p unchanged, so no space is reserved
                ' for it.
                If s Is Nothing Then
                    b.Visible = False
                Else
                    b.Text = s
                    Dim g As Graphics = b.CreateGraphics
                    Dim z As SizeF = g.MeasureString(s, b.Font)
                    g.Dispose()
                    ' Measured text width plus 10 px padding, converted from Single to Integer.
                    b.Width = z.Width + 10
                    p -= b.Width + 5
                    b.Left = p
                End If
            Next
        End Sub

        Private Sub TEInfoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            '-- 最初に表示しているボタンにフォーカス --'

            For Each ctl As Control In Me.Panel1.Controls
                If ctl.Visible Then
                    ctl.Select()
                    Exit For
                End If
            Next
        End Sub

        Private Sub eBtn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.Close()
        End Sub

        Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
            ' Hands the link text to the shell, which opens it with whatever handler is registered
            ' for it.
            System.Diagnostics.Process.Start(e.LinkText)
        End Sub

    End Class

End Namespace
