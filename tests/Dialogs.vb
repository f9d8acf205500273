Imports System.Reflection

' Test helper: runs an action while a timer answers every modal form that it opens, so that no
' test waits on a dialog. Message boxes are closed and their texts kept; every other modal form is
' handed to answer once. A dialog still open after 30 seconds fails the test.
Friend Class Dialogs
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answered As New List(Of Form)
    Private ReadOnly deadline As Date = Now.AddSeconds(30)

    Public Shared Function Run(action As Action, Optional answer As Action(Of Form) = Nothing) As Dialogs
        Dim running As New Dialogs
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub() running.Answer(answer)
            timer.Start()
            action()
        End Using
        Return running
    End Function

    ' Presses the default button of a file dialog: Save or Open.
    Public Shared Sub Accept(form As Form)
        CType(form.AcceptButton, Button).PerformClick()
    End Sub

    Private Sub Answer(answer As Action(Of Form))
        If Now > deadline Then Throw New TimeoutException("A dialog stayed open.")
        For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not answered.Contains(f)).ToList()
            answered.Add(form)
            If form.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                form.Close()
            ElseIf answer IsNot Nothing Then
                answer(form)
            End If
        Next
    End Sub
End Class
