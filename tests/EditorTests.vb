Imports Xunit

' The Editor window as Main shows it, driven through its menus and buttons.
Public Class EditorTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty folder and a new
    ''' Editor window from these two initializers.
    ''' </summary>
    Private ReadOnly folder As String = NewFolder()
    ''' <summary>
    ''' ShowEditor also stores this window in Module1.Editor. A later ShowEditor or StartEditor
    ''' replaces that global, but this field keeps the first window.
    ''' </summary>
    Private ReadOnly editor As PSEditTrial.Form1 = ShowEditor()

    ''' <summary>
    ''' Points the save dialog at this test's folder and clicks Save As while Dialogs accepts the
    ''' file dialog. The tests below find the written file as PSConfig.cfg in that folder. An empty
    ''' Messages on the result means no message box appeared.
    ''' </summary>
    Private Function SaveAs() As Dialogs
        editor.SaveFileDialog1.InitialDirectory = folder
        Return Dialogs.Run(AddressOf editor.mnuSaveAs.PerformClick, AddressOf Dialogs.Accept)
    End Function

    <Fact>
    Public Sub SecondStartCountsTheDaysLeft()
        ' Main runs once here, so that the second start's message and intDaysLeft are read after
        ' an earlier run.
        StartEditor()
        Dim message = StartEditor()
        Assert.Equal(30, PSEditTrial.Module1.intDaysLeft)
        Assert.Contains("You have 30 days left", message)
    End Sub

    <Fact>
    Public Sub SaveAsWritesAFileThatOpenReadsBackIntoEveryField()
        EnterRoles(editor, "Office", "Labels", "Invoices", "Photos")
        editor.rdbNederlands.Checked = True
        editor.Audience.Text = "Acme"
        Assert.Empty(SaveAs().Messages)

        Dim reopened = ShowEditor()
        ' Five names select "5 Printers" and fill every field. The assertions can then tell that
        ' Open replaced each field, emptied the fifth and lowered the mode to four.
        EnterRoles(reopened, "Old", "Old", "Old", "Old", "Old")
        reopened.OpenFileDialog1.InitialDirectory = folder
        ' With the folder and this name set, accepting the Open dialog picks the file that SaveAs
        ' wrote.
        reopened.OpenFileDialog1.FileName = "PSConfig.cfg"
        Dialogs.Run(AddressOf reopened.mnuOpen.PerformClick, AddressOf Dialogs.Accept)

        Assert.Equal(editor.GUID.Text, reopened.GUID.Text)
        Assert.Equal("4 Printers", reopened.cmbPrinters.SelectedItem)
        Assert.Equal({"Office", "Labels", "Invoices", "Photos", ""}, NameFields(reopened).Select(Function(field) field.Text))
        Assert.True(reopened.rdbNederlands.Checked)
        ' PrinterName4 is enabled because the mode read back is "4 Printers", as
        ' EachModeEnablesJustItsPrinterNames lays out.
        Assert.True(reopened.PrinterName4.Enabled)
    End Sub

    <Fact>
    Public Sub SaveAndSaveAsRefuseAnInvalidIdentifierOrAnEmptyCustomer()
        Const invalidID = "Please provide a valid Unique Identifier before saving this configuration."
        Const noCustomer = "Please provide the name of a customer or application before saving this configuration."
        Dim file = IO.Path.Combine(folder, "PSConfig.cfg")

        ' The X in the last group makes ValidGUID fail, as UniqueIdentifierTests shows. Audience
        ' is filled, so the identifier message is the only one expected.
        editor.GUID.Text = "{12345-12345-12345-12345-1234X}"
        editor.Audience.Text = "Acme"
        Assert.Equal({invalidID}, SaveAs().Messages)
        ' A generated identifier passes ValidGUID, which leaves the empty customer as the one
        ' remaining complaint.
        editor.btnGenerate.PerformClick()
        editor.Audience.Text = ""
        Assert.Equal({noCustomer}, SaveAs().Messages)
        ' Neither refused Save As created the file.
        Assert.False(IO.File.Exists(file))

        editor.Audience.Text = "Acme"
        Assert.Empty(SaveAs().Messages)
        Dim saved = IO.File.ReadAllBytes(file)
        editor.GUID.Text = "{12345-12345-12345-12345-1234X}"
        ' Save is enabled after a successful Save As, so the clicks below reach the Save handler.
        Assert.True(editor.mnuSave.Enabled)
        ' No answer is passed here. Any modal form other than a message box would stay open until
        ' Dialogs' 30-second deadline fails the test.
        Assert.Equal({invalidID}, Dialogs.Run(AddressOf editor.mnuSave.PerformClick).Messages)
        editor.btnGenerate.PerformClick()
        editor.Audience.Text = ""
        Assert.Equal({noCustomer}, Dialogs.Run(AddressOf editor.mnuSave.PerformClick).Messages)
        ' The byte-for-byte match shows that the refused saves left the earlier file unchanged.
        Assert.Equal(saved, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub NewClearsTheFields()
        ' Five names, three of them empty, select "5 Printers", so that New has to lower the mode
        ' as well as clear the text.
        EnterRoles(editor, "Office", "", "", "", "Photos")
        editor.rdbNederlands.Checked = True
        editor.mnuNew.PerformClick()
        Assert.Equal({"", "", "", "", ""}, NameFields(editor).Select(Function(field) field.Text))
        Assert.Equal("2 Printers", editor.cmbPrinters.SelectedItem)
        Assert.True(editor.rdbEnglish.Checked)
        Assert.False(editor.PrinterName5.Enabled)
    End Sub

    <Fact>
    Public Sub EachModeEnablesJustItsPrinterNames()
        ' Each entry gives the Enabled state of PrinterName1 to PrinterName5 for one mode: the
        ' first n fields on and the rest off.
        Dim expected As New Dictionary(Of String, Boolean()) From {
            {"5 Printers", {True, True, True, True, True}},
            {"4 Printers", {True, True, True, True, False}},
            {"3 Printers", {True, True, True, False, False}},
            {"2 Printers", {True, True, False, False, False}}}
        For Each mode In expected
            editor.cmbPrinters.SelectedItem = mode.Key
            Assert.Equal(mode.Value, NameFields(editor).Select(Function(field) field.Enabled))
        Next
    End Sub

    <Fact>
    Public Sub PreviewShowsTheRolesAndTheirRows()
        EnterRoles(editor, "Office", "", "Invoices")
        Dim preview = PSEditTrial.Module1.Preview
        Dim labels As String() = Nothing
        Dim rows As Boolean() = Nothing
        Dialogs.Run(AddressOf editor.btnPreview.PerformClick,
                    Sub(form)
                        ' The labels and rows are read inside the answer while the preview is
                        ' open. btnOK then ends the modal preview, so the click returns.
                        labels = {preview.Label1.Text, preview.Label3.Text}
                        rows = {preview.cmbPrinter3.Visible, preview.cmbPrinter4.Visible, preview.cmbPrinter5.Visible}
                        preview.btnOK.PerformClick()
                    End Sub)
        Assert.Equal({"Please select your Office:", "Please select your Invoices:"}, labels)
        ' cmbPrinter3 shows because the mode is "3 Printers"; rows 4 and 5 are hidden.
        Assert.Equal({True, False, False}, rows)
        Assert.Equal(Printing.PrinterSettings.InstalledPrinters.Count, preview.cmbPrinter1.Items.Count)
    End Sub

    <Fact>
    Public Sub LanguageMenuTranslatesTheFormAndIsRememberedForTheNextStart()
        editor.mnuNederlands.PerformClick()
        Assert.Equal({"Taal", "Open &LeesMij bestand", "A&fsluiten"}, {editor.GroupBox1.Text, editor.mnuReadMe.Text, editor.btnExit.Text})
        Assert.True(editor.mnuNederlands.Checked)

        ' StartEditor builds a new Module1.Editor through Main. Its Dutch title shows that the
        ' language chosen here is read back on start.
        StartEditor()
        Assert.Equal("Taal", PSEditTrial.Module1.Editor.GroupBox1.Text)

        ' Switching back leaves English remembered. SecondStartCountsTheDaysLeft looks for an
        ' English trial message from StartEditor.
        editor.mnuEnglish.PerformClick()
        Assert.Equal({"Language", "Display &ReadMe file", "E&xit"}, {editor.GroupBox1.Text, editor.mnuReadMe.Text, editor.btnExit.Text})
    End Sub

    ' Waits for the stand-in WordPad to show the Editor's file of that name, and ends it.
    Private Shared Function CloseWordPad(file As String) As Boolean
        ' The pattern matches a running xmessage whose title is the file's full path,
        ' GetExecFolder followed by the name. pkill exits with 0 only when it matched a process,
        ' which it then ends.
        Dim startInfo As New ProcessStartInfo("pkill", "-f ""xmessage -title " & PSEditTrial.Module1.GetExecFolder() & file & """")
        startInfo.UseShellExecute = False
        ' Fifty tries 200 ms apart give the process about ten seconds to appear before the
        ' function returns False.
        For attempt = 1 To 50
            Using pkill = Process.Start(startInfo)
                pkill.WaitForExit()
                If pkill.ExitCode = 0 Then Return True
            End Using
            Threading.Thread.Sleep(200)
        Next
        Return False
    End Function

    <Fact>
    Public Sub ReadMeOpensInTheLanguageOfTheMenu()
        Dim stubs = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))

        Assert.Empty(Dialogs.Run(AddressOf editor.mnuReadMe.PerformClick).Messages)
        Assert.True(CloseWordPad("ReadMe.rtf"))
        editor.mnuNederlands.PerformClick()
        Assert.Empty(Dialogs.Run(AddressOf editor.mnuReadMe.PerformClick).Messages)
        Assert.True(CloseWordPad("LeesMij.rtf"))
        ' English is restored for the same reason as in the language test above.
        editor.mnuEnglish.PerformClick()
    End Sub
End Class
