Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.IO
Imports System.Environment
''' <summary>
''' Runs a trial-limited start-up for the editor. Main records a first-run date in an encrypted
''' registry value and creates an empty marker file in the user's application-data folder. On later
''' runs it checks that the file's creation date matches the stored date to work out intDaysLeft,
''' which is -1 when the check fails. It then shows the trial dialog and opens the editor. Encrypt
''' and Decrypt shift each character by two-digit values that the parameterless GetKey reads from
''' strEncryptionKey, tracked by the shared intKeyIndex.
''' </summary>
Module Module1

    Public strAppTitle As String = "PrintSwitcher 1.0"
    Public Editor As Form1 = New Form1
    Public Preview As Form2 = New Form2
    Public TrialMessage As Form3 = New Form3

    Public strPrinter1 As String ' Printer 1
    Public strPrinter2 As String ' Printer 2
    Public strPrinter3 As String ' Printer 3
    Public strPrinter4 As String ' Printer 4
    Public strPrinter5 As String ' Printer 5
    Public strLanguage As String ' UI Language: English or Nederlands
    Public strAudience As String ' Audience: General or Financial
    Public sngPrinters As Single ' Number of printers
    Public strAppLanguage As String 'App Language

    ''' <summary>
    ''' Read two digits at a time by GetKey(), so each pair is a shift of 0 to 99. This 50-character
    ''' key yields 25 shifts before it wraps.
    ''' </summary>
    Public strEncryptionKey As String = "17345092769870923459723452345289752980734509829525"
    ''' <summary>
    ''' Position of the next digit pair in strEncryptionKey. Encrypt and Decrypt reset it to 0 so
    ''' both walk the same shift sequence.
    ''' </summary>
    Public intKeyIndex As Integer
    ''' <summary>
    ''' Trial days remaining, or -1 when the registry value and marker file disagree or the file is
    ''' there without the value.
    ''' </summary>
    Public intDaysLeft As Integer

    Public strRegName As String ' Name of the registry key name
    Public strRegDaysLeft As String ' Number of trialdays left
    Public strFileDaysLeft As String ' Number of trialdays left
    Public strKeyFile As String ' File 


    <STAThread()> Public Sub Main()
        Dim fsKeyFile As FileStream
        Try
            strKeyFile = GetFolderPath(System.Environment.SpecialFolder.ApplicationData).ToString
            strKeyFile += "\PrinterSwitcher"

            ' An empty string when the setting has never been saved. Nothing compares equal to it,
            ' so the first branch means "no registry value".
            strRegDaysLeft = GetKey("GUIDRandomizer")
            If strRegDaysLeft = Nothing And Not (File.Exists(strKeyFile & "\PS.dat")) Then
                strRegDaysLeft = Encrypt("HamburgerHill" & Now.ToShortDateString & "Platoon")
                SetKey("GUIDRandomizer", strRegDaysLeft)

                Dim dirKeyFile As DirectoryInfo
                dirKeyFile = Directory.CreateDirectory(strKeyFile)
                fsKeyFile = File.Create(strKeyFile & "\PS.dat")
                fsKeyFile.Close()
                intDaysLeft = 30
            ElseIf strRegDaysLeft = Nothing Then
                intDaysLeft = -1
            Else
                strRegDaysLeft = Decrypt(strRegDaysLeft)
                ' Drops the 13-character prefix and the 7-character suffix (20 in total) wrapped
                ' around the date at encryption time, leaving only the short date string.
                strRegDaysLeft = strRegDaysLeft.Substring(13, strRegDaysLeft.Length - 20)
                ' Accepts the stored date only if the marker file was created on that same day, so
                ' deleting or recreating either one ends the trial.
                If File.GetCreationTime(strKeyFile & "\PS.dat").ToShortDateString = Convert.ToDateTime(strRegDaysLeft).ToShortDateString Then
                    Dim currentDate, endDate As DateTime
                    Dim difference As TimeSpan

                    currentDate = Now
                    endDate = Convert.ToDateTime(strRegDaysLeft).AddDays(30)
                    difference = endDate.Subtract(currentDate)

                    ' endDate is midnight 30 days after the start. At 10 days and 14 hours in,
                    ' difference is 19 days 10 hours, and Days truncates that to 19. Adding 1
                    ' gives 20.
                    intDaysLeft = difference.Days + 1
                Else
                    intDaysLeft = -1
                End If
            End If

            TrialMessage.ShowDialog()

            strLanguage = GetKey("Language")
            If Not strLanguage = "Nederlands" Then strLanguage = "English"
        Catch exErr As Exception
            ' Only error 5 is reported and stops the program. Any other exception falls through to
            ' opening the editor.
            If Err.Number = 5 Then
                ErrorMessage("Your current .NET Framework security settings prohibit running this program with the required permissions from its current location.")
                End
            End If
        End Try

        Editor.ShowDialog()
    End Sub

    ''' <summary>
    ''' Trims characters from the assembly path until the last one is a directory separator,
    ''' returning the folder with its trailing separator.
    ''' </summary>
    Public Function GetExecFolder() As String
        Dim strFolder As String
        strFolder = System.Reflection.Assembly.GetExecutingAssembly.Location
        Do While strFolder.Substring(strFolder.Length - 1, 1) <> System.IO.Path.DirectorySeparatorChar
            strFolder = strFolder.Substring(0, strFolder.Length - 1)
        Loop
        GetExecFolder = strFolder
    End Function

    Public Function GetKey(ByVal strKey As String) As String
        ' Stores values through the Visual Basic settings store under the "PrinterSwitcher"
        ' application and "Editor" section, returning "" when the key is missing.
        Return GetSetting("PrinterSwitcher", "Editor", strKey, "")
    End Function

    Public Function SetKey(ByVal strKey As String, ByVal strValue As String) As String
        SaveSetting("PrinterSwitcher", "Editor", strKey, strValue)
    End Function

    ''' <summary>
    ''' Builds "{" plus five groups of five random digits joined by "-", plus "}". That is 31
    ''' characters, the format ValidGUID accepts.
    ''' </summary>
    Public Function GenerateGUID() As String
        Dim strGUID As String
        Dim intNumber As Integer
        Dim intGroup As Integer
        Dim intDigit As Integer

        strGUID = "{"
        Randomize()
        For intGroup = 1 To 5
            For intDigit = 1 To 5
                intNumber = Convert.ToInt16(Int(10 * Rnd()))
                strGUID += Chr(intNumber + 48)
            Next
            If intGroup < 5 Then strGUID += "-"
        Next
        strGUID += "}"
        GenerateGUID = strGUID
    End Function
    Public Function ValidGUID(ByVal strGUID As String) As Boolean
        Dim intDigits As Integer

        If strGUID = "" Then Return False
        If strGUID.Length <> 31 Then Return False
        If strGUID.Substring(0, 1) <> "{" Then Return False
        intDigits = intDigits + 1
        If strGUID.Substring(30, 1) <> "}" Then Return False
        intDigits = intDigits + 1
        ' Positions 6, 12, 18 and 24 must be dashes and the other 25 must be digits. With both
        ' braces that counts to 31, so any bad character leaves the total short.
        For i As Integer = 1 To 29
            If i <> 6 And i <> 12 And i <> 18 And i <> 24 Then
                If Asc(strGUID.Substring(i, 1)) >= 48 And Asc(strGUID.Substring(i, 1)) <= 57 Then intDigits = intDigits + 1
            Else
                If strGUID.Substring(i, 1) = "-" Then intDigits = intDigits + 1
            End If
        Next
        If intDigits = 31 Then Return True
        Return False
    End Function

    Public Sub ErrorMessage(ByVal strMessage As String)
        If strLanguage = "Nederlands" Then
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Foutmelding")
        Else
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Error")
        End If
    End Sub


    Public Function Encrypt(ByVal strString As String) As String
        Dim intIndex, intAsc As Integer
        Dim strOutput As String

        intKeyIndex = 0
        For intIndex = 0 To strString.Length - 1
            intAsc = Asc(strString.Substring(intIndex, 1))
            intAsc += GetKey()
            ' Wraps values past 255 back down so that Chr gets a character code in range.
            If intAsc > 255 Then intAsc = intAsc - 255
            strOutput = strOutput + Chr(intAsc)
        Next
        Encrypt = strOutput
    End Function


    Public Function Decrypt(ByVal strString As String) As String
        Dim intIndex, intAsc As Integer
        Dim strOutput As String

        intKeyIndex = 0
        For intIndex = 0 To strString.Length - 1
            intAsc = Asc(strString.Substring(intIndex, 1))
            intAsc -= GetKey()
            If intAsc < 0 Then intAsc = intAsc + 255
            strOutput = strOutput + Chr(intAsc)
        Next
        Decrypt = strOutput
    End Function

    Public Function GetKey() As Integer
        ' Restarts at the first pair once fewer than two digits remain, making the key cyclic.
        If intKeyIndex + 2 > strEncryptionKey.Length Then intKeyIndex = 0
        GetKey = Convert.ToInt16(strEncryptionKey.Substring(intKeyIndex, 2))
        intKeyIndex = intKeyIndex + 2
    End Function

End Module
