Imports System.Windows.Forms

Namespace TableEditor
    '外部へ出す必要はないですが、知られているように
    'デバッグモード中は「選択範囲のコピー」時にエラーになるため。
    Public Class TEDataGridView
        Inherits DataGridView

        ''' <summary>
        ''' The grid adds several clipboard formats; only the plain text is kept. Nothing means
        ''' nothing is selected and passes through.
        ''' </summary>
        Public Overrides Function GetClipboardContent() As DataObject
            Dim bd As DataObject = MyBase.GetClipboardContent()
            If bd IsNot Nothing Then
                Dim n As New DataObject
                n.SetData(bd.GetText())
                bd = n
            End If
            Return bd
        End Function

    End Class
End Namespace
