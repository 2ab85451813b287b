Imports System.IO
Imports Bradanex.TableEditor

''' <summary>The database jobs on a temporary SQLite file, through the program's forms.</summary>
Public Class DatabaseTests
    Inherits MainWindowTest

    ''' <summary>
    ''' The SQLite file most tests here create. BinaryTests passes b.db to CreateSample instead.
    ''' </summary>
    Private ReadOnly eDbPath As String = Path.Combine(eDir, "sample.db")

    Private Function Connect(ByVal fill As Action(Of TESetupConForm)) As TEChildForm
        Return Connect(eParent, fill)
    End Function

    ' Connect > Settings: the handler fills the dialog (the first listed entry is selected) and presses OK.
    Friend Shared Function Connect(ByVal eParent As TEParentForm, ByVal fill As Action(Of TESetupConForm)) As TEChildForm
        ' Both counts are taken before the dialog opens, so the wait can tell a new child window
        ' from a new error message.
        Dim count As Integer = eParent.MdiChildren.Length, shown As Integer = Messages.Count
        OnDialog(Of TESetupConForm)(Sub(f)
                                        fill(f)
                                        f.eBtn_Ok.PerformClick()
                                    End Sub)
        eParent.eTsMi_Con_Set.PerformClick()
        ' The wait ends on success or on failure. On failure LastOrDefault returns a child that
        ' was already open, or Nothing if there was none. CreateSample reports the messages when
        ' that happens.
        WaitUntil(Function() eParent.MdiChildren.Length > count OrElse Messages.Count > shown)
        Return eParent.MdiChildren.OfType(Of TEChildForm)().LastOrDefault()
    End Function

    ' Operate > SQL > Query (1) or Non-query (2) with the statement, then OK.
    Friend Shared Sub RunSql(ByVal child As TEChildForm, ByVal sqlTypeNo As Integer, ByVal sql As String)
        ' Any number other than 1 runs a non-query.
        If sqlTypeNo = 1 Then child.eTsMi_Ope_Sql_Query.PerformClick() Else child.eTsMi_Ope_Sql_NQuery.PerformClick()
        ' The SQL dialogs stay in the private fields eSqf and eSnqf and are not modal, so the
        ' fields can be filled and OK pressed directly after the menu opens them.
        Dim form As TESetupSqlForm = DirectCast(GetPrivate(child, If(sqlTypeNo = 1, "eSqf", "eSnqf")), TESetupSqlForm)
        form.eCmb_SqlName.Text = sql
        form.eTbx_SqlSent.Text = sql
        form.eBtn_Ok.PerformClick()
    End Sub

    Friend Shared Sub NonQuery(ByVal child As TEChildForm, ByVal sql As String, ByVal count As Integer)
        RunSql(child, 2, sql)
        ' The wait ends only when the status shows exactly the expected count, for example 2 for
        ' the two-row INSERT. A statement that changed a different number of rows keeps the wait
        ' going.
        WaitUntil(Function() child.ToolStripStatusLabel1.Text = count & "件処理しました")
    End Sub

    Friend Shared Function Query(ByVal child As TEChildForm, ByVal sql As String) As TEQueryTabPage
        Dim count As Integer = child.BtnTabControl1.TabPages.Count
        RunSql(child, 1, sql)
        WaitUntil(Function() child.BtnTabControl1.TabPages.Count > count)
        ' The new tab is taken to be the selected one once the tab count has grown.
        Return DirectCast(child.BtnTabControl1.SelectedTab, TEQueryTabPage)
    End Function

    Private Function CreateSample() As TEChildForm
        Return CreateSample(eParent, eDbPath)
    End Function

    ' A child window on a new SQLite file with the sample table of two rows.
    Friend Shared Function CreateSample(ByVal parent As TEParentForm, ByVal dbPath As String) As TEChildForm
        ' SQLite creates the file on first connection when it is missing.
        Dim child As TEChildForm = Connect(parent, Sub(f) f.eTbx_ConStr.Text = "Data Source=" & dbPath)
        Assert.True(child IsNot Nothing, String.Join("|", Messages))
        ' CREATE TABLE reports 0 rows processed.
        NonQuery(child, "CREATE TABLE sample (id INTEGER PRIMARY KEY, name TEXT, created DATETIME, active BOOLEAN, data BLOB)", 0)
        ' Row 1's X'0102' becomes the bytes {1, 2}, and row 2's data is NULL. BinaryTests relies
        ' on both.
        NonQuery(child, "INSERT INTO sample VALUES (1, 'a', '2024-01-02 03:04:05', 1, X'0102'), (2, 'b', '2024-01-03 03:04:05', 0, NULL)", 2)
        Return child
    End Function

    Private Function QueryCount(ByVal child As TEChildForm, ByVal sql As String) As Integer
        Return Query(child, sql).QtpUc.DgvData.Count
    End Function

    <Fact>
    Public Sub ListedConnectionOpensAChildNamedByIt()
        ' Read inside the handler, because the dialog closes once OK is pressed.
        Dim listed As String = Nothing, explanation As String = Nothing
        Dim child As TEChildForm = Connect(Sub(f)
                                               listed = f.eCmb_ConName.Text
                                               explanation = f.eTbx_Provider_Expl.Text
                                               f.eTbx_ConStr.Text = "Data Source=" & eDbPath
                                           End Sub)
        ' The first listed connection, sample, is preselected, and the child window is titled with
        ' its name.
        Assert.Equal("sample", listed)
        Assert.Contains("Mono.Data.Sqlite", explanation)
        Assert.Equal("sample", child.Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub AMaximizedChildOpensWithItsTitleAndTheQueryDialog()
        ' Both settings are shared. Finally resets them so that later tests open children normally
        ' sized and without the query dialog.
        TEInit.Disp0_CfMaximized = True
        TEInit.Mov_OpenQueryForm = True
        Try
            Dim child As TEChildForm = Connect(Sub(f) f.eTbx_ConStr.Text = "Data Source=" & eDbPath)
            Assert.Equal(FormWindowState.Maximized, child.WindowState)
            Assert.Equal("sample", child.Text)
            Assert.True(DirectCast(GetPrivate(child, "eSqf"), Form).Visible)
        Finally
            TEInit.Disp0_CfMaximized = False
            TEInit.Mov_OpenQueryForm = False
        End Try
    End Sub

    <Fact>
    Public Sub EmptyFieldsKeepTheDialogOpenAndAFailingConnectionIsReported()
        Dim stillOpen As Boolean
        OnDialog(Of TESetupConForm)(Sub(f)
                                        ' A connection string of only a space counts as empty. A
                                        ' message appears and the dialog stays open, so Cancel
                                        ' must close it.
                                        f.eTbx_ConStr.Text = " "
                                        f.eBtn_Ok.PerformClick()
                                        WaitUntil(Function() Messages.Count > 0)
                                        stillOpen = f.Visible
                                        f.eBtn_Cancel.PerformClick()
                                    End Sub)
        eParent.eTsMi_Con_Set.PerformClick()
        Assert.True(stillOpen)
        Assert.Equal("｢接続文字列｣欄が未入力です", Messages(0))
        Assert.Empty(eParent.MdiChildren)

        ClearMessages()
        Connect(Sub(f)
                    f.eBtn_ListUpd.PerformClick()
                    ' The folders of this path do not exist, so SQLite cannot create the file.
                    ' Connecting fails with a message, and no child opens.
                    f.eTbx_ConStr.Text = "Data Source=" & Path.Combine(eDbPath, "missing", "x.db")
                End Sub)
        Assert.StartsWith("データベースに接続できませんでした。", Messages(0))
        Assert.Empty(eParent.MdiChildren)
    End Sub

    <Fact>
    Public Sub NonQueriesRunAndAQueryShowsItsRowsInATab()
        Dim child As TEChildForm = CreateSample()
        Dim tab As TEQueryTabPage = Query(child, "SELECT * FROM sample")
        ' The tab title is the first ten characters of the statement padded with six spaces.
        Assert.Equal("SELECT * F      ", tab.Text)
        Assert.Equal("2件抽出しました", tab.QtpUc.ToolStripStatusLabel1.Text)
        Assert.Equal(New String() {"id", "name", "created", "active", "data"}, tab.QtpUc.DataGridView1.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name).ToArray())
        ' The DATETIME text is shown in the yyyy/MM/dd HH:mm:ss form.
        Assert.Equal("2024/01/02 03:04:05", tab.QtpUc.DataGridView1.Rows(0).Cells("created").FormattedValue)

        ' Opened again, the dialog shows the name and statement of the tab.
        child.eTsMi_Ope_Sql_Query.PerformClick()
        Assert.Equal("SELECT * FROM sample", DirectCast(GetPrivate(child, "eSqf"), TESetupSqlForm).eCmb_SqlName.Text)
        ' A failing query reports a message and adds no tab, so the count stays at 1.
        RunSql(child, 1, "SELECT * FROM missing")
        WaitUntil(Function() Messages.Count > 0)
        Assert.StartsWith("データを抽出することができませんでした。", Messages(0))
        Assert.Equal(1, child.BtnTabControl1.TabPages.Count)
    End Sub

    <Fact>
    Public Sub TwoQuickClicksOnTheSqlNameRunTheQuery()
        Dim child As TEChildForm = CreateSample()
        child.eTsMi_Ope_Sql_Query.PerformClick()
        Dim form As TESetupSqlForm = DirectCast(GetPrivate(child, "eSqf"), TESetupSqlForm)
        form.eTbx_SqlSent.Text = "SELECT * FROM sample"
        ' A click on a listed name: Mono raises SelectionChangeCommitted, and no MouseClick.
        CallPrivate(form.eCmb_SqlName, "OnSelectionChangeCommitted", EventArgs.Empty)
        ' The first commit alone runs nothing; the second one runs the query, as a double-click
        ' would.
        Assert.Empty(child.BtnTabControl1.TabPages)
        CallPrivate(form.eCmb_SqlName, "OnSelectionChangeCommitted", EventArgs.Empty)
        WaitUntil(Function() child.BtnTabControl1.TabPages.Count = 1)
    End Sub

    <Fact>
    Public Sub EscapeStopsARunningQueryAndClearsTheStatus()
        ' Mono.Data.Sqlite's Cancel does not interrupt a running statement: the query still ends.
        Dim child As TEChildForm = CreateSample()
        ' Counting three million rows through a recursive CTE keeps the query busy long enough to
        ' press Escape while it runs. The sleep lets it get under way first.
        RunSql(child, 1, "WITH RECURSIVE c(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM c WHERE x < 3000000) SELECT count(*) FROM c")
        WaitUntil(Function() child.ToolStripStatusLabel1.Text = "問い合わせています...")
        Threading.Thread.Sleep(100)
        CallPrivate(child, "BtnTabControl1_KeyDown", child.BtnTabControl1, New KeyEventArgs(Keys.Escape))
        ' Escape resets the status and the cursor at once. Because the query may still finish, the
        ' wait below accepts either a new tab or a message.
        Assert.Equal("", child.ToolStripStatusLabel1.Text)
        Assert.Same(Cursors.Default, child.Cursor)
        WaitUntil(Function() child.BtnTabControl1.TabPages.Count = 1 OrElse Messages.Count > 0)
    End Sub

    <Fact>
    Public Sub SqlDialogCopiesEditsAndReloadsItsList()
        Dim child As TEChildForm = CreateSample()
        Using scope As New SettingsScope()
            ' Paths such as TEQueryList.xml and edited.txt are relative, so they name files in the
            ' current folder while the scope lasts. The single entry's statement is in CDATA, and
            ' the dialog shows it on opening.
            File.WriteAllText("TEQueryList.xml", "<list><sql><name>one</name><sent><![CDATA[SELECT 1]]></sent></sql></list>")
            child.eTsMi_Ope_Sql_Query.PerformClick()
            Dim form As TESetupSqlForm = DirectCast(GetPrivate(child, "eSqf"), TESetupSqlForm)
            Assert.Equal("SELECT 1", form.eTbx_SqlSent.Text)
            form.eBtn_Copy.PerformClick()
            ' Copy puts the current entry on the clipboard as indented XML with CRLF line ends.
            ' The statement sits on its own line inside a CDATA section.
            Assert.Equal("  <sql>" & vbCrLf & "    <name>one</name>" & vbCrLf & "    <sent><![CDATA[" & vbCrLf & "SELECT 1" & vbCrLf & "    ]]></sent>" & vbCrLf & "  </sql>", Clipboard.GetText())

            Dim script As String = Path.Combine(scope.Folder, "editor.sh")
            File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf %s ""$1"" > edited.txt" & vbLf)
            Process.Start("chmod", "+x " & script).WaitForExit()
            TEInit.File_Editor = script
            form.eBtn_ListEdit.PerformClick()
            WaitUntil(Function() File.Exists("edited.txt") AndAlso File.ReadAllText("edited.txt") = "TEQueryList.xml")

            File.WriteAllText("TEQueryList.xml", "<list><sql><name>two</name><sent>SELECT 2</sent></sql></list>")
            ' Reloading replaces the listed names and shows the first entry's statement.
            form.eBtn_ListUpd.PerformClick()
            Assert.Equal(New Object() {"two"}, form.eCmb_SqlName.Items.Cast(Of Object)().ToArray())
            Assert.Equal("SELECT 2", form.eTbx_SqlSent.Text)
            form.eBtn_Clear.PerformClick()
            Assert.Equal("", form.eTbx_SqlSent.Text)
            File.WriteAllText("TEQueryList.xml", "<list></list>")
            ' A list with no entries leaves the name list empty.
            form.eBtn_ListUpd.PerformClick()
            Assert.Empty(form.eCmb_SqlName.Items)
        End Using
    End Sub

    <Fact>
    Public Sub TransactionStartsCommitsAndRollsBackWithTheMenusInStep()
        Dim child As TEChildForm = CreateSample()
        ' Starting with the option at index 1 fails on this connection. A message appears and the
        ' menus stay as before: Start enabled, Commit disabled.
        child.eTspCmb_Ope_Tran_Start.SelectedIndex = 1
        child.eTspBtn_Ope_Tran_Start.PerformClick()
        Assert.StartsWith("トランザクションを開始できませんでした。", Messages(0))
        Assert.True(child.eTsMi_Ope_Tran_Start.Enabled)
        Assert.False(child.eTsMi_Ope_Tran_Cmit.Enabled)

        child.eTspCmb_Ope_Tran_Start.SelectedIndex = 0
        child.eTspBtn_Ope_Tran_Start.PerformClick()
        Assert.Equal("トランザクションを開始しました", child.ToolStripStatusLabel1.Text)
        Assert.False(child.eTsMi_Ope_Tran_Start.Enabled)
        Assert.True(child.eTspBtn_Ope_Tran_End_Rlbk.Enabled)
        ' Both rows are deleted inside the transaction, and the rollback brings the count back to
        ' 2.
        NonQuery(child, "DELETE FROM sample", 2)
        child.eTsMi_Ope_Tran_Rlbk.PerformClick()
        Assert.Equal("トランザクションをロールバックしました", child.ToolStripStatusLabel1.Text)
        Assert.True(child.eTspCmb_Ope_Tran_Start.Enabled)
        Assert.Equal(2, QueryCount(child, "SELECT * FROM sample"))

        ' The Start submenu's third item selects index 2 in the combo and starts a transaction
        ' with it.
        child.eTsMi_Ope_Tran_Start.DropDownItems(2).PerformClick()
        Assert.Equal(2, child.eTspCmb_Ope_Tran_Start.SelectedIndex)
        NonQuery(child, "DELETE FROM sample WHERE id = 1", 1)
        child.eTspBtn_Ope_Tran_End_Cmit.PerformClick()
        Assert.Equal("トランザクションをコミットしました", child.ToolStripStatusLabel1.Text)
        Assert.Equal(1, QueryCount(child, "SELECT * FROM sample"))
        ' The only message is the one from the failed start.
        Assert.Equal(1, Messages.Count)
    End Sub

    <Fact>
    Public Sub EditedAndAddedRowsAreWrittenBackAndRefreshKeepsSortAndPickedColumns()
        Dim child As TEChildForm = CreateSample()
        Dim uc As TEQueryTabPageUc = Query(child, "SELECT * FROM sample").QtpUc
        Dim grid As TEDataGridView = uc.DataGridView1
        grid.CurrentCell = grid.Rows(0).Cells("name")
        grid.BeginEdit(True)
        grid.EditingControl.Text = "edited"
        grid.EndEdit()
        ' A row typed on the new-row line as Mono raises it: a click there, a key that begins an edit,
        ' Tab to the next cell, another edit, Enter.
        Dim rect As Rectangle = grid.GetCellDisplayRectangle(0, grid.NewRowIndex, False)
        CallPrivate(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, rect.X + 3, rect.Y + 3, 0))
        For Each value As String In New String() {"3", "c"}
            grid.BeginEdit(True)
            grid.EditingControl.Text = value
            CallPrivate(grid, "ProcessDialogKey", If(value = "3", Keys.Tab, Keys.Enter))
        Next
        uc.eTspBtn_Ope_TblUd.PerformClick()
        ' Writing back counts the edited row and the added row: 2.
        WaitUntil(Function() uc.ToolStripStatusLabel1.Text = "現在の表で2件更新しました")

        ' Shift-click on name, then Shift+Ctrl-click on id; pick the column "created" in the list.
        CallPrivate(uc, "DataGridView1_KeyDown", grid, New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
        CallPrivate(uc, "DataGridView1_ColumnHeaderMouseClick", grid, New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        CallPrivate(uc, "DataGridView1_KeyDown", grid, New KeyEventArgs(Keys.ControlKey Or Keys.Control))
        CallPrivate(uc, "DataGridView1_ColumnHeaderMouseClick", grid, New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        ' Clicking name with Shift held and then id with Shift and Ctrl held gives a two-key sort,
        ' name ascending then id descending.
        Assert.Equal("name ASC, id DESC", uc.DgvData.Sort)
        ' Picking created in the column list moves it to the first display position.
        GridTests.ClickList(uc, "created", MouseButtons.Left)

        ' The refresh binds a new result.
        Dim before As BindingSource = uc.DgvData
        uc.eTsMi_Disp_New.PerformClick()
        WaitUntil(Function() uc.DgvData IsNot before)
        Assert.Equal(3, uc.DgvData.Count)
        Assert.Equal("name ASC, id DESC", uc.DgvData.Sort)
        ' A new BindingSource is bound, yet it keeps the sort and the three rows, ordered by name:
        ' b, c, edited (row a was renamed).
        Assert.Equal(New String() {"b", "c", "edited"}, Enumerable.Range(0, 3).Select(Function(i) CStr(DirectCast(uc.DgvData(i), DataRowView)("name"))).ToArray())
        ' The picked column keeps display index 0 after the refresh.
        Assert.Equal(0, grid.Columns("created").DisplayIndex)
    End Sub

    <Fact>
    Public Sub TabCloseButtonRemovesTheTabAndTabsMoveByDragging()
        Dim child As TEChildForm = CreateSample()
        Dim first As TEQueryTabPage = Query(child, "SELECT id FROM sample")
        Dim second As TEQueryTabPage = Query(child, "SELECT name FROM sample")
        Dim tabs As Com.Forms.BtnTabControl = child.BtnTabControl1
        ' The second tab dragged onto the first: during a drag Mono's KeyState is 0, and the left
        ' button is down.
        Dim rect As Rectangle = tabs.GetTabRect(0)
        Dim pt As Point = tabs.PointToScreen(New Point(rect.X + 3, rect.Y + 3))
        ' Key state 0 matches what Mono reports during a drag. The point lies over the first tab,
        ' and Move is the allowed effect.
        Dim drag As New DragEventArgs(New DataObject(second), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.None)
        ' Mono's X11 backend holds the pressed buttons in a private static field. Setting it to
        ' Left makes the control see the left button held during the drag; it is cleared again
        ' after the two drag-overs.
        Dim mouseState As Reflection.FieldInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("MouseState", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        mouseState.SetValue(Nothing, MouseButtons.Left)
        CallPrivate(tabs, "OnDragOver", drag)
        ' Past the last tab there is no place to drop it.
        Dim pastTabs As Point = tabs.PointToScreen(New Point(tabs.GetTabRect(1).Right + 20, rect.Y + 3))
        Dim dragPast As New DragEventArgs(New DataObject(second), 0, pastTabs.X, pastTabs.Y, DragDropEffects.Move, DragDropEffects.None)
        CallPrivate(tabs, "OnDragOver", dragPast)
        mouseState.SetValue(Nothing, MouseButtons.None)
        Assert.Equal(DragDropEffects.Move, drag.Effect)
        Assert.Equal(DragDropEffects.None, dragPast.Effect)
        ' Dropping on the first tab puts the dragged second tab in front of it.
        CallPrivate(tabs, "OnDragDrop", drag)
        Assert.Equal(New TabPage() {second, first}, tabs.TabPages.Cast(Of TabPage)().ToArray())
        ' The close button of tab 0, now the former second tab, removes it and leaves only the
        ' first.
        CallPrivate(child, "BtnTabControl1_TabBtnClick", 0)
        Assert.Equal(New TabPage() {first}, tabs.TabPages.Cast(Of TabPage)().ToArray())
        Dim left As Boolean
        AddHandler tabs.MouseLeave, Sub(s, e) left = True
        ' The control's OnMouseLeave still raises MouseLeave to outside handlers.
        CallPrivate(tabs, "OnMouseLeave", EventArgs.Empty)
        Assert.True(left)
    End Sub

    <Fact>
    Public Sub ConnectionInfoPopsUpAndEscapeHidesIt()
        Dim child As TEChildForm = CreateSample()
        ' The connection info appears in the parent's popup panel and includes the connection
        ' string.
        child.eTspBtn_Con_Info.PerformClick()
        Assert.True(eParent.ePnl_Popup.Visible)
        Assert.Contains("Data Source=" & eDbPath, eParent.eRtb_Popup.Text)
        ' Every line shows in full.
        For Each line As String In eParent.eRtb_Popup.Lines
            ' Each line is narrower than the box, and all lines together are shorter than its
            ' height, so no line wraps and nothing scrolls.
            Assert.True(TextRenderer.MeasureText(line, eParent.eRtb_Popup.Font).Width < eParent.eRtb_Popup.Width, line)
        Next
        Assert.True(eParent.eRtb_Popup.Lines.Length * eParent.eRtb_Popup.Font.Height < eParent.eRtb_Popup.Height)
        CallPrivate(eParent, "eRtb_Popup_KeyDown", eParent.eRtb_Popup, New KeyEventArgs(Keys.Escape))
        Assert.False(eParent.ePnl_Popup.Visible)
    End Sub

    <Fact>
    Public Sub ClosingAChildClosesItsConnection()
        Dim child As TEChildForm = CreateSample()
        ' The connection is taken from the private field before the child closes, so its state can
        ' be read afterwards.
        Dim connection As Common.DbConnection = DirectCast(GetPrivate(child.Data, "eDbConnection"), Common.DbConnection)
        child.eTsMi_File_Close.PerformClick()
        ' Closing from the File menu closes the connection and removes the child from the parent.
        Assert.Equal(ConnectionState.Closed, connection.State)
        Assert.Empty(eParent.MdiChildren)
    End Sub

End Class
