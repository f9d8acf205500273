Imports Xunit

' PSSwitch.exe copied as PRINTERn.exe beside a PSConfig.cfg from the Editor, run as its users do.
Public Class PSSwitchTests
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly id As String = WriteConfig(folder, "Labels", "Invoices")

    Private Sub Switch(n As Integer)
        Dim exe = IO.Path.Combine(folder, "PRINTER" & n & ".exe")
        ' The number in the copy's name picks the role, and 0 restores the remembered default, as
        ' the tests below expect. The copy is overwritten if it already exists.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PSSwitch.exe"), exe, True)
        Dim startInfo As New ProcessStartInfo("mono", """" & exe & """")
        startInfo.UseShellExecute = False
        Using process = Diagnostics.Process.Start(startInfo)
            ' Waits at most 30 seconds; a hung run is killed, so the test fails instead of
            ' blocking.
            Dim ended = process.WaitForExit(30000)
            If Not ended Then process.Kill()
            Assert.True(ended, "PRINTER" & n & ".exe did not end.")
        End Using
    End Sub

    ' The user's default printer as CUPS tells it.
    Private Shared Function DefaultPrinter() As String
        Dim startInfo As New ProcessStartInfo("lpstat", "-d")
        startInfo.UseShellExecute = False
        startInfo.RedirectStandardOutput = True
        ' A fixed locale keeps lpstat's wording predictable, so the printer name is the text after
        ' the last colon.
        startInfo.EnvironmentVariables("LANG") = "C"
        Using process = Diagnostics.Process.Start(startInfo)
            Return process.StandardOutput.ReadToEnd().Split(":"c).Last().Trim()
        End Using
    End Function

    <Fact>
    Public Sub SwitchesToEachRoleAndBackToTheFirstDefault()
        Dim before = DefaultPrinter()
        ' At least two installed printers besides the current default are needed; otherwise
        ' others(1) throws.
        Dim others = Printing.PrinterSettings.InstalledPrinters.Cast(Of String)().Where(Function(p) p <> before).ToList()
        SaveSetting("PrinterSwitcher", id, "Printer1", others(0))
        SaveSetting("PrinterSwitcher", id, "Printer2", others(1))

        Switch(1)
        Assert.Equal(others(0), DefaultPrinter())
        ' The first switch records the earlier default under Printer0.
        Assert.Equal(before, GetSetting("PrinterSwitcher", id, "Printer0"))
        Switch(2)
        Assert.Equal(others(1), DefaultPrinter())
        ' The second switch keeps that first default instead of recording others(0).
        Assert.Equal(before, GetSetting("PrinterSwitcher", id, "Printer0"))
        Switch(0)
        Assert.Equal(before, DefaultPrinter())
    End Sub

    <Fact>
    Public Sub RestoringWithNothingRememberedSwitchesNothing()
        Dim before = DefaultPrinter()
        ' This identifier has no Printer0 stored, so PRINTER0 must leave the default alone.
        Switch(0)
        Assert.Equal(before, DefaultPrinter())
    End Sub

    ' In process, since PSSwitch tells of the missing printer in a message box.
    <Fact>
    Public Sub RoleMappedToAMissingPrinterSwitchesNothing()
        Dim before = DefaultPrinter()
        ' Loading the configuration sets the module's identifier, which GetKey then uses for the
        ' registry values.
        PSSwitch.Module1.ReadConfigFile(IO.Path.Combine(folder, "PSConfig.cfg"))
        PSSwitch.Module1.strMode = "1"
        SaveSetting("PrinterSwitcher", id, "Printer1", "No_Such_Printer")

        Dim shown = Dialogs.Run(Sub() PSSwitch.Module1.SwitchPrinter(PSSwitch.Module1.GetKey("Printer1")))

        Assert.Equal({"Cannot switch to an invalid printer."}, shown.Messages)
        Assert.Equal(before, DefaultPrinter())
        ' The "" default reads back because no Printer0 was stored, so nothing was remembered for
        ' a later restore.
        Assert.Equal("", GetSetting("PrinterSwitcher", id, "Printer0", ""))
    End Sub
End Class
