' Builds a printer-selection dialog in English or Dutch, fills up to five printer combo boxes with
' the installed printer names, and shows only as many rows as sngPrinters asks for. Each label
' joins the prompt text with one of the shared names strPrinter1 to strPrinter5. The button
' position and the Preview window height are then derived from sngPrinters, so the window fits the
' visible rows. The OK button closes Preview.
Partial Public Class Form2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intTop, count, intHeight As Integer
        Dim strTitle As String
        Dim strPrompt As String
        Dim strNoPrinter As String

        ' Any value other than exactly "English" falls through to the Dutch texts.
        If strAppLanguage = "English" Then
            strTitle = strAppTitle & " - Configuration"
            strPrompt = "Please select your "
            strNoPrinter = "No printer selected"
            Registration.Text = "Evaluation version"
        Else
            strTitle = strAppTitle & " - Configuratie"
            strPrompt = "Selecteer uw "
            strNoPrinter = "Geen printer geselecteerd"
            Registration.Text = "Evaluatieversie"
        End If

        Preview.Text = strTitle
        Label1.Text = strPrompt & strPrinter1 & ":"
        Label2.Text = strPrompt & strPrinter2 & ":"
        Label3.Text = strPrompt & strPrinter3 & ":"
        Label4.Text = strPrompt & strPrinter4 & ":"
        Label5.Text = strPrompt & strPrinter5 & ":"

        'Clear the combo boxes because the printers are possibly already in.
        cmbPrinter1.Items.Clear()
        cmbPrinter2.Items.Clear()
        cmbPrinter3.Items.Clear()
        cmbPrinter4.Items.Clear()
        cmbPrinter5.Items.Clear()

        ' With no printers installed, each box gets the single placeholder entry and it is
        ' selected, so no box is left empty.
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            cmbPrinter1.Items.Add(strNoPrinter)
            cmbPrinter1.SelectedItem = strNoPrinter
            cmbPrinter2.Items.Add(strNoPrinter)
            cmbPrinter2.SelectedItem = strNoPrinter
            cmbPrinter3.Items.Add(strNoPrinter)
            cmbPrinter3.SelectedItem = strNoPrinter
            cmbPrinter4.Items.Add(strNoPrinter)
            cmbPrinter4.SelectedItem = strNoPrinter
            cmbPrinter5.Items.Add(strNoPrinter)
            cmbPrinter5.SelectedItem = strNoPrinter
        Else
            ' Each box receives every installed printer name in the same order, and this branch
            ' selects nothing.
            For count = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                cmbPrinter1.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(count))
                cmbPrinter2.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(count))
                cmbPrinter3.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(count))
                cmbPrinter4.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(count))
                cmbPrinter5.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(count))
            Next
        End If

        ' Rows 1 and 2 are never hidden here. Rows 3 to 5 appear only when sngPrinters reaches
        ' their number, so 4 shows rows 1 to 4.
        If sngPrinters < 3 Then
            Label3.Visible = False
            cmbPrinter3.Visible = False
        Else
            Label3.Visible = True
            cmbPrinter3.Visible = True
        End If

        If sngPrinters < 4 Then
            Label4.Visible = False
            cmbPrinter4.Visible = False
        Else
            Label4.Visible = True
            cmbPrinter4.Visible = True
        End If

        If sngPrinters < 5 Then
            Label5.Visible = False
            cmbPrinter5.Visible = False
        Else
            Label5.Visible = True
            cmbPrinter5.Visible = True
        End If

        ' Each row takes 48 pixels below a 16-pixel margin, so with sngPrinters = 3 the button row
        ' sits at 3*48+16 = 160. CInt rounds a fractional count.
        intTop = CInt((sngPrinters * 48) + 16)
        btnOK.Location = New System.Drawing.Point(216, intTop)
        Registration.Location = New System.Drawing.Point(8, intTop)

        ' The height is 56 more than intTop, which leaves room for the button row and the frame; 3
        ' printers give 216.
        intHeight = CInt((sngPrinters * 48) + 72)
        Preview.Size = New System.Drawing.Size(302, intHeight)

        ' Centering runs after resizing so the final size is used.
        Preview.CenterToScreen()

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Preview.Close()
    End Sub
End Class
