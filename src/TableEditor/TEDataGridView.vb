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
        ''' each column is moved past the end in the new order, and the grid, which Mono does not repaint
        ''' after a move or a column's style change, is repainted.
        ''' </summary>
        Friend Sub SetDisplayIndex(ByVal col As DataGridViewColumn, ByVal dispIdx As Integer)
            Dim order As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c IsNot col).OrderBy(Function(c) c.DisplayIndex).ToList()
            order.Insert(dispIdx, col)
            col.DisplayIndex = dispIdx
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                For idx As Integer = 0 To order.Count - 1
                    order(idx).DisplayIndex = order.Count + idx
                Next
                Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Mono sorts on a click of any button on a column header: a click of another button than the
        ''' left one only raises ColumnHeaderMouseClick, as in .NET.
        ''' </summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            Dim col As DataGridViewColumn = Columns(e.ColumnIndex)
            Dim mode As DataGridViewColumnSortMode = col.SortMode
            If e.Button <> MouseButtons.Left AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then col.SortMode = DataGridViewColumnSortMode.Programmatic
            MyBase.OnColumnHeaderMouseClick(e)
            col.SortMode = mode
        End Sub

        ''' <summary>
        ''' Mono raises no RowHeaderMouseClick: a click on a row header raises it here.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.RowHeader AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                Dim rect As Rectangle = GetRowDisplayRectangle(hit.RowIndex, False)
                OnRowHeaderMouseClick(New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X - rect.X, e.Y - rect.Y, e))
            End If
        End Sub

    End Class
End Namespace
