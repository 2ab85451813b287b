Imports Bradanex.TableEditor

''' <summary>The grid of a tab, on a table read from a CSV file.</summary>
Public Class GridTests
    Inherits MainWindowTest

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly written file
    ''' and a new tab.
    ''' </summary>
    Private ReadOnly eCsvPath As String = IO.Path.Combine(eDir, "grid.csv")
    Private ReadOnly eUc As TEQueryTabPageUc

    Public Sub New()
        ' The file has four columns A to D and two data rows, read back below as UTF-8 with a
        ' header.
        IO.File.WriteAllText(eCsvPath, "A,B,C,D" & vbCrLf & "1,2,3,4" & vbCrLf & "5,6,7,8" & vbCrLf)
        eUc = FileTests.OpenCsv(eParent, eCsvPath, Text.Encoding.UTF8, True).QtpUc
    End Sub

    ' A mouse button pressed on the column list's row of the named column.
    Friend Shared Sub ClickList(ByVal uc As TEQueryTabPageUc, ByVal colName As String, ByVal button As MouseButtons)
        Dim list As DataGridView = uc.DataGridView2
        ' Cell 2 of a list row holds the column name and cell 1 its pick number, as Stars reads
        ' them. First throws if no row has that name.
        Dim row As DataGridViewRow = list.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(2).Value) = colName)
        ' The click point is 3 pixels inside the cell's top-left corner, so the hit test lands in
        ' the cell rather than on its border.
        Dim rect As Rectangle = list.GetCellDisplayRectangle(2, row.Index, False)
        CallPrivate(list, "OnMouseDown", New MouseEventArgs(button, 1, rect.X + 3, rect.Y + 3, 0))
    End Sub

    ' A click, as Mono raises it, on a grid's cell (or header, at index -1).
    Private Shared Sub ClickCell(ByVal grid As DataGridView, ByVal colIdx As Integer, ByVal rowIdx As Integer, ByVal button As MouseButtons)
        Dim rect As Rectangle = grid.GetCellDisplayRectangle(colIdx, rowIdx, False)
        ' For column -1 the row's rectangle is used instead, whose left end is the row header. For
        ' row -1 with a real column, the cell rectangle is already the column header.
        If colIdx = -1 Then rect = grid.GetRowDisplayRectangle(rowIdx, False)
        CallPrivate(grid, "OnMouseClick", New MouseEventArgs(button, 1, rect.X + 3, rect.Y + 3, 0))
    End Sub

    Private Function DisplayOrder() As String
        ' Column names are concatenated in display order, for example "CADB".
        Return String.Concat(eUc.DataGridView1.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name))
    End Function

    Private Function Stars() As String
        ' Each list row gives "name=number" in list order; an unpicked column has an empty number,
        ' for example "B=".
        Return String.Join(",", eUc.DataGridView2.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value & "=" & r.Cells(1).Value))
    End Function

    <Fact>
    Public Sub PickedColumnsMoveLeftNumberedAndUnpickingRenumbers()
        Dim repaints As Integer = 0
        ' Counting invalidations shows that a click in the list redraws the grid.
        AddHandler eUc.DataGridView1.Invalidated, Sub(s, e) repaints += 1
        ClickList(eUc, "C", MouseButtons.Left)
        Assert.True(repaints > 0)
        ClickList(eUc, "A", MouseButtons.Left)
        ClickList(eUc, "D", MouseButtons.Left)
        ' Picked columns move to the left in pick order C, A, D, and the unpicked B follows them.
        Assert.Equal("CADB", DisplayOrder())
        ' Numbers start at 0 in pick order.
        Assert.Equal("A=1,B=,C=0,D=2", Stars())
        Assert.Equal(TEInit.Disp1_SelColBClr, eUc.DataGridView1.Columns("C").DefaultCellStyle.BackColor)

        ' Unpicking C clears its number and renumbers the rest: A goes from 1 to 0 and D from 2 to
        ' 1, while C moves behind the unpicked B.
        ClickList(eUc, "C", MouseButtons.Left)
        Assert.Equal("A=0,B=,C=,D=1", Stars())
        Assert.Equal("ADBC", DisplayOrder())

        ' Return_Init puts back the original order and clears every number.
        eUc.eTspMi_ColList_Return_Init.PerformClick()
        Assert.Equal("ABCD", DisplayOrder())
        Assert.Equal("A=,B=,C=,D=", Stars())
    End Sub

    <Fact>
    Public Sub GridRowsAndListItemsAreTallEnoughForTheirText()
        ' Mono draws no text in a row or list item lower than the text.
        Assert.True(eUc.DataGridView1.Rows(0).Height > eUc.DataGridView1.Font.Height + 2)
        Dim conForm As New TESetupConForm()
        Dim sqlForm As New TESetupQueryForm(1)
        For Each combo As ComboBox In New ComboBox() {conForm.eCmb_ConName, conForm.eCmb_Provider, sqlForm.eCmb_SqlName}
            ' The combo's name is the failure message, so a failing run shows which combo is too
            ' low.
            Assert.True(combo.ItemHeight >= combo.Font.Height, combo.Name)
        Next
    End Sub

    <Fact>
    Public Sub StarHeaderSortsTheListByDisplayOrder()
        ClickList(eUc, "D", MouseButtons.Left)
        ' Clicking the header of the number column sorts the list by display order, which puts the
        ' picked D first. A second click reverses the order.
        ClickCell(eUc.DataGridView2, 1, -1, MouseButtons.Left)
        Assert.Equal("D=0,A=,B=,C=", Stars())
        ClickCell(eUc.DataGridView2, 1, -1, MouseButtons.Left)
        Assert.Equal("C=,B=,A=,D=0", Stars())
    End Sub

    <Fact>
    Public Sub ColumnListHidesAndShows()
        eUc.eTsMi_Disp_ColInfo.PerformClick()
        ' Hiding sets the list's width to 0, and the menu item and toolbar button stay in step,
        ' each unchecking or checking the other.
        Assert.Equal(0, eUc.DataGridView2.Width)
        Assert.False(eUc.eTspBtn_Disp_ColInfo.Checked)
        eUc.eTspBtn_Disp_ColInfo.PerformClick()
        ' 193 is the width TEInit.Disp2_Width keeps when the settings give no usable value.
        Assert.Equal(193, eUc.DataGridView2.Width)
        Assert.True(eUc.eTsMi_Disp_ColInfo.Checked)
    End Sub

    <Fact>
    Public Sub ColumnNamesAreCopiedFromTheListAndTheHeader()
        ' The right-click picks the row whose column name the list menu's copy item then copies.
        ClickList(eUc, "B", MouseButtons.Right)
        eUc.eTspMi_ColList_ColName_Copy.PerformClick()
        Assert.Equal("B", Clipboard.GetText())
        ' A right-click on a header opens its menu and sorts nothing.
        ClickCell(eUc.DataGridView1, 2, -1, MouseButtons.Right)
        Assert.True(eUc.eCms_ColHeader.Visible)
        Assert.Null(eUc.DataGridView1.SortedColumn)
        eUc.eTspMi_ColHeader_ColName_Copy.PerformClick()
        Assert.Equal("C", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub HeaderTooltipShowsTheColumnAttributes()
        Dim rect As Rectangle = eUc.DataGridView1.GetCellDisplayRectangle(1, -1, False)
        ' Moving the mouse over column 1's header fills in its tooltip with the column's data
        ' type, which is String for every column read from this CSV.
        CallPrivate(eUc.DataGridView1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, rect.X + 3, rect.Y + 3, 0))
        Assert.Equal("String", eUc.DataGridView1.Columns(1).HeaderCell.ToolTipText)
        Assert.Equal("String", DirectCast(GetPrivate(eUc, "eColHeaderTip"), ToolTip).GetToolTip(eUc.DataGridView1))
    End Sub

    <Fact>
    Public Sub ColumnAndRowFreezeAndLift()
        ' The header menu's Tag holds the column index the menu works on; here it is set directly
        ' instead of right-clicking header 1.
        eUc.eCms_ColHeader.Tag = 1
        eUc.eTspMi_ColHeader_Col_Frozen.PerformClick()
        ' DataGridView freezes every column left of a frozen one, and DividerWidth 2 marks the
        ' frozen edge.
        Assert.True(eUc.DataGridView1.Columns(1).Frozen)
        Assert.Equal(2, eUc.DataGridView1.Columns(1).DividerWidth)
        eUc.eTspMi_ColHeader_Col_Frozen.PerformClick()
        ' Column 0 is checked after the second click to show that the whole frozen block is
        ' lifted, not just column 1.
        Assert.False(eUc.DataGridView1.Columns(0).Frozen)
        Assert.Equal(0, eUc.DataGridView1.Columns(1).DividerWidth)

        ' A right-click on row 1's header opens the row menu for that row, which the freeze item
        ' then uses.
        ClickCell(eUc.DataGridView1, -1, 1, MouseButtons.Right)
        Assert.True(eUc.eCms_RowHeader.Visible)
        eUc.eTspMi_RowHeader_Row_Frozen.PerformClick()
        Assert.True(eUc.DataGridView1.Rows(1).Frozen)
        eUc.eTspMi_RowHeader_Row_Frozen.PerformClick()
        Assert.False(eUc.DataGridView1.Rows(0).Frozen)
    End Sub

    <Fact>
    Public Sub TabMenuCopiesTheTableNameAndAlignedAttributes()
        eUc.eTspMi_Tab_TableName_Copy.PerformClick()
        ' The copied table name is the CSV's file name without extension.
        Assert.Equal(IO.Path.GetFileNameWithoutExtension(eCsvPath), Clipboard.GetText())
        ' A column's Tag holds its type, size, null rule and uniqueness; it is set directly here
        ' for A and B.
        eUc.DataGridView1.Columns(0).Tag = New String() {"Int64", "", "NOT NULL", "UNIQUE"}
        eUc.DataGridView1.Columns(1).Tag = New String() {"String", "200", "", ""}
        eUc.eTspMi_Tab_TableAttr_Copy.PerformClick()
        ' Each attribute is padded to its widest value, with two spaces between fields. A size is
        ' shown in parentheses, and columns C and D, without a Tag, show String with blank fields.
        ' For example, "Int64" is padded to the width of "String", then the blank size field
        ' follows.
        Assert.Equal("A  Int64          NOT NULL  UNIQUE" & vbCrLf &
                     "B  String  (200)                  " & vbCrLf &
                     "C  String                         " & vbCrLf &
                     "D  String                         " & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub TableNameIsTakenFromTheSql()
        ' The name after FROM is found across CR LF, runs of spaces and a tab.
        Assert.Equal("Emp", TEUtil.GetTableName("SELECT *" & vbCrLf & "FROM  Emp" & vbTab & "WHERE x=1"))
        Assert.Equal("Emp", TEUtil.GetTableName("select a from Emp"))
        ' A string that starts with FROM gives an empty name.
        Assert.Equal("", TEUtil.GetTableName("FROM Emp"))
    End Sub

    <Fact>
    Public Sub PasteOverwritesRowsThenAddsAndReportsValuesThatDoNotFit()
        Dim grid As TEDataGridView = eUc.DataGridView1
        ' Pasting starts at row 1, column C.
        grid.CurrentCell = grid.Rows(1).Cells(2)
        ' The text holds three data lines and one empty line; the empty line adds no row. The
        ' third value of the last line, "dropped", lies beyond column D and is discarded, and
        ' cells without a value become DBNull.
        Clipboard.SetText("x" & vbTab & "y" & vbCrLf & "z" & vbCrLf & vbCrLf & "w" & vbTab & "v" & vbTab & "dropped")
        ' Ctrl+V as Mono's grid takes the key, with Ctrl held.
        Dim keyboard As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim keyStates As Byte() = DirectCast(keyboard.GetType().GetField("key_state_table", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(keyboard), Byte())
        keyStates(Keys.ControlKey) = &H80
        Try
            GetType(Control).GetMethod("ProcessKeyEventArgs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, New Object() {Message.Create(grid.Handle, &H100, New IntPtr(Keys.V), IntPtr.Zero)})
        Finally
            ' Ctrl is released in Finally, so later tests never see it held.
            keyStates(Keys.ControlKey) = 0
        End Try
        Assert.False(grid.IsCurrentCellInEditMode)
        Dim table As DataTable = eUc.Data.FileDataTable
        Assert.Equal(4, table.Rows.Count)
        Assert.Equal(New Object() {"5", "6", "x", "y"}, table.Rows(1).ItemArray)
        Assert.Equal(New Object() {DBNull.Value, DBNull.Value, "z", DBNull.Value}, table.Rows(2).ItemArray)
        Assert.Equal(New Object() {DBNull.Value, DBNull.Value, "w", "v"}, table.Rows(3).ItemArray)

        table.Columns.Add("N", GetType(Integer))
        ' Assigning DgvData to itself rebinds the grid, so it shows the new Integer column N.
        eUc.DgvData = eUc.DgvData
        Dim shown As String = Nothing
        ' The TEInfoForm lists the values that did not fit; the handler keeps its text and closes
        ' it.
        OnDialog(Of TEInfoForm)(Sub(f)
                                    shown = f.RichTextBox1.Text
                                    f.eBtn_Cancel.PerformClick()
                                End Sub)
        grid.CurrentCell = grid.Rows(0).Cells("N")
        Clipboard.SetText("a" & vbCrLf & "b")
        ' This time the KeyDown handler is called directly with Ctrl+V.
        CallPrivate(eUc, "DataGridView1_KeyDown", grid, New KeyEventArgs(Keys.V Or Keys.Control))
        ' The report names row and column of the first value that did not fit.
        Assert.StartsWith("(0, N) … ", shown)
        ' Values that do not fit add no rows.
        Assert.Equal(4, table.Rows.Count)
    End Sub

End Class
