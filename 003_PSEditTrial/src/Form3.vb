' Shows a trial notice based on the shared intDaysLeft counter. Values 1 to 30 report the
' remaining days and let the user continue, while any other value counts as expired. When expired,
' the button is relabelled Close, and both the button and closing the window end the whole
' application with End, so the program cannot go on past this form.
Partial Public Class Form3

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMessage As String
        ' The same outside-1-to-30 test is repeated in every handler, so change them together.
        If intDaysLeft < 1 Or intDaysLeft > 30 Then
            strMessage = "This is a 30-day trial version of " & strAppTitle & ". Your evaluation period has ended."
            strMessage = strMessage & ControlChars.NewLine & ControlChars.NewLine & "You can obtain a valid license from Sample Software. Please visit www.samplesoftware.example for details."
        Else
            strMessage = "This is a 30-day trial version of " & strAppTitle & ". You have " & CStr( _
                intDaysLeft) & " days left to evaluate this program."
            strMessage = strMessage & ControlChars.NewLine & ControlChars.NewLine & "You can obtain a valid license from Sample Software. Please visit www.samplesoftware.example for details."
        End If
        Message.Text = strMessage

        If intDaysLeft < 1 Or intDaysLeft > 30 Then
            btnContinue.Text = "&Close"
        End If

    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' End stops the process at once rather than just closing this form.
        If intDaysLeft < 1 Or intDaysLeft > 30 Then
            End
        Else
            Close()
        End If
    End Sub

    Private Sub Form3_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If intDaysLeft < 1 Or intDaysLeft > 30 Then
            End
        Else
            Close()
        End If
    End Sub
End Class
