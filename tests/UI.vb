Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user does: clicks a button and answers, in order, the modal dialogs
''' that the click opens. A reply is a path (typed into a file dialog, then Open or Save), a
''' button text (clicked in a message box) or an Action(Of Form) (for the program's own dialogs).
''' </summary>
Friend Module UI
    Private ReadOnly replies As New Queue(Of Object)
    Private ReadOnly answered As New HashSet(Of Form)
    ''' <summary>The text of every message box shown, in order.</summary>
    Friend ReadOnly Messages As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Friend Sub Click(ByVal target As Button, ByVal ParamArray answers() As Object)
        For Each answer In answers
            replies.Enqueue(answer)
        Next
        answered.RemoveWhere(Function(shown) Not shown.Visible)
        Ticker.Start()
        target.PerformClick()
        Application.DoEvents()
        Dim unused = replies.Count
        replies.Clear()
        Assert.True(unused = 0, "unanswered replies; messages: " & String.Join(" | ", Messages))
    End Sub

    Private Sub Tick() Handles Ticker.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).ToList()
            If dialog.Modal AndAlso dialog.Visible AndAlso answered.Add(dialog) Then
                Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(dialog)))
                If replies.Count = 0 Then
                    dialog.Close()
                ElseIf TypeOf replies.Peek() Is Action(Of Form) Then
                    ' Posted, not called: the timer does not tick again until this handler returns.
                    dialog.BeginInvoke(replies.Dequeue(), dialog)
                ElseIf text IsNot Nothing Then
                    Dim reply = CStr(replies.Dequeue())
                    dialog.Controls.OfType(Of Button).First(Function(b) b.Text = reply).PerformClick()
                Else
                    dialog.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = CStr(replies.Dequeue())
                    dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>Shows a new main window, as the program starts.</summary>
    Friend Function Start() As MainForm
        Dim form As New MainForm
        form.Show()
        Application.DoEvents()
        Messages.Clear()
        Return form
    End Function

    ''' <summary>Closes the window, answering what it asks; an unanswered question is dismissed.</summary>
    Friend Sub Close(ByVal form As Form, ByVal ParamArray answers() As Object)
        For Each answer In answers
            replies.Enqueue(answer)
        Next
        Ticker.Start()
        form.Close()
        form.Dispose()
        Application.DoEvents()
        Ticker.Stop()
    End Sub
End Module

''' <summary>Reads a private field of the program, for what the window does not show.</summary>
Friend Module Inside
    Friend Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function
End Module
