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
            If TEUtil.OnMono Then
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
            If e.Button <> MouseButtons.Left AndAlso TEUtil.OnMono Then col.SortMode = DataGridViewColumnSortMode.Programmatic
            MyBase.OnColumnHeaderMouseClick(e)
            col.SortMode = mode
        End Sub

        ''' <summary>
        ''' Mono raises no RowHeaderMouseClick: a click on a row header raises it here.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.RowHeader AndAlso TEUtil.OnMono Then
                Dim rect As Rectangle = GetRowDisplayRectangle(hit.RowIndex, False)
                OnRowHeaderMouseClick(New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X - rect.X, e.Y - rect.Y, e))
            End If
        End Sub

        ''' <summary>
        ''' Mono begins an edit on a key pressed with Ctrl, as .NET does not, and its editor then takes the
        ''' text of Ctrl+V before the program's paste: such an edit is not begun. On the new row, where Mono
        ''' ends the program when the row it adds is left, a row is added to the table first and the edit
        ''' begins on it.
        ''' </summary>
        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            If e.Cancel OrElse Not TEUtil.OnMono Then Exit Sub
            If (ModifierKeys And Keys.Control) = Keys.Control Then
                e.Cancel = True
            ElseIf e.RowIndex = NewRowIndex Then
                e.Cancel = True
                Dim table As DataTable = DirectCast(DirectCast(DataSource, BindingSource).List, DataView).Table
                Dim row As DataRow = table.NewRow()
                table.Rows.Add(row)
                CurrentCell = Rows.Cast(Of DataGridViewRow)().First(Function(r) r.DataBoundItem IsNot Nothing AndAlso DirectCast(r.DataBoundItem, DataRowView).Row Is row).Cells(e.ColumnIndex)
                BeginEdit(True)
            End If
        End Sub

        ''' <summary>
        ''' Mono adds a row through the binding as soon as the new row becomes current, and fails when it is
        ''' left: there the row is added when an edit begins (OnCellBeginEdit). The binding's position,
        ''' which cannot reach the new row, may have moved the current cell off it: it is put back.
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            If Not TEUtil.OnMono Then
                MyBase.OnUserAddedRow(e)
            ElseIf CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex <> e.Row.Index Then
                CurrentCell = e.Row.Cells(CurrentCell.ColumnIndex)
            End If
        End Sub

    End Class
End Namespace
