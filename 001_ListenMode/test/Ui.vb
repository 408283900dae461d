' What a user does beside clicking: answering the windows that a click opens, and waiting for a refresh.
' 002_PDOParameter's tests take this file too.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ui
    ' Runs the action; gives FileName to the first file dialog that it opens (typed into the box that has
    ' the focus, then Open), and closes each message box that it shows. Gives the last message's text, or
    ' Nothing when no message was shown.
    Function Answer(ByVal Action As Action, Optional ByVal FileName As String = "") As String
        Dim text As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each window In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.Modal).ToArray()
                                       ' Mono's message box keeps its text in this field.
                                       Dim message = window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       If message IsNot Nothing Then
                                           text = message.GetValue(window)
                                           window.Close()
                                       Else
                                           window.ActiveControl.Text = FileName
                                           CType(window.AcceptButton, Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Action()
        timer.Dispose()
        Return text
    End Function

    ' Lets the form's events run until the condition holds, for at most 5 seconds.
    Function WaitFor(ByVal Condition As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(5)
        Do Until Condition() OrElse DateTime.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return Condition()
    End Function
End Module
