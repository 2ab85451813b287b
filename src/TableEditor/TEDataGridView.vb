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

        ''' <summary>
        ''' Sets a column's display position as .NET's DisplayIndex does, moving the others. Mono's
        ''' moves no other column and then renumbers them all, ordering equal positions at random: there
        ''' each column is moved past the end in the new order.
        ''' </summary>
        Friend Sub SetDisplayIndex(ByVal col As DataGridViewColumn, ByVal dispIdx As Integer)
            Dim order As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c IsNot col).OrderBy(Function(c) c.DisplayIndex).ToList()
            order.Insert(dispIdx, col)
            col.DisplayIndex = dispIdx
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                For idx As Integer = 0 To order.Count - 1
                    order(idx).DisplayIndex = order.Count + idx
                Next
            End If
        End Sub

    End Class
End Namespace
