Imports System.Reflection

' The program's forms share one message loop: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A main window shown for each test, and a temporary folder; both go afterwards.</summary>
Public MustInherit Class MainWindowTest
    Implements IDisposable

    Protected ReadOnly eDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bradanex-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly eParent As New TableEditor.TEParentForm()

    Protected Sub New()
        IO.Directory.CreateDirectory(eDir)
        eParent.Show()
        ClearMessages()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        eParent.Close()
        IO.Directory.Delete(eDir, True)
    End Sub
End Class

''' <summary>
''' Drives the program's modal dialogs and waits for its worker threads, as a user's clicks would.
''' </summary>
Friend Module Ui
    ' The text of each message box shown, in order.
    Friend Messages As New List(Of String)
    ' The button that answers message boxes.
    Friend MessageAnswer As DialogResult = DialogResult.OK

    Private ReadOnly eHandlers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    ' The dialogs answered, with the time they were answered.
    Private ReadOnly eSeen As New Dictionary(Of Form, DateTime)
    Private WithEvents eTimer As Timer
    Private eTimerThread As Threading.Thread

    ' Runs handler on the next modal dialog of type T when it is shown.
    Friend Sub OnDialog(Of T As Form)(ByVal handler As Action(Of T))
        eHandlers.Add(New KeyValuePair(Of String, Action(Of Form))(GetType(T).Name, Sub(f) handler(DirectCast(f, T))))
        ' The program shows some dialogs again: one answered before counts as new.
        For Each f As Form In eSeen.Keys.OfType(Of T)().ToArray()
            eSeen.Remove(f)
        Next
        Watch()
    End Sub

    ' Forgets the messages shown and answers the next ones with OK.
    Friend Sub ClearMessages()
        Messages.Clear()
        MessageAnswer = DialogResult.OK
        Watch()
    End Sub

    ' Types the path into the next file dialog (Mono's own form) and presses Open or Save.
    Friend Sub OnFileDialog(ByVal filePath As String)
        eHandlers.Add(New KeyValuePair(Of String, Action(Of Form))("DialogForm", Sub(f)
            f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = filePath
            f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        End Sub))
        Watch()
    End Sub

    ' Starts answering message boxes and dialogs on this thread.
    Friend Sub Watch()
        ' A timer ticks in the message loop of the thread that made it.
        If eTimerThread IsNot Threading.Thread.CurrentThread Then
            eTimerThread = Threading.Thread.CurrentThread
            eTimer = New Timer With {.Interval = 50}
            eTimer.Start()
        End If
    End Sub

    Private Sub eTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles eTimer.Tick
        For Each f As Form In eSeen.Keys.ToArray()
            If Not f.Visible Then
                ' A dialog that is hidden again may be shown again (the program keeps some).
                eSeen.Remove(f)
            ElseIf DateTime.Now > eSeen(f).AddSeconds(15) Then
                ' A dialog still open long after it was answered is closed, so that the test fails
                ' instead of hanging.
                Messages.Add("still open " & f.GetType().Name)
                eSeen(f) = DateTime.MaxValue.AddDays(-1)
                f.DialogResult = DialogResult.Cancel
            End If
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse eSeen.ContainsKey(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                eSeen.Add(f, DateTime.Now)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = MessageAnswer
            Else
                Dim idx As Integer = eHandlers.FindIndex(Function(h) h.Key = f.GetType().Name)
                If idx >= 0 AndAlso f.Modal Then
                    eSeen.Add(f, DateTime.Now)
                    Dim handler As Action(Of Form) = eHandlers(idx).Value
                    eHandlers.RemoveAt(idx)
                    ' Run after this tick, so that the handler may wait for message boxes; a failing
                    ' handler closes the dialog, so that the test fails instead of hanging.
                    f.BeginInvoke(New Action(Sub()
                                                 Try
                                                     handler(f)
                                                 Catch ex As Exception
                                                     Messages.Add("handler failed: " & ex.Message)
                                                     f.DialogResult = DialogResult.Cancel
                                                 End Try
                                             End Sub))
                ElseIf f.Modal Then
                    ' A dialog that no test expects is closed, so that the test fails instead of hanging.
                    eSeen.Add(f, DateTime.Now)
                    Messages.Add("unexpected " & f.GetType().Name)
                    f.DialogResult = DialogResult.Cancel
                End If
            End If
        Next
    End Sub

    ' Pumps messages until cond holds: worker threads report back through Invoke.
    Friend Sub WaitUntil(ByVal cond As Func(Of Boolean), Optional ByVal seen As Func(Of String) = Nothing)
        Dim limit As DateTime = DateTime.Now.AddSeconds(20)
        Do Until cond()
            Assert.True(DateTime.Now < limit, "timed out " & String.Join("|", Messages) & If(seen Is Nothing, "", ": " & seen()))
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Calls a private method of the program, such as an event handler.
    Friend Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = target.GetType()
        Do
            Dim m As MethodInfo = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly, _
                                              Nothing, Array.ConvertAll(args, Function(a) a.GetType()), Nothing)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
    End Function

    ' Reads a private field of the program.
    Friend Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function
End Module
