Imports System.IO
Imports Bradanex.TableEditor

''' <summary>J4 to J9: the database jobs on a temporary SQLite file, through the program's forms.</summary>
Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly eDbPath As String = Path.Combine(Path.GetTempPath(), "bradanex-" & Guid.NewGuid().ToString("N") & ".db")
    Private ReadOnly eParent As New TEParentForm()

    Public Sub New()
        eParent.Show()
        Messages.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        eParent.Close()
        File.Delete(eDbPath)
    End Sub

    ' Connect > Settings with the given connection string and the listed sample's provider.
    Private Function Connect(ByVal conStr As String) As TEChildForm
        Dim count As Integer = eParent.MdiChildren.Length
        OnDialog(Of TESetupConForm)(Sub(f)
                                        f.eTbx_ConStr.Text = conStr
                                        f.eBtn_Ok.PerformClick()
                                    End Sub)
        eParent.eTsMi_Con_Set.PerformClick()
        WaitUntil(Function() eParent.MdiChildren.Length > count OrElse Messages.Count > 0)
        Return eParent.MdiChildren.OfType(Of TEChildForm)().LastOrDefault()
    End Function

    ' Operate > SQL > Query (1) or Non-query (2) with the statement, then OK.
    Private Sub RunSql(ByVal child As TEChildForm, ByVal sqlTypeNo As Integer, ByVal sql As String)
        If sqlTypeNo = 1 Then child.eTsMi_Ope_Sql_Query.PerformClick() Else child.eTsMi_Ope_Sql_NQuery.PerformClick()
        Dim form As TESetupSqlForm = DirectCast(GetPrivate(child, If(sqlTypeNo = 1, "eSqf", "eSnqf")), TESetupSqlForm)
        form.eCmb_SqlName.Text = sql
        form.eTbx_SqlSent.Text = sql
        form.eBtn_Ok.PerformClick()
    End Sub

    Private Function CreateSample() As TEChildForm
        Dim child As TEChildForm = Connect("Data Source=" & eDbPath)
        RunSql(child, 2, "CREATE TABLE sample (id INTEGER PRIMARY KEY, name TEXT, created DATETIME, active BOOLEAN, data BLOB)")
        WaitUntil(Function() child.ToolStripStatusLabel1.Text = "0件処理しました")
        RunSql(child, 2, "INSERT INTO sample VALUES (1, 'a', '2024-01-02 03:04:05', 1, X'0102'), (2, 'b', '2024-01-03 03:04:05', 0, NULL)")
        WaitUntil(Function() child.ToolStripStatusLabel1.Text = "2件処理しました")
        Return child
    End Function

    Private Function Query(ByVal child As TEChildForm, ByVal sql As String) As TEQueryTabPage
        Dim count As Integer = child.BtnTabControl1.TabPages.Count
        RunSql(child, 1, sql)
        WaitUntil(Function() child.BtnTabControl1.TabPages.Count > count)
        Return DirectCast(child.BtnTabControl1.SelectedTab, TEQueryTabPage)
    End Function

    <Fact>
    Public Sub ConnectRunsNonQueriesAndShowsAQueryInATab()
        Dim child As TEChildForm = CreateSample()
        Assert.Equal("sample", child.Text)
        Dim tab As TEQueryTabPage = Query(child, "SELECT * FROM sample")
        Assert.Equal("SELECT * F      ", tab.Text)
        Assert.Equal("2件抽出しました", tab.QtpUc.ToolStripStatusLabel1.Text)
        Assert.Equal(5, tab.QtpUc.DataGridView2.Rows.Count)
    End Sub

End Class
