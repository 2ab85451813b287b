' Shows one table in DataGridView1 and a column list in DataGridView2. Clicking list rows picks
' columns and moves them, in picking order, to the front of the grid. Menus, toolbar buttons and
' context menus drive saving to XML or CSV, a table update on a worker thread, storing and reading
' binary cells, freezing a column or a row, Shift-click multi-column sorting, and clipboard paste.
' Several members share state: the frozen column and row indexes, the sort expression, and
' DataGridView2.Columns(1).Tag, which holds the last picked display index. TETabPageFactory calls
' DispTabPage back after a re-query; it rebinds through DgvData and then reapplies the picked
' column order.
Imports System.ComponentModel

Namespace TableEditor
Public Partial Class TEQueryTabPageUc
    Inherits UserControl

    '--- nested class ---------------------------------------------------------
    ' 選択された列の Disp 順（☆順）比較用
    Private Class TEDispOrderComparer
        Implements IComparer
        ''' <summary>
        ''' Columns of DataGridView1. Each column-list row names one of them in its cell 2, and the
        ''' comparer looks the column up by that name.
        ''' </summary>
        Private eCols As DataGridViewColumnCollection
        ''' <summary>
        ''' Stays 1 for SortOrder.None, so that order sorts the same as ascending.
        ''' </summary>
        Private eSortOrderModifier As Integer = 1

        Public Sub New(ByVal cols As DataGridViewColumnCollection, ByVal so As SortOrder)
            eCols = cols
            If so = SortOrder.Descending Then
                eSortOrderModifier = -1
            ElseIf so = SortOrder.Ascending Then
                eSortOrderModifier = 1
            End If
        End Sub

        ''' <summary>
        ''' Orders two column-list rows by the current DisplayIndex in DataGridView1 of the columns
        ''' they name, not by the list's own values.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements System.Collections.IComparer.Compare

            Dim iret As Integer = 0

            Dim row1 As DataGridViewRow = DirectCast(x, DataGridViewRow)
            Dim row2 As DataGridViewRow = DirectCast(y, DataGridViewRow)
            ' Cell 2 of a column-list row holds the column name; cell 1 holds the pick number and
            ' cell 0 the original display index.
            Dim col1Name As String = CStr(row1.Cells(2).Value)
            Dim col2Name As String = CStr(row2.Cells(2).Value)
            Dim col1DispIdx As Integer = eCols(col1Name).DisplayIndex
            Dim col2DispIdx As Integer = eCols(col2Name).DisplayIndex

            If col1DispIdx > col2DispIdx Then
                iret = 1
            ElseIf col1DispIdx < col2DispIdx Then
                iret = -1
            End If

            ' If the columns sit at display indexes 3 and 5, ascending gives -1 and descending
            ' gives -1 * -1 = 1. Equal indexes give 0 in either order.
            Return iret * eSortOrderModifier
        End Function
    End Class

    '--- Member ---------------------------------------------------------------

    '--- Delegate -------------------------------------------------------------
    Private Delegate Sub ShowStatusSignsDelegate( _
        ByVal status As Integer, _
        ByVal msg As String _
    )

    '--- Public ---------------------------------------------------------------
    Private eShowStatusSigns As New ShowStatusSignsDelegate(AddressOf Me.ShowStatusSigns)

    '--- Friend ---------------------------------------------------------------
    Private eData As TEData
    ''' <summary>
    ''' Nothing when the tab shows a file rather than a query result. Several methods test this to
    ''' pick between eData.FileDataTable and the query's bound DataTable.
    ''' </summary>
    Private eQueryInfo As TESqlInfo
    ''' <summary>
    ''' Set in KeyDown and cleared in KeyUp. While it is set, a left click on a column header adds a
    ''' sort key instead of clearing the stored expression.
    ''' </summary>
    Private eShiftKeyHasPressed As Boolean
    ''' <summary>
    ''' Read only during a Shift-click on a header, where it chooses DESC over ASC for that key.
    ''' </summary>
    Private eCtrlKeyHasPressed As Boolean
    ''' <summary>
    ''' Collects "Name ASC, " pieces while Shift is held. KeyUp of Shift replaces it with an empty
    ''' builder, so the next Shift sequence starts a new key list.
    ''' </summary>
    Private eSortCondSb As New System.Text.StringBuilder
    ''' <summary>
    ''' The last sort expression handed to the BindingSource. DispTabPage reapplies it to the fresh
    ''' data after a refresh, and a plain header click empties it.
    ''' </summary>
    Private eSortCondStr As String
    ''' <summary>
    ''' Index of the column frozen through the column-header menu, or -1 when none is. Reordering in
    ''' DataGridView2_MouseDown and Return_Init unfreeze columns and freeze them again around it.
    ''' </summary>
    Private eFrozenColIdx As Integer = -1
    ''' <summary>
    ''' Index of the row frozen through the row-header menu, or -1. Sorting clears it because row
    ''' positions change.
    ''' </summary>
    Private eFrozenRowIdx As Integer = -1

    '--- Constructor ----------------------------------------------------------
    Public Sub New(ByVal data As TEData, ByVal queryInfo As TESqlInfo)
        MyBase.New()
        '「MyBase.New」の呼び出しはこのメソッドの最初になければなりません
        InitializeComponent()

        eData = data
        eQueryInfo = queryInfo
        ' Runs after InitializeComponent because it sets properties on the designer-created grids
        ' and strips.
        Me.SetControls()

        ' Table update and refresh both pass eQueryInfo on, so a tab without query info disables
        ' both the menu item and the toolbar button.
        If queryInfo Is Nothing Then
            eTsMi_Ope_TblUd.Enabled = False
            eTsMi_Disp_New.Enabled = False
            eTspBtn_Ope_TblUd.Enabled = False
            eTspBtn_Disp_New.Enabled = False
        End If
    End Sub

    '--- Property -------------------------------------------------------------
    Public ReadOnly Property MenuStripCtrl() As MenuStrip
        Get
            ' SetControls hides this strip inside the control, so it is reachable only through
            ' this property.
            Return MenuStrip1
        End Get
    End Property

    Public ReadOnly Property ToolStripCtrl() As ToolStrip
        Get
            Return ToolStrip1
        End Get
    End Property

    Public ReadOnly Property Data() As TEData
        Get
            Return eData
        End Get
    End Property

    Public ReadOnly Property QueryInfo() As TESqlInfo
        Get
            Return eQueryInfo
        End Get
    End Property

    ' データソース
    Public Property DgvData() As BindingSource
        Get
            ' DirectCast throws if the grid was bound to anything other than a BindingSource.
            Return DirectCast(DataGridView1.DataSource, BindingSource)
        End Get
        ' データ格納後にそのデータ数を TSSLD へ書き込み
        Set(ByVal value As BindingSource)
            ' The columns are made here as .NET's AutoGenerateColumns makes them, for Mono: it makes none
            ' for a Byte[] field (.NET an image column; a read-only one here), and makes its own again
            ' whenever the grid's handle is created, dropping what GetTableColumnInfo set on them.
            DataGridView1.AutoGenerateColumns = False
            ' The BindingSource must wrap a DataTable. A column already in the grid under the same
            ' name is kept as it is, so a rebind after refresh keeps its Tag, width and display
            ' position.
            For Each dc As DataColumn In DirectCast(value.DataSource, DataTable).Columns
                If Not DataGridView1.Columns.Contains(dc.ColumnName) Then
                    ' Boolean fields get a check box column; every other type, Byte() included,
                    ' gets a text box column.
                    Dim dgvc As DataGridViewColumn = If(dc.DataType Is GetType(Boolean), New DataGridViewCheckBoxColumn(), New DataGridViewTextBoxColumn())
                    dgvc.Name = dc.ColumnName
                    dgvc.DataPropertyName = dc.ColumnName
                    dgvc.HeaderText = dc.ColumnName
                    dgvc.ValueType = dc.DataType
                    ' Byte() columns cannot be edited by typing; binary values go in through
                    ' BinaryDataStore, which assigns cell values directly.
                    dgvc.ReadOnly = (dc.DataType Is GetType(Byte()))
                    DataGridView1.Columns.Add(dgvc)
                End If
            Next
            ' Bound only after the columns exist, so each field maps to the column with a matching
            ' DataPropertyName.
            DataGridView1.DataSource = value
            ' Counts the DataTable's rows, not the rows the BindingSource shows, so a filter does
            ' not change the number reported.
            Dim rowCount As Integer = DirectCast(value.DataSource, DataTable).Rows.Count
            ToolStripStatusLabel1.Text = rowCount.ToString + "件抽出しました"
        End Set
    End Property

    '--- Event handler --------------------------------------------------------
    ' --- ファイル
    Private Sub eTsMi_File_Save_Xml_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles eTsMi_File_Save_Xml.Click
        ' Both save menu items go through SaveTableAsFile, which keeps one settings dialog per
        ' format between calls.
        Me.SaveTableAsFile(TEConst.FileFormat.XML)
    End Sub

    Private Sub eTsMi_File_Save_Csv_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles eTsMi_File_Save_Csv.Click
        Me.SaveTableAsFile(TEConst.FileFormat.CSV)
    End Sub

    ' --- 操作
    Private Sub eTsMi_Ope_TblUd_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Ope_TblUd.Click
        ' The update runs on a new thread so the UI keeps pumping messages. TableUpdate_ reports
        ' status back through Invoke. The thread is not marked as a background thread, so it keeps
        ' running even if the UI closes.
        Dim th1 As New Threading.Thread(AddressOf Me.TableUpdate_)
        th1.Start()
    End Sub

    ' --- 操作 --- バイナリデータ
    Private Sub eTsMi_Ope_Binary_DropDownOpening( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Ope_Binary.DropDownOpening
    End Sub

    ''' <summary>
    ''' Fires on right-click in a Byte[] cell, after DataGridView1_CellMouseUp has reduced the
    ''' selection to the clicked cell.
    ''' </summary>
    Private Sub eCms_BinaryCell_Opening( _
        ByVal sender As Object, _
        ByVal e As CancelEventArgs _
    ) Handles eCms_BinaryCell.Opening
        Dim selCells As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells
        ' Without a selected cell none of the binary items has a target, so the menu does not
        ' open.
        If selCells.Count < 1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' Enabled only when the first selected cell holds a value and is not on the last row, which
        ' is the new-row placeholder. Extract, dump and play need existing bytes, while Store
        ' stays enabled.
        Dim enabled As Boolean = _
            (selCells(0).Value IsNot DBNull.Value) AndAlso _
            (selCells(0).RowIndex <> DataGridView1.Rows.Count - 1)
        eTspMi_BinaryCell_Binary_Extract.Enabled = enabled
        eTspMi_BinaryCell_Binary_Dump.Enabled = enabled
        eTspMi_BinaryCell_Binary_Play.Enabled = enabled
    End Sub

    Private Sub eTsMi_Ope_Binary_Store_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Ope_Binary_Store.Click, eTspMi_BinaryCell_Binary_Store.Click
        ' Store is shared by the main menu and the cell menu and stays enabled even on the new-row
        ' placeholder, where BinaryDataStore first creates a real row.
        Me.BinaryDataStore()
    End Sub

    Private Sub eTsMi_Ope_Binary_Extract_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Ope_Binary_Extract.Click, eTspMi_BinaryCell_Binary_Extract.Click
        ' False means the bytes go to a file the user picks and the result is reported in a
        ' message box.
        Me.BinaryDataExtract(False)
    End Sub

    Private Sub eTspMi_BinaryCell_Dump_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTspMi_BinaryCell_Binary_Dump.Click
        Me.BinaryDataDump()
    End Sub

    Private Sub eTspMi_BinaryCell_Play_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTspMi_BinaryCell_Binary_Play.Click
        Me.BinaryDataPlay()
    End Sub


    ' --- 表示
    ' TEQueryTabPageFactory を作成してデータを最新の状態に
    Private Sub eTsMi_Disp_New_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Disp_New.Click
        ' The factory gets this control plus the same data and query info. Both callbacks are
        ' wired before QueryAndDisp so it can report progress and hand the new result to
        ' DispTabPage.
        Dim qtpf As New TETabPageFactory( _
            Me, Me.eData, Me.eQueryInfo _
        )
        qtpf.eShowStatusSigns = _
            New TETabPageFactory.ShowStatusSignsDelegate(AddressOf Me.ShowStatusSigns)
        qtpf.eDispTabPage = _
            New TETabPageFactory.DispTabPageDelegate(AddressOf Me.DispTabPage)
        qtpf.QueryAndDisp()

        ' DispTabPage の中では列の並び順が変わるため
        eTspMi_RowHeader_Row_Frozen.Checked = False
    End Sub

    Private Sub eTsMi_Disp_ColInfo_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTsMi_Disp_ColInfo.Click
        ' Passes the clicked menu item and the toolbar button so DispColInfo can copy the check
        ' state to the other.
        Me.DispColInfo(sender, eTspBtn_Disp_ColInfo)
    End Sub

    ' --- tooltip ストリップボタンで呼ばれる
    Private Sub eTspBtn_Ope_TblUd_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles eTspBtn_Ope_TblUd.Click
        ' The menu handler ignores sender and e, so Nothing is passed for both.
        eTsMi_Ope_TblUd_Click(Nothing, Nothing)
    End Sub

    Private Sub eTspBtn_Disp_New_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles eTspBtn_Disp_New.Click
        ' Same as the menu item: eTsMi_Disp_New_Click uses neither argument.
        eTsMi_Disp_New_Click(Nothing, Nothing)
    End Sub

    Private Sub eTspBtn_Disp_ColInfo_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles eTspBtn_Disp_ColInfo.Click
        ' Here sender is the toolbar button and the menu item is the one to sync, the reverse of
        ' the menu handler.
        Me.DispColInfo(sender, eTsMi_Disp_ColInfo)
    End Sub

    ' --- DataGridView1 で呼ばれる
    ' セル内のバイナリデータなどの場合サイズの表示
    Private Sub DataGridView1_CellPainting( _
        ByVal sender As Object, _
        ByVal e As DataGridViewCellPaintingEventArgs _
    ) Handles DataGridView1.CellPainting
        ' Header cells and the top-left corner have index -1 and keep default painting.
        If (e.ColumnIndex <= -1) OrElse (e.RowIndex <= -1) Then Exit Sub

        Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
        ' A cell's Tag can hold a byte count that DataGridView1_DataError stored for Byte[] cells.
        Dim dgvcell As DataGridViewCell = dgv.Item(e.ColumnIndex, e.RowIndex)
        Dim cellTag As Object = dgvcell.Tag
        ' Mono raises no DataError while formatting Byte[] values, so their size is taken here.
        If TypeOf e.Value Is Byte() Then cellTag = CLng(DirectCast(e.Value, Byte()).Length)

        ' Only cells with a byte size are drawn here. For 1234567 bytes the text is "(1,234,567
        ' バイト)"; all other cells fall through to default painting.
        If cellTag IsNot Nothing Then
            Dim msg As String = _
                "(" & CLng(cellTag).ToString("#,0") & " バイト)"
            ' Takes the selection fore color for selected cells so the text contrasts with the
            ' selection background painted below.
            Dim fgc As Color = e.CellStyle.ForeColor
            If dgvcell.Selected Then
                fgc = e.CellStyle.SelectionForeColor
            End If

            ' PaintBackground(bounds, True) as parts: Mono's PaintBackground leaves out the selection
            ' background, and the selected cell's text was drawn white on white.
            e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.SelectionBackground Or DataGridViewPaintParts.Border)
            ' A new brush is made for each painted cell and disposed straight after drawing.
            Dim br As New SolidBrush(fgc)
            e.Graphics.DrawString( _
                msg, _
                e.CellStyle.Font, _
                br, _
                e.CellBounds _
            )
            br.Dispose()
            ' Handled stops the grid from painting the cell content over the size text.
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView1_KeyDown( _
        ByVal sender As Object, _
        ByVal e As KeyEventArgs _
    ) Handles DataGridView1.KeyDown
        ' Modifier keys arrive as separate KeyDown events; Ctrl+V arrives as V with e.Control set.
        If e.KeyCode = Keys.ShiftKey Then
            eShiftKeyHasPressed = True
        ElseIf e.KeyCode = Keys.ControlKey Then
            eCtrlKeyHasPressed = True
        ElseIf e.KeyCode = Keys.V AndAlso e.Control Then
            ' Pastes tab- and CRLF-separated clipboard text, starting at the first selected cell.
            Me.PasteClipboardConts()
        End If
    End Sub

    Private Sub DataGridView1_KeyUp( _
        ByVal sender As Object, _
        ByVal e As KeyEventArgs _
    ) Handles DataGridView1.KeyUp
        If e.KeyCode = Keys.ShiftKey Then
            ' A new builder means the keys collected during this Shift hold are dropped.
            ' eSortCondStr keeps the last expression built from them.
            eSortCondSb = New System.Text.StringBuilder
            eShiftKeyHasPressed = False
        ElseIf e.KeyCode = Keys.ControlKey Then
            eCtrlKeyHasPressed = False
        End If
    End Sub

    ' 列見出しにカーソルがあるときにその列属性をツールチップに表示
    Private Sub DataGridView1_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        ' RowIndex -1 is the header row. ColumnIndex -1 is the top-left corner, which has no
        ' column Tag to read.
        If e.RowIndex = -1 AndAlso e.ColumnIndex <> -1 Then
            Me.DispColAttrsByToolTip(DirectCast(sender, TEDataGridView), e.ColumnIndex)
        End If
    End Sub

    ' Mono raises no CellMouseEnter for a column header and shows no cell tooltips: the header under
    ' the pointer gets its attributes here, and a ToolTip of the grid shows them (always, since Mono's
    ' shows none in a window that is not the active form, as an MDI child never is).
    Private eColHeaderTip As New ToolTip With {.ShowAlways = True}
    Private Sub DataGridView1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DataGridView1.MouseMove
        ' On .NET, CellMouseEnter on the header already builds the tooltip, so this handler does
        ' nothing.
        If Not TEUtil.OnMono Then Exit Sub
        Dim hti As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        Dim tipText As String = Nothing
        If hti.Type = DataGridViewHitTestType.ColumnHeader Then
            ' Reuses the CellMouseEnter handler so the header's ToolTipText is rebuilt from its
            ' column Tag before it is read.
            DataGridView1_CellMouseEnter(sender, New DataGridViewCellEventArgs(hti.ColumnIndex, -1))
            tipText = DataGridView1.Columns(hti.ColumnIndex).HeaderCell.ToolTipText
        End If
        ' Resets the tip only when its text changes, so moving within one header does not restart
        ' it. VB string comparison treats Nothing and "" as equal, so leaving the headers clears a
        ' set tip only once.
        If eColHeaderTip.GetToolTip(DataGridView1) <> tipText Then eColHeaderTip.SetToolTip(DataGridView1, tipText)
    End Sub

    ''' <summary>
    ''' A right-click on a data cell opens the binary menu only when element 0 of the column's
    ''' String() Tag is "Byte[]". A column without such a Tag makes the cast or index fail.
    ''' </summary>
    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If e.Button = MouseButtons.Right Then
            If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 Then
                Dim ndgv As TEDataGridView = DirectCast(sender, TEDataGridView)

                Dim ndgvc As DataGridViewColumn = ndgv.Columns(e.ColumnIndex)
                Dim attrs() As String = DirectCast(ndgvc.Tag, String())
                Dim colAttr As String = attrs(0)

                If colAttr = "Byte[]" Then
                    ' Leaves only the clicked cell selected, because every binary operation acts
                    ' on SelectedCells(0).
                    ndgv.ClearSelection()
                    ndgv.Item(e.ColumnIndex, e.RowIndex).Selected = True

                    ' e.Location is relative to the cell, so it is shifted by the cell's display
                    ' rectangle to get the grid coordinates Show needs.
                    Dim rectCell As Rectangle = _
                        ndgv.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                    Dim location As Point = rectCell.Location
                    location.Offset(e.Location)
                    Me.eCms_BinaryCell.Show(ndgv, location)
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick( _
        ByVal sender As Object, _
        ByVal e As DataGridViewCellMouseEventArgs _
    ) Handles DataGridView1.ColumnHeaderMouseClick

        ' The column index is kept on the menu's Tag, and the header menu items read it back
        ' through their Owner.Tag.
        If e.Button = MouseButtons.Right Then
            eCms_ColHeader.Tag = e.ColumnIndex

            Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
            Dim rectColHd As Rectangle = _
                dgv.GetColumnDisplayRectangle(e.ColumnIndex, False)
            Dim location As Point = rectColHd.Location
            location.Offset(e.Location)
            Me.eCms_ColHeader.Show(dgv, location)
        ElseIf eShiftKeyHasPressed Then
            Dim curDgv As TEDataGridView = DirectCast(sender, TEDataGridView)
            eSortCondSb.Append(curDgv.Columns(e.ColumnIndex).Name)
            Dim sortType As String = If(eCtrlKeyHasPressed, " DESC, ", " ASC, ")
            eSortCondSb.Append(sortType)
            eSortCondStr = eSortCondSb.ToString().TrimEnd().TrimEnd(","c)
            Me.DgvData.Sort = eSortCondStr
        Else
            ' A plain click forgets the Shift-built expression, so DispTabPage will not reapply
            ' it. eSortCondSb is left untouched until Shift is released.
            eSortCondStr = String.Empty
        End If
    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick( _
        ByVal sender As Object, _
        ByVal e As DataGridViewCellMouseEventArgs _
    ) Handles DataGridView1.RowHeaderMouseClick

        If e.Button = MouseButtons.Right Then
            ' The row index is stored for eTspMi_RowHeader_Row_Frozen_Click, which reads it
            ' through Owner.Tag.
            eCms_RowHeader.Tag = e.RowIndex

            Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
            Dim rectColHd As Rectangle = _
                dgv.GetRowDisplayRectangle(e.RowIndex, False)
            Dim location As Point = rectColHd.Location
            location.Offset(e.Location)
            Me.eCms_RowHeader.Show(dgv, location)
        End If
    End Sub

    ' 選択列の幅の同期
    Private Sub DataGridView1_ColumnWidthChanged( _
        ByVal sender As Object, _
        ByVal e As DataGridViewColumnEventArgs _
    ) Handles DataGridView1.ColumnWidthChanged

        ' Applies only when several cells are selected and no full row is, which is the case when
        ' columns are selected. Every column that has a selected cell gets the resized column's
        ' width, so a column with several selected cells is set more than once.
        Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
        ' 列選択時のみ行う
        If dgv.SelectedCells.Count > 1 AndAlso _
            dgv.SelectedRows.Count < 1 Then
            For Each dgvc As DataGridViewCell In dgv.SelectedCells
                dgv.Columns(dgvc.ColumnIndex).Width = e.Column.Width
            Next
        End If
    End Sub

    ' 列固定
    Private Sub DataGridView1_ColumnDisplayIndexChanged( _
        ByVal sender As Object, _
        ByVal e As DataGridViewColumnEventArgs _
    ) Handles DataGridView1.ColumnDisplayIndexChanged

        ' The grid freezes a column together with every column displayed to its left. After a
        ' frozen column moves, all columns are unfrozen and the moved one is frozen again, so the
        ' frozen span follows its new position.
        If e.Column.Frozen Then
            Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
            For Each ndgvc As DataGridViewColumn In dgv.Columns
                ndgvc.Frozen = False
            Next
            e.Column.Frozen = True
        End If
    End Sub

    ' セルへの入力エラーの際通知（コピペ）
    Private Sub DataGridView1_DataError( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs _
    ) Handles DataGridView1.DataError

        Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)
        Dim dgvc As DataGridViewColumn = dgv.Columns(e.ColumnIndex)
        ' Same String() column Tag that CellMouseUp reads; element 0 names the column's type.
        Dim attrs() As String = DirectCast(dgvc.Tag, String())
        Dim colAttr As String = attrs(0)

        ' Byte[] の場合 Tag にデータサイズを割り当てる
        ' この Handler が呼ばれた後 CellPainting も呼ばれる
        If colAttr = "Byte[]" Then
            ' For Byte[] columns the error comes from formatting the bytes as text. Their length
            ' is stored in the cell Tag for CellPainting, and no dialog is shown.
            Dim dgvc2 As DataGridViewCell = dgv.Item(e.ColumnIndex, e.RowIndex)
            Dim d2Data() As Byte = DirectCast(dgvc2.Value, Byte())
            dgvc2.Tag = CLng(d2Data.Length)
            Exit Sub
        End If

        ' Resolves the name through the display index, which gives the column's Name.
        Dim colName As String = Me.GetColNameByDisplayIdx(dgvc.DisplayIndex)
        ' A single OK button; the second slot is left Nothing, unlike the two-button dialog used
        ' by paste.
        Dim btns As String() = {"OK", Nothing}
        Dim tif As New TEInfoForm(btns)
        tif.Text = "セル入力"
        tif.RichTextBox1.Text = _
            "(" & e.RowIndex & ", " & colName & ") … " & e.Exception.Message
        ' Expects the control to sit three parents below a Form; DirectCast throws for any other
        ' hierarchy.
        tif.Owner = DirectCast(MyBase.Parent.Parent.Parent, Form)
        tif.ShowDialog()
    End Sub

    ' 行選択ソートで呼ばれる
    Private Sub DataGridView1_Sorted( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles DataGridView1.Sorted
        ' Only runs when a row was frozen through the row-header menu. After sorting, that index
        ' no longer points at the same row.
        If eFrozenRowIdx > -1 Then
            Dim dgv As TEDataGridView = DirectCast(sender, TEDataGridView)

            '「ソート」後、行固定の行情報をクリアしてメニューアイテムを uncheck
            For Each dgvr As DataGridViewRow In dgv.Rows
                dgvr.Frozen = False
            Next
            eFrozenRowIdx = -1
            eTspMi_RowHeader_Row_Frozen.Checked = False
        End If
    End Sub

    ' --- DataGridView2 で呼ばれる
    Private Sub DataGridView2_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs _
    ) Handles DataGridView2.MouseDown
        Dim dgv2 As DataGridView = DirectCast(sender, DataGridView)
        Dim hti As DataGridView.HitTestInfo = dgv2.HitTest(e.X, e.Y)
        ' Clicks on headers or empty space neither pick a column nor set the copy target.
        If hti.Type <> DataGridViewHitTestType.Cell Then
            Exit Sub
        End If

        ' カーソルの位置にあるセルがある行
        Dim dgvr As DataGridViewRow = dgv2.Rows.Item(hti.RowIndex)

        If e.Button = MouseButtons.Left Then
            ' ① 列固定の解除（特定列＆メニューアイテムがチェックされていた場合）
            If eFrozenColIdx > -1 Then
                For Each ndgvc As DataGridViewColumn In DataGridView1.Columns
                    ndgvc.Frozen = False
                Next
            End If

            ' Marks the row as picked. The unpick branch below restores the list's default back
            ' color.
            dgvr.DefaultCellStyle.BackColor = TEInit.Disp2_SelRowBClr

            ' ② DataGridView2 ⇔ DataGridView1
            Dim c As Integer ' DataGridView2 の Disp 桁目
            Dim col As DataGridViewColumn ' DataGridView1 の列オブジェクト
            Dim dispIdx1 As Integer ' 現在最後に選択された列の Disp 順
            ' Cell 1 holds the pick number shown as ☆ order, or Nothing when the column is not
            ' picked.
            Dim cell1 As DataGridViewCell = dgvr.Cells(1) ' "VisibleIndex"（文字列）

            ' Nothing maps to -1, the "not picked" state; any number means the row is picked and
            ' gets unpicked.
            c = CInt(IIf(cell1.Value Is Nothing, -1, cell1.Value))
            col = DataGridView1.Columns.Item(CStr(dgvr.Cells(2).Value))
            With dgv2.Columns(1)
                ' The Tag holds the display index of the last picked column, -1 when none. The
                ' first pick sets cell 1 and the display index to 0 and the Tag to 0; the next
                ' pick uses 1, and so on.
                dispIdx1 = CInt(.Tag)

                If c = -1 Then
                    ' 選択状態にする
                    cell1.Value = dispIdx1 + 1 ' 現在の最後の選択列の ☆ 番
                    DataGridView1.SetDisplayIndex(col, dispIdx1 + 1)
                    col.DefaultCellStyle.BackColor = TEInit.Disp1_SelColBClr
                    .Tag = dispIdx1 + 1

                    ' 特定列固定のオブジェクトが存在する場合それをセットし直し
                    If eFrozenColIdx > -1 Then
                        Dim ndgvc As DataGridViewColumn = DataGridView1.Columns(eFrozenColIdx)
                        ' If the newly picked column pushed the frozen column out of view, the
                        ' freeze is dropped. Its divider is reset to the width the freeze menu
                        ' item saved in its Tag.
                        If ndgvc.Displayed Then
                            ndgvc.Frozen = True
                        Else
                            ' 画面外の場合メニューアイテムを uncheck 
                            ndgvc.DividerWidth = _
                                CInt(eTspMi_ColHeader_Col_Frozen.Tag)
                            eFrozenColIdx = -1
                            eTspMi_ColHeader_Col_Frozen.Checked = False
                        End If
                    End If
                Else
                    ' 選択状態を解除する
                    dgvr.DefaultCellStyle.BackColor = dgv2.DefaultCellStyle.BackColor
                    cell1.Value = Nothing
                    ' An unpicked column moves to the last display position, behind every other
                    ' column.
                    DataGridView1.SetDisplayIndex(col, DataGridView1.Columns.Count - 1)
                    col.DefaultCellStyle.BackColor = DataGridView1.DefaultCellStyle.BackColor

                    ' DataGridView2 の VisibleIndex より後ろの DataGridView1 の VisibleIndex をマイナス１
                    .Tag = dispIdx1 - 1

                    ' Renumbers picks after the removed one. With picks 0, 1 and 2, unpicking 1
                    ' turns 2 into 1, so the numbers stay contiguous and match the display
                    ' indexes. The cleared row reads as -1 and is skipped.
                    For Each ndgvr As DataGridViewRow In dgv2.Rows
                        cell1 = ndgvr.Cells(1)
                        Dim objV1 As Integer = _
                            CInt(IIf(cell1.Value Is Nothing, -1, cell1.Value))
                        If objV1 > c Then
                            cell1.Value = objV1 - 1
                        End If
                    Next

                    ' 特定列固定のオブジェクトが存在する場合それをセットし直しまたは削除
                    If eFrozenColIdx > -1 Then
                        Dim ndgvc As DataGridViewColumn = DataGridView1.Columns(eFrozenColIdx)
                        ' If the unpicked column was the frozen one, the freeze ends and the menu
                        ' check is cleared. Otherwise the saved column is frozen again at its new
                        ' place.
                        If col.Index = eFrozenColIdx Then
                            ' 外される列を固定している場合メニューアイテムを uncheck 
                            ndgvc.DividerWidth = _
                                CInt(eTspMi_ColHeader_Col_Frozen.Tag)
                            eFrozenColIdx = -1
                            eTspMi_ColHeader_Col_Frozen.Checked = False
                        Else
                            ndgvc.Frozen = True
                        End If
                    End If
                End If

            End With
        ElseIf e.Button = MouseButtons.Right Then
            Dim cell As DataGridViewCell = dgvr.Cells(2)
            ' Right-click stores the row's column name for eTspMi_ColList_ColName_Copy_Click to
            ' copy.
            eTspMi_ColList_ColName_Copy.Tag = cell.Value
        End If
    End Sub

    Private Sub DataGridView2_ColumnHeaderMouseClick( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs _
    ) Handles DataGridView2.ColumnHeaderMouseClick
        ' A Static local in an instance method keeps one value per control instance. Starting at
        ' Descending makes the first click sort ascending, and each later click flips the order.
        Static sSo As SortOrder = SortOrder.Descending

        ' Only a left click on the pick-number column sorts, and the order comes from the live
        ' display indexes rather than the cell text.
        If e.Button = MouseButtons.Left AndAlso e.ColumnIndex = 1 Then
            Dim dgv2 As DataGridView = DirectCast(sender, DataGridView)
            Dim so As SortOrder = If( _
                sSo = SortOrder.Ascending, _
                SortOrder.Descending, _
                SortOrder.Ascending _
            )
            sSo = so

            dgv2.Sort(New TEDispOrderComparer(DataGridView1.Columns, so))
        End If
    End Sub

    Private Sub DataGridView2_SelectionChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles DataGridView2.SelectionChanged
        Dim dgv2 As DataGridView = DirectCast(sender, DataGridView)
        ' The list never keeps a selection; picked rows are shown by the back color set in
        ' MouseDown.
        dgv2.ClearSelection()
    End Sub

    ' --- ColumnHeader メニューアイテム 
    ' 列名をコピー
    Private Sub eTspMi_ColHeader_ColName_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspMi_ColHeader_ColName_Copy.Click
        ' Owner.Tag is the column index stored by DataGridView1_ColumnHeaderMouseClick. The header
        ' text is copied, and the data stays on the clipboard after exit.
        Dim colIdx As Integer = CInt(DirectCast(sender, ToolStripMenuItem).Owner.Tag)
        Dim colName As String = DataGridView1.Columns(colIdx).HeaderText
        Clipboard.SetDataObject(colName, True)
    End Sub

    ' 列を固定
    Private Sub eTspMi_ColHeader_Col_Frozen_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTspMi_ColHeader_Col_Frozen.Click

        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim colIdx As Integer = CInt(tsmi.Owner.Tag)
        Dim ndgvc As DataGridViewColumn
        ' Checked is read as the requested state: checked freezes the clicked column, unchecked
        ' releases the one recorded in eFrozenColIdx.
        If tsmi.Checked Then
            ndgvc = DataGridView1.Columns(colIdx)
            ' Saves the original divider width so unfreezing anywhere in this control can restore
            ' it.
            tsmi.Tag = ndgvc.DividerWidth
            ' A 2-pixel divider marks the frozen edge.
            ndgvc.DividerWidth = 2
            ndgvc.Frozen = True
            eFrozenColIdx = colIdx
        Else
            ' Restores the divider of the recorded column, then unfreezes every column, because
            ' freezing one also froze the columns to its left.
            DataGridView1.Columns(eFrozenColIdx).DividerWidth = CInt(tsmi.Tag)
            For Each ndgvc In DataGridView1.Columns
                ndgvc.Frozen = False
            Next
            eFrozenColIdx = -1
        End If
    End Sub

    ' --- RowHeader メニューアイテム 
    ' 行を固定
    Private Sub eTspMi_RowHeader_Row_Frozen_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs _
    ) Handles eTspMi_RowHeader_Row_Frozen.Click

        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim rowIdx As Integer = CInt(tsmi.Owner.Tag)
        ' Same scheme as column freezing: the divider height is saved in the item's Tag, and
        ' unchecking unfreezes every row.
        If tsmi.Checked Then
            Dim ndgvr As DataGridViewRow = DataGridView1.Rows(rowIdx)
            tsmi.Tag = ndgvr.DividerHeight
            ndgvr.DividerHeight = 2
            ndgvr.Frozen = True
            eFrozenRowIdx = rowIdx
        Else
            DataGridView1.Rows(eFrozenRowIdx).DividerHeight = CInt(tsmi.Tag)
            For Each ndgvr As DataGridViewRow In DataGridView1.Rows
                ndgvr.Frozen = False
            Next
            eFrozenRowIdx = -1
        End If
    End Sub

    ' --- ColList メニューアイテム 
    ' カーソル情報に応じて列コピーを使用可能に
    Private Sub eCms_ColList_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles eCms_ColList.Opening
        ' The cursor position is converted to list coordinates. Over a header or empty space the
        ' row index is -1 and the menu is cancelled, so Copy never runs without a row name.
        Dim pt2 As Point = DataGridView2.PointToClient(Cursor.Position)
        Dim hti As DataGridView.HitTestInfo = DataGridView2.HitTest(pt2.X, pt2.Y)
        If hti.RowIndex = -1 Then e.Cancel = True
    End Sub

    ' 列名をコピー
    Private Sub eTspMi_ColList_ColName_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspMi_ColList_ColName_Copy.Click
        ' The Tag was set by a right-click in DataGridView2_MouseDown.
        Dim colName As String = CStr(eTspMi_ColList_ColName_Copy.Tag)
        Clipboard.SetDataObject(colName, True)
    End Sub

    ' ColList を初期状態に戻す（特定列の固定も解除）
    Private Sub eTspMi_ColList_Return_Init_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eTspMi_ColList_Return_Init.Click
        ' The freeze is released first, because the loop below moves every column.
        If eFrozenColIdx > -1 Then
            For Each ndgvc As DataGridViewColumn In DataGridView1.Columns
                ndgvc.Frozen = False
            Next
            DataGridView1.Columns(eFrozenColIdx).DividerWidth = CInt(eTspMi_ColHeader_Col_Frozen.Tag)
            eFrozenColIdx = -1
            eTspMi_ColHeader_Col_Frozen.Checked = False
        End If

        ' Sorting by column 0, the original display index, and setting display indexes in that
        ' ascending order puts each column back at its first position. Each move happens after all
        ' lower slots are already settled.
        DataGridView2.Sort(DataGridView2.Columns(0), ComponentModel.ListSortDirection.Ascending)
        For Each ndgvr As DataGridViewRow In DataGridView2.Rows
            Dim ndgvc As DataGridViewColumn = DataGridView1.Columns(CStr(ndgvr.Cells(2).Value))

            DataGridView1.SetDisplayIndex(ndgvc, CInt(ndgvr.Cells(0).Value))
            ndgvc.DefaultCellStyle.BackColor = DataGridView1.DefaultCellStyle.BackColor
            ndgvr.Cells(1).Value = Nothing
            ndgvr.DefaultCellStyle.BackColor = DataGridView2.DefaultCellStyle.BackColor
        Next
        ' -1 marks "nothing picked", so the next pick starts at display index 0.
        DataGridView2.Columns(1).Tag = -1
        DataGridView2.ClearSelection()
    End Sub

    ' --- Tab 処理
    ' テーブル名をコピー
    Private Sub eTspMi_Tab_TableName_Copy_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles eTspMi_Tab_TableName_Copy.Click
        Dim tbname As String

        ' File tabs use the DataTable's name; query tabs derive it from the SQL that was sent.
        If eQueryInfo Is Nothing Then
            tbname = eData.FileDataTable.TableName
        Else
            tbname = TEUtil.GetTableName(eQueryInfo.SqlSent)
        End If
        Clipboard.SetDataObject(tbname, True)
    End Sub

    ' テーブル属性をコピー
    Private Sub eTspMi_Tab_TableAttr_Copy_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles eTspMi_Tab_TableAttr_Copy.Click
        ' Builds the attribute text from the grid itself, so columns added by DgvData are
        ' included.
        Dim tbAttr As String = TEUtil.GetAttrsStrOfTable(DataGridView1)
        Clipboard.SetDataObject(tbAttr, True)

    End Sub

    '--- Method ---------------------------------------------------------------
    ' Sql で NotNull な項目を Update できなくなる
    Public Sub ClearConstraints(ByVal dataSource As Object)
        ' The source must be a DataTable. Clearing every constraint, keys included, and allowing
        ' DBNull in each column lets edits, pasted rows and new rows with empty fields go into the
        ' local table without being rejected.
        Dim dt As DataTable = DirectCast(dataSource, DataTable)
        dt.Constraints.Clear()
        For c1 As Integer = 0 To dt.Columns.Count - 1
            Dim dc As DataColumn = dt.Columns(c1)
            dc.AllowDBNull = True
        Next
    End Sub

    ' 複数ファイルの追加
    Public Sub AddFileConts(ByVal dt1 As DataTable)
        ' Rows.Count includes the new-row placeholder, so subtracting one points just past the
        ' data rows. Starting there, SetDataToDataTable appends every row; with 10 rows and 5
        ' added, the status reads "5件追加しました (総数:15件)".
        Dim rowIdx As Integer = Me.DataGridView1.Rows.Count - 1
        Dim ci As Integer = Me.SetDataToDataTable(dt1, rowIdx, 0)

        Me.ShowStatusSigns( _
            TEConst.STATUS_OPE_DONE, _
            ci.ToString & "件追加しました" & _
            " (総数:" & (ci + rowIdx).ToString + "件)" _
        )
    End Sub

    '--- Private Method -------------------------------------------------------
    Private Sub SetControls()
        ' Both strips are hidden inside the control; callers reach them through MenuStripCtrl and
        ' ToolStripCtrl.
        MenuStrip1.Visible = False
        ToolStrip1.Visible = False

        ' 偶数行の背景色
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = _
            TEInit.Disp1_AltRowBClr

        ' Data Grid View 2
        DataGridView2.Width = TEInit.Disp2_Width
        DataGridView2.DefaultCellStyle.BackColor = TEInit.Disp2_CellBClr
        ' -1 means no column is picked yet; DataGridView2_MouseDown adds 1 to get the next display
        ' index.
        DataGridView2.Columns(1).Tag = -1
    End Sub

    ' 列属性を列見出しのツールチップに表示
    Private Sub DispColAttrsByToolTip( _
        ByVal dgv As TEDataGridView, _
        ByVal colIdx As Integer _
    )
        ' The column's String() Tag is joined with spaces, and element 1 is wrapped in parentheses
        ' when not empty. {"Int32", "10", ""} gives "Int32 (10)" after the trailing spaces are
        ' trimmed.
        Dim ndgvc As DataGridViewColumn = dgv.Columns(colIdx)
        Dim attrs() As String = DirectCast(ndgvc.Tag, String())
        Dim sb As New System.Text.StringBuilder
        For c1 As Integer = 0 To attrs.Length - 1
            Dim attr As String = attrs(c1)
            If c1 = 1 AndAlso attr.Length > 0 Then
                sb.Append("("c)
                sb.Append(attr)
                sb.Append(")"c)
            Else
                sb.Append(attr)
            End If
            sb.Append(" "c)
        Next

        ndgvc.HeaderCell.ToolTipText = sb.ToString.TrimEnd()
    End Sub

    ' タブページの列の並び順を決定
    Private Sub DispTabPage(ByVal queryInfo As TESqlInfo)
        ' The stored sort is set before binding, and DgvData adds any missing columns and updates
        ' the row count.
        Dim bs As BindingSource = queryInfo.DtSource
        bs.Sort = eSortCondStr
        Me.DgvData = bs

        ' 制約のクリア
        Me.ClearConstraints(queryInfo.DtSource.DataSource)

        ' 現在選択されている列のリスト
        Dim scl As New SortedList(Of Integer, String)
        For Each dgvr2 As DataGridViewRow In DataGridView2.Rows
            Dim value As Integer = CInt( _
                IIf( _
                    dgvr2.Cells(1).Value Is Nothing, _
                    -1, dgvr2.Cells(1).Value _
                ) _
            )
            If value > -1 Then
                scl.Add(value, CStr(dgvr2.Cells(2).Value))
            End If
        Next

        ' 現在選択されている列の並び順で DisplayIndex
        For Each keyPair As KeyValuePair(Of Integer, String) In scl
            DataGridView1.SetDisplayIndex(DataGridView1.Columns(keyPair.Value), keyPair.Key)
        Next
    End Sub

    ' DataGridView2 （列情報）を見せる・隠す
    Private Sub DispColInfo(ByVal tsi1 As Object, ByVal tsi2 As ToolStripItem)
        ' One argument is a menu item and the other a toolbar button. The clicked one's check
        ' state is copied to the other, and if neither cast matches, checked stays False and the
        ' list is hidden.
        Dim tsmi As ToolStripMenuItem = TryCast(tsi1, ToolStripMenuItem)
        Dim tsmi2 As ToolStripMenuItem = TryCast(tsi2, ToolStripMenuItem)
        Dim tsb As ToolStripButton = TryCast(tsi1, ToolStripButton)
        Dim tsb2 As ToolStripButton = TryCast(tsi2, ToolStripButton)

        Dim checked As Boolean
        If Not tsmi Is Nothing Then
            checked = tsmi.Checked
            tsb2.Checked = checked
        ElseIf Not tsb Is Nothing Then
            checked = tsb.Checked
            tsmi2.Checked = checked
        End If

        ' 表示非表示設定
        DataGridView2.Width = If(checked, TEInit.Disp2_Width, 0)
    End Sub

    ' バイナリデータ格納
    Private Sub BinaryDataStore()
        Dim selCells As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells
        ' Only SelectedCells(0) is used as the target; the other selected cells are ignored.
        If selCells.Count < 1 Then
            MessageBox.Show("格納先のセルを選択してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Cancelling the dialog returns Nothing and leaves the cell unchanged.
        Dim filePath As String = Me.SelectFile
        If filePath Is Nothing Then Exit Sub


        ' ダブルクリック時（行作成時）の行（新規行）に格納しようとした場合
        ' 行を作成してその行のセルを格納先にする
        Dim cellssel0 As DataGridViewCell = selCells(0)
        ' Clears any size left by DataGridView1_DataError, so CellPainting shows the new value's
        ' size instead of the old one.
        cellssel0.Tag = Nothing
        Dim colIdx As Integer = cellssel0.ColumnIndex
        Dim rowIdx As Integer = cellssel0.RowIndex
        ' The last grid row is the new-row placeholder. A DataRow is added to the bound table and
        ' the cell at the same coordinates is fetched again, which is now the real row.
        If rowIdx = DataGridView1.Rows.Count - 1 Then
            ' DB → CSV 新規作成の場合 queryInfo 
            ' CSV → DB 新規作成の場合 種とデータ
            Dim dt As DataTable
            If eQueryInfo Is Nothing Then
                dt = eData.FileDataTable
            Else
                dt = DirectCast(eQueryInfo.DtSource.DataSource, DataTable)
            End If

            ' Moves the current cell off the placeholder before the table gains a row.
            DataGridView1.CurrentCell = Nothing
            dt.Rows.Add(dt.NewRow)

            cellssel0 = DataGridView1.Item(colIdx, rowIdx)
        End If

        ' Byte() として格納
        ' 拡張子が "null" の場合 Nothing（設定者の意図）
        Dim d() As Byte = Nothing
        ' Any path whose last four characters are "null" stores Nothing instead of reading a file,
        ' so the file does not have to exist.
        If Not filePath.EndsWith("null") Then
            d = System.IO.File.ReadAllBytes(filePath)
        End If
        cellssel0.Value = d
    End Sub

    ' バイナリデータ抽出
    '引数 forPlay が True のときボタンによるバイナリデータ再生
    Private Function BinaryDataExtract(ByVal forPlay As Boolean) As Boolean
        ' GetBinaryData returns Nothing when no cell is selected, the row is the placeholder, or
        ' the value is DBNull.
        Dim d() As Byte = Me.GetBinaryData
        If d Is Nothing Then Return False

        Dim filePath As String

        ' Playback always writes to one fixed file in the startup folder, which the player then
        ' opens; extraction lets the user choose the path.
        If forPlay Then
            filePath = IO.Path.Combine(Application.StartupPath, TEConst.FILE_TEMP_BINARY)
        Else
            filePath = Me.SaveFile
            If filePath Is Nothing Then Return False
        End If

        Dim b1 As Boolean = True
        Dim s1 As String = "しました。"
        Dim mbi As MessageBoxIcon = MessageBoxIcon.Information
        ' A write failure is caught so its message can go into the dialog instead of escaping to
        ' the caller.
        Try
            System.IO.File.WriteAllBytes(filePath, d)
        Catch ex As Exception
            b1 = False
            s1 = "できませんでした。" & vbCrLf & vbCrLf & _
                ex.Message
            mbi = MessageBoxIcon.Error
        End Try

        ' ボタンによるバイナリデータ再生以外の場合 MessageBox を表示
        If (Not forPlay) OrElse (Not b1) Then MessageBox.Show( _
            "抽出" & s1, "バイナリ抽出", _
            MessageBoxButtons.OK, mbi _
        )

        Return b1
    End Function

    ' バイナリデータダンプ
    Private Sub BinaryDataDump()
        Dim d() As Byte = Me.GetBinaryData()
        If d Is Nothing Then Exit Sub

        ' Shown with this control as owner before DoDump fills the form.
        Dim tdf As New TEDumpForm(d)
        tdf.Show(Me) ' owner required for destroy
        tdf.DoDump()
    End Sub

    ' バイナリデータ再生
    Private Sub BinaryDataPlay()
        ' A configured external program gets the temp file; an empty setting uses the built-in
        ' player form.
        Dim fileBinaryPlayer As String = TEInit.File_BinaryPlayer.Trim
        If fileBinaryPlayer.Length > 0 Then
            ' Extracts silently first; on failure BinaryDataExtract has already shown the error
            ' and nothing is started.
            If Not BinaryDataExtract(True) Then Exit Sub

            Try
                ' Path must be surrounded by Double Quotes
                System.Diagnostics.Process.Start( _
                    fileBinaryPlayer, _
                    """" + IO.Path.Combine(Application.StartupPath, TEConst.FILE_TEMP_BINARY) + """" _
                )
            Catch ex As Exception
                MessageBox.Show( _
                    "指定されたアプリケーションが実行できませんでした。" & _
                    vbCrLf & vbCrLf & _
                    ex.Message, _
                    "再生", MessageBoxButtons.OK, MessageBoxIcon.Error _
                )
            End Try
        Else
            ' Static, so each control instance reuses one player form across plays.
            Static mpForm As TEMediaPlayerForm

            ' 初回に作成作成済だけど非表示
            ' または リソース過負荷により再生を阻害している場合
            If mpForm Is Nothing OrElse Not mpForm.Created Then
                mpForm = New TEMediaPlayerForm
                mpForm.Show(Me)
            Else
                mpForm.Release()
            End If

            If mpForm.WindowState = FormWindowState.Minimized Then
                mpForm.WindowState = FormWindowState.Normal
            End If

            ' Extraction comes after the player is ready, and Play runs only when the temp file
            ' was written.
            If Not BinaryDataExtract(True) Then Exit Sub

            mpForm.Play()
        End If
    End Sub

    'バイナリデータ取得
    Private Function GetBinaryData() As Byte()
        Dim selCells As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells
        If selCells.Count < 1 Then
            MessageBox.Show("セルを選択してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If

        ' Uses the first selected cell's column name and row, read from the DataRow rather than
        ' the grid cell.
        Dim col As String = selCells(0).OwningColumn.Name
        Dim dgvr As DataGridViewRow = selCells(0).OwningRow
        ' The new-row line has no DataRow, and an empty cell holds DBNull: neither has bytes.
        Dim drv As DataRowView = TryCast(dgvr.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return Nothing
        Dim dr As DataRow = drv.Row

        ' TryCast gives Nothing for DBNull or any value that is not a byte array.
        Return TryCast(dr.Item(col), Byte())
    End Function

    ' ファイル保存 ＆ タブページタイトル書き換え
    Private Sub SaveTableAsFile(ByVal fileFormat As TEConst.FileFormat)
        ' 配列格納用 static 変数
        Static frms(1) As TEFileForm

        ' フォームの取得
        Dim fileForm As TEFileForm = frms(CInt(fileFormat))
        ' One dialog is created per format and kept, so later saves reopen with the path and
        ' options chosen before. The array has two slots indexed by the format's numeric value.
        If fileForm Is Nothing Then
            frms(CInt(fileFormat)) = New TEFileForm(fileFormat, False)

            fileForm = frms(CInt(fileFormat))

            ' The extension is the format's enum name in lower case.
            Dim fileFormatStr As String = _
                [Enum].GetName(GetType(TEConst.FileFormat), fileFormat).ToLower

            Dim fileInfo As TEFileInfo = eData.FileInfo
            ' Without file info, the default is the startup folder plus the table name, for
            ' example "T1" becomes "<startup folder>\T1.csv".
            If fileInfo Is Nothing Then
                fileForm.FilePath = _
                    Application.StartupPath + "\" + _
                    DirectCast(eQueryInfo.DtSource.DataSource, DataTable).TableName + _
                    "." + fileFormatStr
            Else
                ' With file info, the default keeps the source's folder and base name and swaps
                ' the extension. Only a CSV source saved as CSV carries over encoding, delimiter
                ' and header setting.
                fileForm.FilePath = _
                    System.IO.Path.GetDirectoryName(fileInfo.FilePath) + "\" + _
                    System.IO.Path.GetFileNameWithoutExtension(fileInfo.FilePath) + _
                    "." + fileFormatStr
                If (fileInfo.FileFormat = TEConst.FileFormat.CSV) AndAlso _
                    (fileFormat = TEConst.FileFormat.CSV) Then
                    fileForm.FileEnc = fileInfo.FileEnc
                    fileForm.Dlmtr = fileInfo.Dlmtr
                    fileForm.HasHeader = fileInfo.HasHeader
                End If
            End If

        End If

        Dim dr As DialogResult = fileForm.ShowDialog(Me)
        ' Processes pending messages, such as repaints of the area the dialog covered, before the
        ' save starts.
        Application.DoEvents()

        If (dr = DialogResult.OK) Then
            ' A fresh TEFileInfo describes the target; the four CSV fields are set only for CSV.
            Dim fi As New TEFileInfo
            fi.FileFormat = fileFormat
            fi.FilePath = fileForm.FilePath
            If fileFormat = TEConst.FileFormat.CSV Then
                fi.FileEnc = fileForm.FileEnc
                fi.Dlmtr = fileForm.Dlmtr
                fi.LfCode = fileForm.LfCode
                fi.HasHeader = fileForm.HasHeader
            End If

            ' eQueryInfo is passed even when it is Nothing for a file tab.
            Dim b1 As Boolean = eData.SaveTableToFile(fi, eQueryInfo)

            ' Only success shows a message here; failure reporting is left to SaveTableToFile.
            If b1 Then
                Dim fileFormatStr As String = [Enum].GetName(GetType(TEConst.FileFormat), fileFormat)
                MessageBox.Show( _
                    "保存しました。", _
                    fileFormatStr + "で保存", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information _
                )
            End If
        End If
    End Sub

    ' ファイル選択
    Private Function SelectFile() As String
        Dim ofd As New OpenFileDialog
        ofd.Title = "ファイル選択 (nullを格納したいときは""null""を指定)"
        ofd.Filter = "すべてのファイル(*.*)|*.*"
        ' Allows typing a name that does not exist, such as "null", which BinaryDataStore turns
        ' into Nothing.
        ofd.CheckFileExists = False

        ' Show Dialog
        Dim dr As DialogResult = ofd.ShowDialog
        Application.DoEvents()

        Dim filePath As String = Nothing
        If dr = DialogResult.OK Then
            filePath = ofd.FileName
        End If

        Return filePath
    End Function

    ' クリップボードの内容をセルに貼り付け
    ' 表の右下のセルから貼り付け
    Private Sub PasteClipboardConts()
        Dim selCells As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells
        If selCells.Count < 1 Then
            MessageBox.Show( _
                "貼り付け開始セルを選択してください。", _
                "貼り付け", MessageBoxButtons.OK, MessageBoxIcon.Warning _
            )
            Exit Sub
        End If

        ' Only Unicode text is taken; an empty clipboard or non-text content pastes nothing.
        Dim do1 As IDataObject = Clipboard.GetDataObject
        Dim pasteData As String = _
            CStr(do1.GetData(DataFormats.UnicodeText))
        If String.IsNullOrEmpty(pasteData) Then
            Exit Sub
        End If

        ' Pasting starts at the first selected cell's row and at its column's display index, so
        ' values follow the visible column order.
        Me.SetDataToDataTable(pasteData, selCells(0).RowIndex, selCells(0).OwningColumn.DisplayIndex)
    End Sub

    ' saving the file , selected by the SaveFileDialog
    ' and Return the file path
    Private Function SaveFile() As String
        Dim sfd As New SaveFileDialog
        sfd.Title = "名前を付けて保存"
        sfd.Filter = "すべてのファイル(*.*)|*.*"

        ' Show Dialog
        Dim dr As DialogResult = sfd.ShowDialog
        Application.DoEvents()

        Dim filePath As String = Nothing
        ' An OK result with an empty name is treated like a cancel.
        If (dr = DialogResult.OK) AndAlso (sfd.FileName.Length > 0) Then
            filePath = sfd.FileName
        End If

        Return filePath
    End Function

    ' データを ds へ
    ' Paste から呼ばれた場合 table → ds2 table or ds2 （ファイル表示時）
    Private Function SetDataToDataTable( _
        ByVal data As Object, _
        ByVal startRowIdx As Integer, _
        ByVal startColDispIdx As Integer _
    ) As Integer

        ' Pasted text is split into lines on CRLF and each line into fields on tabs, the layout
        ' spreadsheets put on the clipboard.
        Static sLins() As String = {vbCrLf}
        Static sColms() As String = {vbTab}
        Dim rcnt As Integer = 0

        ' Only for a CSV file tab are byte-array values replaced by Nothing below.
        Dim forCsvFile As Boolean = _
            (Not eData.FileInfo Is Nothing) AndAlso _
            (eData.FileInfo.FileFormat = TEConst.FileFormat.CSV)

        ' data is either pasted text or a DataTable whose rows are appended by AddFileConts.
        Dim dataIsString As Boolean = (TypeOf data Is String)
        Dim allOkPressed As Boolean = False

        ' 貼り付け処理中に新規行の id を無効に
        DataGridView1.AllowUserToAddRows = False
        
        ' row splitter
        Dim valueStr As String
        Dim rows As ICollection
        If dataIsString Then
            valueStr = CStr(data)
            ' StringSplitOptions.None keeps empty pieces. "a<TAB>b<CRLF>c<TAB>d<CRLF>" gives
            ' "a<TAB>b", "c<TAB>d" and "", and the empty last line is skipped in the loop.
            rows = valueStr.Split(sLins, StringSplitOptions.None)
        Else
            Dim table As DataTable = DirectCast(data, DataTable)
            rows = table.Rows
        End If

        ' With AllowUserToAddRows off, Rows.Count counts data rows only. An index past them
        ' reaches the append branch, and no DataBoundItem cast hits the placeholder.
        Dim curRowIdx As Integer = startRowIdx
        ' Stays Nothing while lines overwrite existing rows. Once the index passes the last row it
        ' is set to the bound table, and every later line appends a new DataRow.
        Dim dt0 As DataTable = Nothing
        For Each obj1 As Object In rows

            ' column splitter
            ' Select whether the row is string or DataRow
            Dim str1 As String
            Dim cols As ICollection
            Dim dr As DataRow
            If dataIsString Then
                str1 = CStr(obj1)

                ' Blank row, CSV のとき読み込んだときの末尾の "\r\n" 対応
                If str1.Length < 1 Then
                    Continue For
                End If

                cols = str1.Split(sColms, StringSplitOptions.None)
            Else
                dr = DirectCast(obj1, DataRow)
                ' A DataRow's ItemArray supplies its fields in column order.
                cols = dr.ItemArray
            End If

            '「貼り付け」の場合書き込み対象の行を格納する DataRow を作成
            Dim drCopy As DataRow = Nothing
            If dt0 Is Nothing Then
                If curRowIdx < DataGridView1.Rows.Count Then
                    Dim dgvr As DataGridViewRow = _
                        DataGridView1.Rows(curRowIdx)
                    Dim drv As DataRowView = DirectCast( _
                        dgvr.DataBoundItem, _
                        DataRowView _
                    )
                    ' Writes go straight to the bound DataRow of the existing grid row.
                    drCopy = drv.Row
                Else
                    ' 追加された行のための DataTable オブジェクト
                    If eQueryInfo Is Nothing Then
                        dt0 = eData.FileDataTable
                    Else
                        dt0 = DirectCast(eQueryInfo.DtSource.DataSource, DataTable)
                    End If
                End If
            End If

            If Not dt0 Is Nothing Then
                drCopy = dt0.NewRow
                ' The row is added to the table before its fields are set, so each field
                ' assignment below changes a row already in the table.
                dt0.Rows.Add(drCopy)
            End If

            ' Fields are placed by display index from the start column. In a 5-column grid
            ' starting at index 3, a 4-field line fills indexes 3 and 4 and drops the rest.
            Dim curColDispIdx As Integer = startColDispIdx
            For Each colObj As Object In cols
                Dim colName As String = Me.GetColNameByDisplayIdx(curColDispIdx)
                If colName Is Nothing Then
                    Exit For
                End If

                Try
                    ' IIf evaluates both branches. For CSV file tabs a byte-array field becomes
                    ' Nothing; any other value is assigned as it is and converted by the
                    ' DataColumn.
                    drCopy.Item(colName) = IIf( _
                        (forCsvFile) AndAlso _
                        (colObj.GetType().ToString = "System.Byte[]"), Nothing, _
                        colObj _
                    )
                Catch ex As Exception
                    ' Each failed field shows a dialog until "すべてOK" is pressed; it returns Cancel
                    ' and silences later errors. The remaining fields are still tried either way.
                    If Not allOkPressed Then
                        Dim btns As String() = {"OK", "すべてOK"}
                        Dim tif As New TEInfoForm(btns)
                        tif.Text = "セル入力"
                        tif.RichTextBox1.Text = _
                            "(" & curRowIdx & ", " & colName & ") … " & ex.Message
                        tif.Owner = DirectCast(MyBase.Parent.Parent.Parent, Form)
                        tif.ShowDialog()

                        If tif.DialogResult = DialogResult.Cancel Then
                            ' "すべてOK" 押下
                            allOkPressed = True
                        End If
                    End If
                End Try

                curColDispIdx += 1
            Next

            curRowIdx += 1
            ' Counts processed lines, including lines with failed fields but not the skipped blank
            ' ones.
            rcnt += 1
        Next

        ' Turns the placeholder row back on; the early returns above never skip this.
        DataGridView1.AllowUserToAddRows = True

        ' AddFileConts reports this count as the number of added rows.
        Return rcnt
    End Function

    ' データ表示
    Private Function GetColNameByDisplayIdx(ByVal colDispIdx As Integer) As String
        Dim colName As String = Nothing

        ' A linear search over DataGridView1. No match returns Nothing, which SetDataToDataTable
        ' uses to stop at the last displayed column.
        For Each dgvc As DataGridViewColumn In DataGridView1.Columns
            If dgvc.DisplayIndex = colDispIdx Then
                colName = dgvc.Name
                Exit For
            End If
        Next

        Return colName
    End Function

    ' ステータスバーにアイコンを設定
    Private Sub ShowStatusSigns(ByVal status As Integer, ByVal msg As String)
        ' Stays Nothing for any status other than the three constants.
        Dim cur As Cursor = Nothing

        ' MIDDLE shows a wait cursor, BACKGROUND a background-wait cursor and DONE the default one.
        ' DoEvents lets the label repaint while the UI thread is busy.
        If status = TEConst.STATUS_OPE_MIDDLE Then
            cur = Cursors.WaitCursor
        ElseIf status = TEConst.STATUS_OPE_BACKGROUND Then
            cur = TEUtil.Cursor_BgWait
        ElseIf status = TEConst.STATUS_OPE_DONE Then
            cur = Cursors.Default
        End If

        DataGridView1.Cursor = cur
        ToolStripStatusLabel1.Text = msg
        Application.DoEvents()
    End Sub

    ' テーブルの更新処理＆執行時間＆更新数のタイトルバーに表示（別スレッド実行）
    Private Sub TableUpdate_()
        ' Invoke runs ShowStatusSigns on the UI thread and blocks this worker until it returns.
        Me.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_BACKGROUND, "更新しています...")

        ' DoUpdate runs on this worker thread. A negative count leaves the message empty, so the
        ' status label is blanked.
        Dim updatedcount As Integer = eData.DoUpdate(eQueryInfo)
        Dim message As String = String.Empty
        If updatedcount >= 0 Then
            message = "現在の表で" + updatedcount.ToString + "件更新しました"
        End If

        ' The final call restores the default cursor the BACKGROUND status replaced.
        Me.Invoke(eShowStatusSigns, TEConst.STATUS_OPE_DONE, message)
    End Sub
End Class
End Namespace
