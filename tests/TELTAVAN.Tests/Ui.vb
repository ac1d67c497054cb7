Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives forms as a user does: keys, typed characters, focus, and answers to modal windows.
Module Ui
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly worker As Threading.Thread = StartWorker()

    ' WinForms under Mono wants one thread: every test body runs on this one, in turn.
    Private Function StartWorker() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each body As Action In work.GetConsumingEnumerable()
                                              body()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ' Runs a test body on the UI thread, then closes every form it left open.
    Sub OnUi(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim done As New Threading.ManualResetEvent(False)
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                         f.Dispose()
                     Next
                     done.Set()
                 End Sub)
        done.WaitOne()
        If failure Is Nothing AndAlso unanswered IsNot Nothing Then failure = New Exception(unanswered)
        unanswered = Nothing
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub CallOn(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        Dim t As Type = target.GetType()
        Do Until t.GetMethod(name, Flags Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(name, Flags Or BindingFlags.DeclaredOnly).Invoke(target, args)
    End Sub

    ' A key goes to the form first when it previews keys, then to the control, as in WinForms.
    Sub Press(ByVal target As Control, ByVal key As Keys)
        Dim e As New KeyEventArgs(key)
        Dim form As Form = target.FindForm()
        If form IsNot Nothing AndAlso form IsNot target AndAlso form.KeyPreview Then CallOn(form, "OnKeyDown", e)
        If Not e.Handled Then CallOn(target, "OnKeyDown", e)
    End Sub

    ' Each character arrives as WM_CHAR, as typing does.
    Sub Type(ByVal box As Control, ByVal text As String)
        For Each ch As Char In text
            CallOn(box, "WndProc", Message.Create(box.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero))
        Next
    End Sub

    Sub Paste(ByVal box As Control)
        CallOn(box, "WndProc", Message.Create(box.Handle, &H302, IntPtr.Zero, IntPtr.Zero))
    End Sub

    ' Moves the focus as a click or Tab does: Leave and Validating on the old control, Enter on
    ' the new one.
    Sub Focus(ByVal target As Control)
        target.FindForm().Activate()
        target.Focus()
        Application.DoEvents()
    End Sub

    Sub CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        CallOn(target, name, args)
    End Sub

    Private unanswered As String

    ' Answers the modal windows that open next, in turn: each action gets the new window on top.
    ' One that does not open within ten seconds fails the test, and its windows are closed.
    Sub Answer(ByVal ParamArray actions() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(actions)
        Dim timer As New Timer With {.Interval = 100}
        Dim waited As Integer = 0
        Dim under As Form = If(Application.OpenForms.Count = 0, Nothing, Application.OpenForms(Application.OpenForms.Count - 1))
        AddHandler timer.Tick, Sub()
                                   Dim top As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   waited += 1
                                   If waited > 100 Then
                                       timer.Stop()
                                       unanswered = "no window to answer after " & top.GetType().Name
                                       For Each f As Form In Application.OpenForms
                                           If f.Modal Then f.DialogResult = DialogResult.Cancel
                                       Next
                                   End If
                                   If top Is under OrElse Not (top.Modal AndAlso top.Visible) Then Exit Sub
                                   timer.Stop()
                                   queue.Dequeue()(top)
                                   waited = 0
                                   If queue.Count > 0 Then timer.Start()
                               End Sub
        timer.Start()
    End Sub

    Public ReadOnly OK As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK
    Public ReadOnly Cancel As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel

    ' The text of the message box on top (Mono's message box keeps it in a field), then OK.
    Function Read(ByVal messages As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   messages.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function
    ' Types into a grid cell as a user does: the cell becomes current, is edited, and the edit ends.
    Sub EditCell(ByVal grid As DataGridView, ByVal column As String, ByVal row As Integer, ByVal text As String)
        grid.CurrentCell = grid(column, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    Function Find(ByVal form As Control, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function
End Module
