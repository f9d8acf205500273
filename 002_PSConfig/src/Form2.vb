''' <summary>
''' Lets the user pick an installed printer for each of up to five roles and save the choices. On
''' load it puts the captions in English or Dutch and quits the application if no printer is
''' installed. It then fills every combo box with the installed printers and preselects the stored
''' choices that still exist. Only the first intPrinters rows stay visible, and the window height
''' and button position are computed from that count. Clicking OK stores all five combo texts
''' through SetKey under the keys GetSelectedPrinters reads back through GetKey, then closes the
''' form held in Config.
''' </summary>
Public Class Form2

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTitle, strPrompt As String
        Dim intTop, intHeight As Integer

        ' Any strLanguage other than "English" gets the Dutch texts. The registration line shows
        ' strRegName alone only when both strAudience and strRegName begin with "Evaluati";
        ' otherwise it shows the full "registered for" sentence. Both strings need at least eight
        ' characters, or Substring throws.
        If strLanguage = "English" Then
            strTitle = strAppTitle & " - Configuration"
            strPrompt = "Please select your "

            If strAudience.Substring(0, 8) = "Evaluati" Then
                If strRegName.Substring(0, 8) = "Evaluati" Then
                    Registration.Text = strRegName
                Else
                    Registration.Text = "Registered for " & strAudience & " by " & strRegName
                End If

            Else
                Registration.Text = "Registered for " & strAudience & " by " & strRegName
            End If
        Else
            strTitle = strAppTitle & " - Configuratie"
            strPrompt = "Selecteer uw "

            If strAudience.Substring(0, 8) = "Evaluati" Then
                If strRegName.Substring(0, 8) = "Evaluati" Then
                    Registration.Text = strRegName
                Else
                    Registration.Text = "Geregistreerd voor " & strAudience & " door " & strRegName
                End If

            Else
                Registration.Text = "Geregistreerd voor " & strAudience & " door " & strRegName
            End If

        End If

        ' The caption, the size and the centering are applied to Config rather than Me.
        Config.Text = strTitle

        Label1.Text = strPrompt & strPrinter(1) & ":"
        Label2.Text = strPrompt & strPrinter(2) & ":"
        Label3.Text = strPrompt & strPrinter(3) & ":"
        Label4.Text = strPrompt & strPrinter(4) & ":"
        Label5.Text = strPrompt & strPrinter(5) & ":"

        ' This test checks for "Nederlands", so a language value that is neither gets the English
        ' message here even though the captions above are Dutch. End stops the whole application,
        ' not just this form.
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            If strLanguage = "Nederlands" Then
                ErrorMessage("Er zijn geen printers geïnstalleerd.")
            Else
                ErrorMessage("There are no printers installed.")
            End If

            End
        End If

        ' The combos must be filled before GetSelectedPrinters sets their text from the stored
        ' values.
        GetCurrentPrinters()
        GetSelectedPrinters()

        ' Rows 1 and 2 always stay visible. Hidden rows keep their combos, so their values are
        ' still saved on OK.
        If intPrinters < 3 Then
            Label3.Visible = False
            cmbPrinter3.Visible = False
        Else
            Label3.Visible = True
            cmbPrinter3.Visible = True
        End If

        If intPrinters < 4 Then
            Label4.Visible = False
            cmbPrinter4.Visible = False
        Else
            Label4.Visible = True
            cmbPrinter4.Visible = True
        End If

        If intPrinters < 5 Then
            Label5.Visible = False
            cmbPrinter5.Visible = False
        Else
            Label5.Visible = True
            cmbPrinter5.Visible = True
        End If

        ' Each row takes 48 pixels. For example, intPrinters 3 puts the button and the
        ' registration label at y 160 and makes the window 216 high; 2 gives 112 and 168.
        intTop = intPrinters * 48 + 16
        btnOK.Location = New Point(216, intTop)
        Registration.Location = New Point(8, intTop)
        intHeight = intPrinters * 48 + 72
        Config.Size = New System.Drawing.Size(302, intHeight)

        Config.CenterToScreen()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SetCurrentPrinters()
        Config.Close()
    End Sub

    ''' <summary>
    ''' Writes all five keys, including those for hidden rows, which keep the values
    ''' GetSelectedPrinters set.
    ''' </summary>
    Public Sub SetCurrentPrinters()
        SetKey("Printer1", cmbPrinter1.Text)
        SetKey("Printer2", cmbPrinter2.Text)
        SetKey("Printer3", cmbPrinter3.Text)
        SetKey("Printer4", cmbPrinter4.Text)
        SetKey("Printer5", cmbPrinter5.Text)

    End Sub

    Public Sub GetCurrentPrinters()
        Dim intPrinterLoop As Integer
        Dim strInstalledPrinter As String

        ' Every combo gets the same list, in the order InstalledPrinters returns it.
        For intPrinterLoop = 0 To (System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1)
            strInstalledPrinter = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(intPrinterLoop)

            cmbPrinter1.Items.Add(strInstalledPrinter)
            cmbPrinter2.Items.Add(strInstalledPrinter)
            cmbPrinter3.Items.Add(strInstalledPrinter)
            cmbPrinter4.Items.Add(strInstalledPrinter)
            cmbPrinter5.Items.Add(strInstalledPrinter)
        Next
    End Sub

    Public Sub GetSelectedPrinters()
        Dim intPrinterLoop, intLoop As Integer
        Dim boolFound As Boolean

        strSelectedPrinter(1) = GetKey("Printer1")
        strSelectedPrinter(2) = GetKey("Printer2")
        strSelectedPrinter(3) = GetKey("Printer3")
        strSelectedPrinter(4) = GetKey("Printer4")
        strSelectedPrinter(5) = GetKey("Printer5")

        ' A stored name is kept only if it equals some installed printer name; otherwise it
        ' becomes empty. A printer removed since the last save therefore shows as no selection.
        For intPrinterLoop = 1 To 5
            boolFound = False

            For intLoop = 0 To (System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1)
                If strSelectedPrinter(intPrinterLoop) = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(intLoop) Then
                    boolFound = True

                End If

            Next

            If Not boolFound Then strSelectedPrinter(intPrinterLoop) = ""
        Next intPrinterLoop

        ' Indexes 1 to 5 of strSelectedPrinter now hold only names that matched an installed
        ' printer or are empty.
        cmbPrinter1.Text = strSelectedPrinter(1)
        cmbPrinter2.Text = strSelectedPrinter(2)
        cmbPrinter3.Text = strSelectedPrinter(3)
        cmbPrinter4.Text = strSelectedPrinter(4)
        cmbPrinter5.Text = strSelectedPrinter(5)

    End Sub
End Class
