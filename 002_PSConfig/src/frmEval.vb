''' <summary>
''' Shows a localized evaluation notice and closes itself on the first tick of Timer1, which Load
''' enables after setting the text.
''' </summary>
Public Class frmEval

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub frmEval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMessage As String

        ' Only "Nederlands" selects Dutch; any other language value shows the English text.
        If strLanguage = "Nederlands" Then
            Me.Text = "Evaluatieversie"
            strMessage = "Deze configuratie is gemaakt met een evaluatieversie van PrinterSwitcher. Voor een licentie kunt u "
            strMessage += "terecht bij Northwind Software (www.northwind-software.example)." & vbCrLf & vbCrLf
            strMessage += "Na registratie verdwijnt deze melding."
            Me.lblEval.Text = strMessage
        Else
            Me.Text = "Evaluation version"
            strMessage = "This configuration was created with an evaluation version of PrinterSwitcher. You can obtain a license "
            strMessage += "from Northwind Software (www.northwind-software.example)." & vbCrLf & vbCrLf
            strMessage += "Registration will remove this message."
            Me.lblEval.Text = strMessage
        End If

        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer before closing keeps Tick from firing again while the form shuts
        ' down.
        Timer1.Enabled = False
        Me.Close()
    End Sub
End Class
