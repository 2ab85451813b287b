Imports System.IO
Imports Bradanex.TableEditor

''' <summary>The window menu, the version dialog and quitting.</summary>
Public Class WindowTests
    Inherits MainWindowTest

    Public Sub New()
        ' The fixed size gives the tiling checks below room to set two children side by side or
        ' one above the other.
        eParent.Size = New Size(800, 600)
    End Sub

    Private Function OpenFile(ByVal name As String) As TEChildForm
        Dim csvPath As String = Path.Combine(eDir, name)
        ' Every call writes the same two-line content, so only the file name tells the children
        ' apart.
        File.WriteAllText(csvPath, "A" & vbCrLf & "1" & vbCrLf)
        FileTests.OpenCsv(eParent, csvPath, Text.Encoding.UTF8, True)
        ' The cast relies on the file just opened becoming the active MDI child.
        Return DirectCast(eParent.ActiveMdiChild, TEChildForm)
    End Function

    Private Function MenuTexts(ByVal menu As ToolStripMenuItem) As String()
        Return menu.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub WindowMenuListsTheChildrenAndTheActiveOnesMenusMergeIn()
        Dim first As TEChildForm = OpenFile("first.csv")
        Dim second As TEChildForm = OpenFile("second.csv")
        Assert.True(eParent.eTsMi_Win.Visible)
        ' With two children open, exactly one Close item shows that only the active child's items
        ' are merged into the File menu.
        Assert.Equal(1, MenuTexts(eParent.eTsMi_File).Count(Function(t) t = "閉じる(&C)"))
        Assert.Contains("保存(&S)", MenuTexts(eParent.eTsMi_File))
        Assert.Contains("最新の情報で再表示(&N)", MenuTexts(eParent.eTsMi_Disp))

        CallPrivate(eParent, "eTsMi_Win_DropDownOpened", eParent.eTsMi_Win, EventArgs.Empty)
        ' The DropDownOpened handler rebuilds the list. The entries after the first seven items
        ' are the children in opening order, here first then second.
        Dim items As ToolStripMenuItem() = eParent.eTsMi_Win.DropDownItems.Cast(Of ToolStripItem)().Skip(7).Cast(Of ToolStripMenuItem)().ToArray()
        Assert.Equal(New String() {first.Text, second.Text}, items.Select(Function(i) i.Text).ToArray())
        ' The child opened last is active, so its entry is the checked one.
        Assert.True(items(1).Checked)
        items(0).PerformClick()
        Assert.Same(first, eParent.ActiveMdiChild)
        ' Activating another child replaces the merged items rather than adding to them, so there
        ' is still one Close and one Save.
        Assert.Equal(1, MenuTexts(eParent.eTsMi_File).Count(Function(t) t = "閉じる(&C)"))
        Assert.Equal(1, MenuTexts(eParent.eTsMi_File).Count(Function(t) t = "保存(&S)"))

        ' Vertical tiling gives the children the same Top, and horizontal tiling gives them the
        ' same Left.
        eParent.eTsMi_Win_Ver.PerformClick()
        Assert.Equal(first.Top, second.Top)
        Assert.NotEqual(first.Left, second.Left)
        eParent.eTspBtn_Win_Hor.PerformClick()
        Assert.Equal(first.Left, second.Left)
        Assert.NotEqual(first.Top, second.Top)
        eParent.eTsMi_Win_Min.PerformClick()
        Assert.Equal(FormWindowState.Minimized, first.WindowState)
        Assert.Equal(FormWindowState.Minimized, second.WindowState)
        ' Clicking a minimized child's entry brings it back to Normal.
        items(1).PerformClick()
        Assert.Equal(FormWindowState.Normal, second.WindowState)

        second.Close()
        ' The remaining child's menus, once: those of the closed one are gone.
        WaitUntil(Function() MenuTexts(eParent.eTsMi_File).Count(Function(t) t = "保存(&S)") = 1)
        Assert.Equal(1, MenuTexts(eParent.eTsMi_File).Count(Function(t) t = "閉じる(&C)"))
        Assert.Same(first, eParent.ActiveMdiChild)
        first.Close()
        ' The Window menu disappears once no child is left. The test waits because the menus
        ' change after the close is handled.
        WaitUntil(Function() Not eParent.eTsMi_Win.Visible)
        Assert.False(eParent.eTsMi_Win.Visible)
        Assert.DoesNotContain("保存(&S)", MenuTexts(eParent.eTsMi_File))
    End Sub

    <Fact>
    Public Sub VersionDialogShowsTheVersion()
        Dim shown As String = Nothing
        ' PerformClick below blocks while the modal dialog is open. This handler records the title
        ' and text, then closes the dialog with OK.
        OnDialog(Of TEInfoForm)(Sub(f)
                                    shown = f.Text & "|" & f.RichTextBox1.Text
                                    f.eBtn_OK.PerformClick()
                                End Sub)
        eParent.eTsMi_Help_Ver.PerformClick()
        ' Carriage returns are removed, so the check does not depend on how the rich text box
        ' stores line ends.
        Assert.StartsWith("Casumi のバージョン情報|" & vbLf & "Version ： " & Application.ProductVersion, shown.Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub QuitClosesTheDatabaseConnections()
        ' The database is created in the test's temporary folder, which Dispose deletes
        ' afterwards.
        Dim child As TEChildForm = DatabaseTests.CreateSample(eParent, Path.Combine(eDir, "q.db"))
        Dim connection As Common.DbConnection = DirectCast(GetPrivate(child.Data, "eDbConnection"), Common.DbConnection)
        ' The connection is read before quitting, because it must be found Closed after the main
        ' window goes.
        eParent.eTsMi_File_Quit.PerformClick()
        Assert.False(eParent.Visible)
        Assert.Equal(ConnectionState.Closed, connection.State)
    End Sub

End Class
