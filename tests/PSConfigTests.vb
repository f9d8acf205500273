Imports Xunit

' PSConfig reads the PSConfig.cfg beside PSConfig.exe, here the test's own folder.
Public Class PSConfigTests
    ''' <summary>
    ''' The same file that WriteConfig writes through PSConfig's GetExecFolder; the test that writes
    ''' it deletes it at the end.
    ''' </summary>
    Private ReadOnly configFile As String = PSConfig.Module1.GetExecFolder() & "PSConfig.cfg"

    ' A start of PSConfig through its Main, with new windows as a new process has them. The
    ' evaluation notice closes itself sooner than its ten seconds.
    Private Shared Sub StartPSConfig(answer As Action(Of PSConfig.Form2))
        PSConfig.Module1.Config = New PSConfig.Form2
        PSConfig.Module1.Eval = New PSConfig.frmEval
        PSConfig.Module1.Eval.Timer1.Interval = 100
        Dialogs.Run(AddressOf PSConfig.Module1.Main,
                    Sub(form)
                        ' Only the Config form is answered. The evaluation notice is left to close
                        ' itself by its shortened timer; otherwise Dialogs' deadline would fail
                        ' the test.
                        If form Is PSConfig.Module1.Config Then answer(PSConfig.Module1.Config)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ConfigMapsEachRoleToAnInstalledPrinterUnderTheUniqueID()
        Dim id = WriteConfig(PSConfig.Module1.GetExecFolder(), "Office", "Labels", "Invoices")
        ' Printer2 is preset to a printer expected to be preselected. Printer3 is preset to a name
        ' expected to come back cleared.
        SaveSetting("PrinterSwitcher", id, "Printer2", "Label_Printer")
        SaveSetting("PrinterSwitcher", id, "Printer3", "Printer_Since_Removed")
        Dim listed As List(Of Object) = Nothing
        Dim rows As Boolean() = Nothing
        Dim label1 As String = Nothing, preselected As String = Nothing, cleared As String = Nothing
        Try
            StartPSConfig(Sub(config)
                              listed = config.cmbPrinter1.Items.Cast(Of Object)().ToList()
                              rows = {config.cmbPrinter3.Visible, config.cmbPrinter4.Visible, config.cmbPrinter5.Visible}
                              label1 = config.Label1.Text
                              preselected = config.cmbPrinter2.Text
                              cleared = config.cmbPrinter3.Text
                              ' Choosing a role's printer and pressing OK stores it under Printer1
                              ' for this identifier, as checked below.
                              config.cmbPrinter1.SelectedItem = "Invoice_Printer"
                              config.btnOK.PerformClick()
                          End Sub)

            Assert.Equal(id, PSConfig.Module1.strGlobalID)
            Assert.Equal(Printing.PrinterSettings.InstalledPrinters.Cast(Of Object)(), listed)
            Assert.Equal({True, False, False}, rows)
            Assert.Equal("Please select your Office:", label1)
            Assert.Equal("Label_Printer", preselected)
            Assert.Equal("", cleared)
            Assert.Equal("Invoice_Printer", GetSetting("PrinterSwitcher", id, "Printer1"))

            ' A second start through Main must load the choice just saved back into the first row.
            Dim reloaded As String = Nothing
            StartPSConfig(Sub(config)
                              reloaded = config.cmbPrinter1.Text
                              config.btnOK.PerformClick()
                          End Sub)
            Assert.Equal("Invoice_Printer", reloaded)
        Finally
            ' Deleting the file keeps other tests from reading this configuration beside the test
            ' binary.
            IO.File.Delete(configFile)
        End Try
    End Sub

    <Fact>
    Public Sub EvaluationNoticeShowsItsTextAndClosesItself()
        ' The language is set before the form is built, so the notice comes up in Dutch.
        PSConfig.Module1.strLanguage = "Nederlands"
        Dim eval As New PSConfig.frmEval
        eval.Timer1.Interval = 100
        Dim text As String = Nothing
        ' The answer only reads the texts and never closes the form, so ShowDialog returns only
        ' once the notice's own timer closes it.
        Dialogs.Run(AddressOf eval.ShowDialog, Sub(form) text = eval.Text & ": " & eval.lblEval.Text)
        Assert.StartsWith("Evaluatieversie: Deze configuratie is gemaakt met een evaluatieversie", text)
        Assert.False(eval.Visible)
    End Sub
End Class
