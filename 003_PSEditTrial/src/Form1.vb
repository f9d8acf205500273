' Edits a printer-switcher configuration on a form and saves it to, or loads it from, a .cfg file
' of key=value lines that is passed through Encrypt on write and Decrypt on read. The interface
' language lives in strLanguage and is set and stored by BeEnglish and BeNederlands, while the
' language written into the file comes from the radio buttons. The edit handlers for printer
' names, printer count, identifier and file language all call DataModified, which enables Save
' only after WriteConfigFile or ReadConfigFile has recorded a path in strSavedAs. Save and Save As
' both require a valid identifier and a non-empty Audience, and Preview copies the fields into
' shared variables before it opens the Preview form.
Option Strict On
Option Explicit On 

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Initialize variable
    Dim blnSaved As Boolean = True
    ''' <summary>
    ''' Path of the file last written or read. It is Nothing for a new configuration, and VB string
    ''' comparison treats Nothing as equal to "", so DataModified keeps Save disabled until a path
    ''' exists.
    ''' </summary>
    Dim strSavedAs As String

    ' If Exit is clicked, exit program
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        End

    End Sub


    ''' <summary>
    ''' The language is applied before the identifier is generated. Setting GUID.Text raises
    ''' GUID_TextChanged and so DataModified, but strSavedAs is still empty, so Save stays disabled.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This subroutine is executed as soon as the program is opened
        ' Set main form title
        Editor.Text = strAppTitle + " - Editor"

        ' Load defaults from registry (if not defined, defaults to English)
        If strLanguage = "Nederlands" Then BeNederlands() Else BeEnglish()

        ' Initialize Unique Identifier
        GUID.Text = GenerateGUID()

        ' Initialize printer type
        cmbPrinters.Items.Add("2 Printers")
        ' WriteConfigFile and btnPreview_Click read the printer count from each item's first
        ' character, and ReadConfigFile rebuilds an item as that digit plus " Printers", so every
        ' label must keep one leading digit.
        cmbPrinters.Items.Add("3 Printers")
        cmbPrinters.Items.Add("4 Printers")
        cmbPrinters.Items.Add("5 Printers")
        ' Two printers is the default mode. Selecting it raises SelectedIndexChanged.
        cmbPrinters.SelectedItem = "2 Printers"

    End Sub

    ''' <summary>
    ''' Only enables or disables boxes 3 to 5. Boxes 1 and 2 are always left enabled, disabled boxes
    ''' keep their text, and WriteConfigFile still writes all five names.
    ''' </summary>
    Private Sub cmbPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinters.SelectedIndexChanged

        DataModified()

        ' Enable only those textboxes needed for the selected number of printers
        If cmbPrinters.SelectedItem Is "2 Printers" Then
            PrinterName3.Enabled = False
            PrinterName4.Enabled = False
            PrinterName5.Enabled = False
        End If
        If cmbPrinters.SelectedItem Is "3 Printers" Then
            PrinterName3.Enabled = True
            PrinterName4.Enabled = False
            PrinterName5.Enabled = False
        End If
        If cmbPrinters.SelectedItem Is "4 Printers" Then
            PrinterName3.Enabled = True
            PrinterName4.Enabled = True
            PrinterName5.Enabled = False
        End If
        If cmbPrinters.SelectedItem Is "5 Printers" Then
            PrinterName3.Enabled = True
            PrinterName4.Enabled = True
            PrinterName5.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' End stops the program at once, whatever blnSaved holds. Form1_Closed does the same when the
    ''' window is closed.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        ' Exit program
        End

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        ' Display about screen
        Dim strMessage As String
        Dim strTitle As String
        ' The about text follows the interface language in strLanguage, not the file language
        ' chosen with the radio buttons.
        If strLanguage = "Nederlands" Then
            strTitle = "Over PrinterSwitcher"
            strMessage = strAppTitle + " is ontwikkeld door Jan de Vries."
            strMessage = strMessage + vbCrLf + "Copyright ©2004 Jalneria IT."
            strMessage = strMessage + vbCrLf + vbCrLf + "Dit programma vereist Microsoft .NET Framework v1.1 of hoger."
            strMessage = strMessage + vbCrLf + vbCrLf + "Bezoek www.jalneria.example voor meer informatie."
        Else
            strTitle = "About PrinterSwitcher"
            strMessage = strAppTitle + " was created by Jan de Vries."
            strMessage = strMessage + vbCrLf + "Copyright ©2004 Jalneria IT."
            strMessage = strMessage + vbCrLf + vbCrLf + "This program requires the Microsoft .NET Framework v1.1 or higher."
            strMessage = strMessage + vbCrLf + vbCrLf + "For details, please visit www.jalneria.example."
        End If
        MsgBox(strMessage, , strTitle)

    End Sub

    ''' <summary>
    ''' Builds the entries in a fixed order, each ending in vbCrLf, encrypts the whole text as one
    ''' string and writes it. It then records the path so that later edits can re-enable Save.
    ''' </summary>
    Public Sub WriteConfigFile(ByVal strFile As String)

        ' Create the new textfile strFile
        Dim strData As String

        ' Generate content of file
        strData = "UniqueID=" & GUID.Text & vbCrLf
        ' The count is the first character of the combo text, so "4 Printers" is written as
        ' "Printers=4".
        strData = strData & "Printers=" & cmbPrinters.Text.Substring(0, 1) & vbCrLf
        strData = strData & "Printer1=" & PrinterName1.Text & vbCrLf
        strData = strData & "Printer2=" & PrinterName2.Text & vbCrLf
        strData = strData & "Printer3=" & PrinterName3.Text & vbCrLf
        strData = strData & "Printer4=" & PrinterName4.Text & vbCrLf
        strData = strData & "Printer5=" & PrinterName5.Text & vbCrLf
        ' The Audience and DVeloper entries carry the evaluation label in the interface language.
        ' The Audience text box value itself is not part of the written data.
        If strLanguage = "Nederlands" Then
            strData = strData & "Audience=Evaluatieversie" & vbCrLf
            strData = strData & "DVeloper=Evaluatieversie" & vbCrLf
        Else
            strData = strData & "Audience=Evaluation version" & vbCrLf
            strData = strData & "DVeloper=Evaluation version" & vbCrLf
        End If
        ' The Language entry comes from the radio buttons, which are independent of the interface
        ' language.
        If rdbEnglish.Checked Then
            strData = strData & "Language=English" & vbCrLf
        Else
            strData = strData & "Language=Nederlands" & vbCrLf
        End If
        ' The line breaks between entries are encrypted along with the rest, so the file holds
        ' only the encrypted text.
        strData = Encrypt(strData)

        ' Write data
        FileOpen(1, strFile, OpenMode.Output)
        ' File number 1 is also used by ReadConfigFile, so the two must not run at the same time.
        ' PrintLine adds a line ending after the encrypted text.
        PrintLine(1, strData)
        FileClose(1)
        strSavedAs = strFile
        ' The form now matches the file on disk, so Save stays off until DataModified runs again.
        mnuSave.Enabled = False

    End Sub

    ''' <summary>
    ''' Reads a file written by WriteConfigFile. An entry with an empty value (for example a bare
    ''' "Printer3=") clears its field, so no name from before the open is kept.
    ''' </summary>
    Public Sub ReadConfigFile(ByVal strFile As String)

        FileOpen(1, strFile, OpenMode.Input)
        Dim strData, strResult As String
        Dim intCounter, intBegin As Integer
        ' LineInput drops line terminators, so the file's lines are joined back into one string
        ' before it is decrypted.
        Do While Not EOF(1)
            strData = strData & LineInput(1)
        Loop
        strData = Decrypt(strData)
        ' The extra vbCrLf makes the last entry end in a CR too, so the scanner below also reads
        ' it.
        strData = strData & vbCrLf
        ' Read values from file
        Do Until intCounter = strData.Length
            ' The scanner walks one character at a time and cuts an entry at each CR, then skips
            ' two characters for CR LF. For "Printers=3" + vbCrLf + "Printer1=A", the CR at index
            ' 10 gives Substring(0, 10) = "Printers=3", and intBegin becomes 12.
            If strData.Substring(intCounter, 1) = vbCr Then
                strResult = strData.Substring(intBegin, intCounter - intBegin)
                intCounter = intCounter + 2
                intBegin = intCounter
                ' Every key is nine characters long including "=", so shorter entries are skipped,
                ' and entries with unknown keys fall through the Select without effect.
                If strResult.Length >= 9 Then
                    Select Case strResult.Substring(0, 9)
                        Case "Printers="
                            ' "Printers=3" selects "3 Printers". This raises SelectedIndexChanged,
                            ' which sets which name boxes are enabled.
                            cmbPrinters.SelectedItem = strResult.Substring(9, 1) & " Printers"
                        Case "Printer1="
                            PrinterName1.Text = strResult.Substring(9, strResult.Length - 9)
                        Case "Printer2="
                            PrinterName2.Text = strResult.Substring(9, strResult.Length - 9)
                        Case "Printer3="
                            PrinterName3.Text = strResult.Substring(9, strResult.Length - 9)
                        Case "Printer4="
                            PrinterName4.Text = strResult.Substring(9, strResult.Length - 9)
                        Case "Printer5="
                            PrinterName5.Text = strResult.Substring(9, strResult.Length - 9)
                        Case "UniqueID="
                            ' Setting the identifier raises GUID_TextChanged, which recolours the
                            ' box according to ValidGUID.
                            GUID.Text = strResult.Substring(9, strResult.Length - 9)
                    End Select
                    ' The value after "Language=" is not fixed-length, so the whole entry is
                    ' compared. Checking a radio button raises its CheckedChanged handler.
                    If strResult = "Language=English" Then rdbEnglish.Checked = True
                    If strResult = "Language=Nederlands" Then rdbNederlands.Checked = True
                End If
            Else
                ' A character that is not a CR only advances the scan. The entry text is cut out
                ' later, when the next CR is found.
                intCounter = intCounter + 1
            End If
        Loop
        FileClose(1)
        strSavedAs = strFile
        ' The field assignments above fire DataModified, which can enable Save if an earlier path
        ' was set. Disabling Save after the new path is stored leaves the opened file shown as
        ' unchanged.
        mnuSave.Enabled = False

    End Sub

    Public Sub DataModified()

        blnSaved = False
        ' Save As is always available, but Save turns on only once a file path is known.
        If strSavedAs <> "" Then mnuSave.Enabled = True

    End Sub

    ''' <summary>
    ''' The radio and combo assignments raise change events that call DataModified. blnSaved,
    ''' strSavedAs and the Save menu are therefore reset after them, or the new configuration would
    ''' look modified. The identifier and Audience are kept as they are.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        PrinterName1.Text = Nothing
        PrinterName2.Text = Nothing
        PrinterName3.Text = Nothing
        PrinterName4.Text = Nothing
        PrinterName5.Text = Nothing
        rdbEnglish.Checked = True
        cmbPrinters.SelectedItem = "2 Printers"
        blnSaved = True
        strSavedAs = Nothing
        mnuSave.Enabled = False

    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        ' The identifier is checked before the customer name, so at most one error message is
        ' shown, and it uses the interface language.
        If ValidGUID(GUID.Text) Then
            If Audience.Text <> "" Then
                SaveFileDialog1.Filter = "Configuration files (*.cfg)|*.cfg"
                SaveFileDialog1.FileName = "PSConfig.cfg"
                ' If the dialog is cancelled, nothing is written and strSavedAs keeps its old
                ' value.
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    WriteConfigFile(SaveFileDialog1.FileName)
                End If
            Else
                If strLanguage = "Nederlands" Then
                    ErrorMessage("Geef de naam van een klant of applicatie op voordat u deze configuratie opslaat.")
                Else
                    ErrorMessage("Please provide the name of a customer or application before saving this configuration.")
                End If
            End If
        Else
            If strLanguage = "Nederlands" Then
                ErrorMessage("Geef een geldige Unieke Identificatiecode op voordat u deze configuratie opslaat.")
            Else
                ErrorMessage("Please provide a valid Unique Identifier before saving this configuration.")
            End If
        End If

    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        OpenFileDialog1.Filter = "Configuration files (*.cfg)|*.cfg"
        ' If the dialog is cancelled, the form is left unchanged.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ReadConfigFile(OpenFileDialog1.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Writes straight to strSavedAs without a dialog. This relies on the menu being enabled only
    ''' when DataModified finds a stored path.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        If ValidGUID(GUID.Text) Then
            If Audience.Text <> "" Then
                ' The checks are the same as in Save As, so every file written has passed
                ' ValidGUID and has a non-empty Audience.
                WriteConfigFile(strSavedAs)
            Else
                If strLanguage = "Nederlands" Then
                    ErrorMessage("Geef de naam van een klant of applicatie op voordat u deze configuratie opslaat.")
                Else
                    ErrorMessage("Please provide the name of a customer or application before saving this configuration.")
                End If
            End If
        Else
            If strLanguage = "Nederlands" Then
                ErrorMessage("Geef een geldige Unieke Identificatiecode op voordat u deze configuratie opslaat.")
            Else
                ErrorMessage("Please provide a valid Unique Identifier before saving this configuration.")
            End If
        End If

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' Transfer values
        strPrinter1 = PrinterName1.Text
        strPrinter2 = PrinterName2.Text
        strPrinter3 = PrinterName3.Text
        strPrinter4 = PrinterName4.Text
        strPrinter5 = PrinterName5.Text
        ' The first character of the combo text is converted to a number, so "5 Printers" gives 5.
        sngPrinters = Convert.ToSingle(cmbPrinters.Text.Substring(0, 1))
        strAudience = Audience.Text
        ' The preview shows the language chosen for the file; strLanguage stays the interface language.
        If rdbEnglish.Checked Then strAppLanguage = "English" Else strAppLanguage = "Nederlands"

        ' Start form
        Preview.ShowDialog()

    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        End

    End Sub

    ''' <summary>
    ''' Any edit marks the data modified, and the colour is recomputed on every keystroke. Valid
    ''' text uses the system window text colour, and invalid text uses the highlight colour.
    ''' </summary>
    Private Sub GUID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GUID.TextChanged

        DataModified()

        ' Check if Unique Identifier is valid
        If ValidGUID(GUID.Text) Then
            GUID.ForeColor = Color.FromName("WindowText")
        Else
            GUID.ForeColor = Color.FromName("Highlight")
        End If

    End Sub

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click

        ' Generate Unique Identifier
        GUID.Text = GenerateGUID()

    End Sub


    ''' <summary>
    ''' Moving the selection between the two radio buttons raises CheckedChanged on both.
    ''' DataModified only sets flags, so the second call changes nothing further.
    ''' </summary>
    Private Sub rdbEnglish_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEnglish.CheckedChanged

        DataModified()

    End Sub

    Private Sub rdbNederlands_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNederlands.CheckedChanged

        DataModified()

    End Sub

    Private Sub PrinterName1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterName1.TextChanged

        DataModified()

    End Sub

    Private Sub PrinterName2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterName2.TextChanged
        DataModified()
    End Sub

    Private Sub PrinterName3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterName3.TextChanged
        DataModified()
    End Sub

    Private Sub PrinterName4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterName4.TextChanged
        DataModified()
    End Sub

    Private Sub PrinterName5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrinterName5.TextChanged
        DataModified()
    End Sub

    ''' <summary>
    ''' Only the interface language changes here. The file language radio buttons are not touched.
    ''' </summary>
    Private Sub mnuEnglish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnglish.Click
        BeEnglish()
    End Sub

    Private Sub mnuNederlands_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNederlands.Click
        BeNederlands()
    End Sub

    ''' <summary>
    ''' Stores the choice with SetKey under "Language", so Form1_Load can pick up strLanguage on the
    ''' next start. It then relabels every captioned control.
    ''' </summary>
    Sub BeEnglish()

        ' Set language
        strLanguage = "English"
        SetKey("Language", strLanguage)
        mnuEnglish.Checked = True
        mnuNederlands.Checked = False

        ' Translate the form
        GroupBox1.Text = "Language"
        GroupBox2.Text = "Printer Names"
        GroupBox3.Text = "Mode"
        GroupBox4.Text = "Registry Settings"
        Label1.Text = "First Printer:"
        Label2.Text = "Second Printer:"
        Label3.Text = "Third Printer:"
        Label4.Text = "Fourth Printer:"
        Label5.Text = "Fifth Printer:"
        Label6.Text = "Unique Identifier:"
        rdbEnglish.Text = "English"
        rdbNederlands.Text = "Dutch"
        btnGenerate.Text = "&Generate"
        btnPreview.Text = "&Preview"
        btnExit.Text = "E&xit"
        MenuItem1.Text = "&File"
        mnuOpen.Text = "&Open..."
        mnuSave.Text = "&Save..."
        mnuSaveAs.Text = "Save &As..."
        mnuExit.Text = "E&xit"
        mnuReadMe.Text = "Display &ReadMe file"
        mnuAbout.Text = "&About PrinterSwitcher"
        GroupBox5.Text = "Customer/Application"
        Registration.Text = "Evaluation version"

    End Sub

    ''' <summary>
    ''' Mirrors BeEnglish control for control. "&amp;Open..." reads the same in both languages.
    ''' </summary>
    Sub BeNederlands()

        ' Set language
        strLanguage = "Nederlands"
        SetKey("Language", strLanguage)
        mnuEnglish.Checked = False
        mnuNederlands.Checked = True

        ' Translate the form
        GroupBox1.Text = "Taal"
        GroupBox2.Text = "Printernamen"
        GroupBox3.Text = "Modus"
        GroupBox4.Text = "Registry Instellingen"
        Label1.Text = "Eerste Printer:"
        Label2.Text = "Tweede Printer:"
        Label3.Text = "Derde Printer:"
        Label4.Text = "Vierde Printer:"
        Label5.Text = "Vijfde Printer:"
        Label6.Text = "Unieke Identificatiecode:"
        rdbEnglish.Text = "Engels"
        rdbNederlands.Text = "Nederlands"
        btnGenerate.Text = "&Genereer"
        btnPreview.Text = "&Voorbeeld"
        btnExit.Text = "A&fsluiten"
        MenuItem1.Text = "&Bestand"

        mnuOpen.Text = "&Open..."
        mnuSave.Text = "&Opslaan..."
        mnuSaveAs.Text = "Opslaan &Als..."
        mnuExit.Text = "A&fsluiten"
        mnuReadMe.Text = "Open &LeesMij bestand"
        mnuAbout.Text = "&Over PrinterSwitcher"
        GroupBox5.Text = "Klant/Applicatie"
        Registration.Text = "Evaluatieversie"

    End Sub

    Private Sub mnuReadMe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReadMe.Click

        Dim strFileName As String

        ' Display ReadMe file
        strFileName = GetExecFolder
        If strLanguage = "Nederlands" Then
            strFileName = strFileName & "LeesMij.rtf"
        Else
            strFileName = strFileName & "ReadMe.rtf"
        End If
        If System.IO.File.Exists(strFileName) Then
            ' The path is wrapped in quotes so that a folder name with spaces reaches WordPad as
            ' one argument.
            strFileName = ControlChars.Quote & strFileName & ControlChars.Quote
            Diagnostics.Process.Start("WordPad", strFileName)
        Else
            If strLanguage = "Nederlands" Then
                ErrorMessage("Kan het LeesMij.rtf bestand niet vinden.")
            Else
                ErrorMessage("Unable to locate the ReadMe.rtf file.")
            End If
        End If


    End Sub

End Class
