''' <summary>
''' Loads an encrypted configuration file from the program's folder, checks its identifier, and then
''' opens the evaluation and configuration dialogs. Main calls ReadConfigFile, which fills the
''' public module fields that ErrorMessage, ValidGUID, GetKey and SetKey later read. Encrypt and
''' Decrypt share the digit string and the intKeyIndex cursor with the parameterless GetKey, and
''' each resets the cursor before walking its text. Values kept outside the file go through
''' GetSetting and SaveSetting in a section named by strGlobalID, so the file must be read first.
''' </summary>
Module Module1

    Public strLanguage As String
    Public strGlobalID As String
    Public strAudience As String
    Public strRegName As String

    Public strAppTitle As String = "PrintSwitcher 1.0"
    ''' <summary>
    ''' Slots 1 to 5 are filled from the Printer1= to Printer5= lines, and slot 0 is not used in
    ''' this module.
    ''' </summary>
    Public strPrinter(5) As String

    Public strSelectedPrinter(5) As String

    Public intPrinters As Integer
    Public Config As New Form2
    Public Eval As New frmEval

    ''' <summary>
    ''' The parameterless GetKey reads this string two digits at a time to get the per-character
    ''' offsets for Encrypt and Decrypt.
    ''' </summary>
    Public strEncryptionKey As String = "17345092769870923459723452345289752980734509829525"
    ''' <summary>
    ''' This is a shared cursor into strEncryptionKey. Encrypt and Decrypt reset it to 0, so both
    ''' start on the same digit pair.
    ''' </summary>
    Public intKeyIndex As Integer

    Sub Main()
        Try
            Dim strConfigfile As String
            ' GetExecFolder returns a path that ends in a separator, so the file name can be
            ' appended directly.
            strConfigfile = GetExecFolder() & "PSConfig.cfg"
            If System.IO.File.Exists(strConfigfile) = True Then
                ReadConfigFile(strConfigfile)
            Else
                ErrorMessage("Unable to open PSConfig.cfg.")
                End
            End If

            ' strLanguage has already been read from the file at this point, so the file chooses
            ' between the Dutch and English messages.
            If ValidGUID(strGlobalID) = False Then
                If strLanguage = "Nederlands" Then
                    ErrorMessage("Het configuratiebestand bevat geen geldige unieke identificatiecode.")
                Else
                    ErrorMessage("The configuration file does not contain a valid Unique Identifier.")
                End If
                End
            End If
        Catch ex As Exception
            ' Error number 5 gets its own security-settings message, and any other error shows the
            ' exception text. Both paths end the program.
            If Err.Number = 5 Then
                ErrorMessage("Your current .NET Framework security settings prohibit running this program with the required permissions from its current location.")
                End
            Else
                ErrorMessage(ex.Message)
                End
            End If
        End Try

        ' Both values come from the file and need at least eight characters each for Substring(0,
        ' 8). The evaluation dialog appears only when both start with "Evaluati", and it appears
        ' before the config dialog.
        If strAudience.Substring(0, 8) = "Evaluati" AndAlso strRegName.Substring(0, 8) = "Evaluati" Then
            Eval.ShowDialog()
        End If

        Config.ShowDialog()

    End Sub

    Public Sub ReadConfigFile(ByVal strFile As String)
        Dim intPointer As Integer
        Dim intStart As Integer
        Dim strLine As String
        Dim strFileContent As String


        FileOpen(1, strFile, OpenMode.Input)
        Try

            Do While EOF(1) = False
                ' LineInput drops line endings, so the lines are joined into one encrypted string
                ' before it is decoded.
                strFileContent = strFileContent & LineInput(1)
            Loop

            strFileContent = Decrypt(strFileContent)

            ' The appended CRLF makes the last line end in a CR, so that line is parsed and the
            ' pointer stops exactly at the string's length.
            strFileContent = strFileContent & vbCrLf
            Do While intPointer <> strFileContent.Length
                If strFileContent.Substring(intPointer, 1) = vbCr Then
                    strLine = strFileContent.Substring(intStart, intPointer - intStart)
                    ' Steps past the CR and the LF that is expected to follow it.
                    intPointer = intPointer + 2
                    intStart = intPointer
                    ' Only lines longer than the nine-character key are parsed. A key with no
                    ' value, such as "Language=", is ignored and its field keeps its earlier
                    ' value.
                    If strLine.Length > 9 Then
                        Select Case strLine.Substring(0, 9)
                            Case "Printers="
                                ' Only the single character after "Printers=" is read, so
                                ' "Printers=3" gives 3.
                                intPrinters = Convert.ToInt16(strLine.Substring(9, 1))
                            Case "Printer1="
                                strPrinter(1) = strLine.Substring(9, strLine.Length - 9)
                            Case "Printer2="
                                strPrinter(2) = strLine.Substring(9, strLine.Length - 9)
                            Case "Printer3="
                                strPrinter(3) = strLine.Substring(9, strLine.Length - 9)
                            Case "Printer4="
                                strPrinter(4) = strLine.Substring(9, strLine.Length - 9)
                            Case "Printer5="
                                strPrinter(5) = strLine.Substring(9, strLine.Length - 9)
                            Case "Language="
                                strLanguage = strLine.Substring(9, strLine.Length - 9)
                            Case "UniqueID="
                                strGlobalID = strLine.Substring(9, strLine.Length - 9)
                            Case "DVeloper="
                                strRegName = strLine.Substring(9, strLine.Length - 9)
                            Case "Audience="
                                strAudience = strLine.Substring(9, strLine.Length - 9)
                        End Select
                    End If
                Else
                    intPointer = intPointer + 1
                End If
            Loop

        Finally
            FileClose(1)
        End Try
    End Sub

    Public Sub ErrorMessage(ByVal strMessage As String)
        If strLanguage = "Nederlands" Then
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Foutmelding")
        Else
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Error")
        End If

    End Sub

    Public Function ValidGUID(ByVal strGUID As String) As Boolean
        Dim i As Integer
        Dim intDigits As Integer

        If strGUID = "" Then
            Return False
        End If

        ' The expected form is "{ddddd-ddddd-ddddd-ddddd-ddddd}": 31 characters, with braces at
        ' positions 0 and 30 and dashes at 6, 12, 18 and 24.
        If strGUID.Length <> 31 Then
            Return False
        End If

        If strGUID.Substring(0, 1) <> "{" Then
            Return False
        Else
            intDigits = intDigits + 1
        End If

        If strGUID.Substring(30, 1) <> "}" Then
            Return False
        Else
            intDigits = intDigits + 1
        End If

        ' Each correct position adds one: 2 braces plus 4 dashes plus 25 digits from 0 to 9 makes
        ' 31. A letter or a misplaced dash leaves the total short.
        For i = 1 To 29
            If i <> 6 And i <> 12 And i <> 18 And i <> 24 Then
                If Asc(strGUID.Substring(i, 1)) >= 48 And Asc(strGUID.Substring(i, 1)) <= 57 Then
                    intDigits = intDigits + 1
                End If
            Else
                If strGUID.Substring(i, 1) = "-" Then
                    intDigits = intDigits + 1
                End If
            End If
        Next

        If intDigits = 31 Then
            Return True
        End If
        Return False

    End Function

    Public Function GetKey(ByVal strKey As String) As String
        ' Reads a per-user setting in a section named by strGlobalID, so each identifier keeps its
        ' own values.
        GetKey = GetSetting("PrinterSwitcher", strGlobalID, strKey)
    End Function

    Public Function SetKey(ByVal strKey As String, ByVal strValue As String) As String
        ' Writes to the same application name and section that GetKey(strKey) reads.
        SaveSetting("PrinterSwitcher", strGlobalID, strKey, strValue)
    End Function

    Public Function GetExecFolder() As String
        Dim strFolder As String
        strFolder = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' Removes characters from the end of the assembly path until the last one is a separator,
        ' so "C:\App\PS.exe" becomes "C:\App\".
        Do While strFolder.Substring(strFolder.Length - 1, 1) <> System.IO.Path.DirectorySeparatorChar
            strFolder = strFolder.Substring(0, strFolder.Length - 1)
        Loop
        Return strFolder
    End Function

    Function Encrypt(ByVal strString As String) As String
        Dim i As Integer
        Dim strEncryption As String
        Dim intChar As Integer
        intKeyIndex = 0
        For i = 0 To strString.Length - 1
            intChar = Asc(strString.Substring(i, 1))
            ' Adds the next two-digit offset, and a sum above 255 wraps by subtracting 255. For
            ' example, 240 + 30 = 270 becomes 15.
            intChar = intChar + GetKey()
            If intChar > 255 Then
                intChar = intChar - 255
            End If
            strEncryption = strEncryption & Chr(intChar)
        Next
        Return strEncryption
    End Function

    Function Decrypt(ByVal strString As String) As String
        Dim i As Integer
        Dim strDecryption As String
        Dim intChar As Integer
        intKeyIndex = 0
        For i = 0 To strString.Length - 1
            intChar = Asc(strString.Substring(i, 1))
            ' Subtracts the same offset sequence, and a result below zero gets 255 added. For
            ' example, 15 - 30 = -15 becomes 240.
            intChar = intChar - GetKey()
            If intChar < 0 Then
                intChar = intChar + 255
            End If

            strDecryption = strDecryption & Chr(intChar)
        Next

        Return strDecryption

    End Function

    Function GetKey() As Integer
        ' When fewer than two digits remain, the cursor wraps to the first pair, so the offsets
        ' repeat in a fixed cycle for text of any length.
        If intKeyIndex + 2 > strEncryptionKey.Length Then
            intKeyIndex = 0
        End If
        GetKey = Convert.ToInt16(strEncryptionKey.Substring(intKeyIndex, 2))
        intKeyIndex = intKeyIndex + 2
    End Function

End Module
