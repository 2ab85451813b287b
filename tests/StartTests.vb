Imports Bradanex.TableEditor

''' <summary>The program starts as My.Application starts it.</summary>
Public Class StartTests

    ' Runs the Startup event and OnCreateMainForm as WindowsFormsApplicationBase.Run does.
    Private Class TestApp
        Inherits Bradanex.My.MyApplication

        Public Function Start() As Form
            ' The empty string array stands for a start with no command-line arguments.
            OnStartup(New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New String() {})))
            OnCreateMainForm()
            ' MainForm is the form that OnCreateMainForm assigned. It is returned without being
            ' shown, so each caller shows and closes it.
            Return MainForm
        End Function
    End Class

    Friend Shared Function StartApplication() As TEParentForm
        ' The cast fails with InvalidCastException unless the application's main form is a
        ' TEParentForm.
        Return DirectCast(New TestApp().Start(), TEParentForm)
    End Function

    <Fact>
    Public Sub MainFormOpensWithFileConnectAndHelpMenus()
        Using New SettingsScope()
            Dim form As TEParentForm = StartApplication()
            form.Show()
            Dim menus As New List(Of String)
            For Each item As ToolStripItem In form.MenuStrip1.Items
                ' Only visible items are collected, in menu order, so hidden items are not
                ' compared against the expected three.
                If item.Visible Then menus.Add(item.Name)
            Next
            Assert.Equal(New String() {"eTsMi_File", "eTsMi_Con", "eTsMi_Help"}, menus.ToArray())
            form.Close()
        End Using
    End Sub

End Class
