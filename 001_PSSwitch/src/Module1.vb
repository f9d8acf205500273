' Switches the Windows default printer to a name picked by the digit just before the extension in
' the running assembly's filename, so copies named with 0 to 5 act as separate commands. Main
' reads and decrypts PSConfig.cfg from the executable's folder, which sets the module-level
' language and unique ID. That ID then names the registry section that GetKey and SetKey use, so
' it must be loaded before any setting is read. SwitchPrinter saves the current default under
' Printer0 and sets a status value before the first switch away, and mode 0 resets that status and
' switches back to the saved name.
Imports System.IO

Module Module1
    Public strAppTitle As String = "PrintSwitcher 1.0"
    ''' <summary>
    ''' ReadConfigFile fills strPrinter indexes 1 to 5 only, so slot 0 stays Nothing; Main takes its
    ''' targets from the registry settings instead.
    ''' </summary>
    Public strPrinter(5), strSelectedPrinter(5), strLanguage, strGlobalID, strMode As String
    ''' <summary>
    ''' The parameterless GetKey reads this two digits at a time, so each character shift is between
    ''' 0 and 99; the 50 digits give 25 shifts before the cursor wraps.
    ''' </summary>
    Public strEncryptionKey As String = "17345092769870923459723452345289752980734509829525"
    ''' <summary>
    ''' Cursor into strEncryptionKey, shared by Encrypt and Decrypt through GetKey and reset at the
    ''' start of each.
    ''' </summary>
    Public intPrinters, intKeyIndex As Integer

    Sub Main()
        Dim strConfigFile As String

        Try
            ' Build the filename for PSConfig.cfg
            strConfigFile = GetExecFolder() & "PSConfig.cfg"

            ' Check to see whether PSConfig.cfg is present
            If File.Exists(strConfigFile) Then
                ' Sets strLanguage and strGlobalID; the ID must be valid before GetKey or SetKey
                ' run, because it is their registry section name.
                ReadConfigFile(strConfigFile)
            Else
                ' strLanguage is not set yet at this point, so this message and its title are
                ' always in English.
                ErrorMessage("Unable to open PSConfig.cfg.")
                End
            End If

            If Not ValidGUID(strGlobalID) Then
                If strLanguage = "Nederlands" Then
                    ErrorMessage("Het configuratiebestand bevat geen geldige unieke identificatiecode.")
                Else
                    ErrorMessage("The configuration file does not contain a valid Unique Identifier.")
                End If
                End
            End If

            ' Determine the shortname of PSSwitch by inspecting its filename:
            strMode = Reflection.Assembly.GetExecutingAssembly.Location
            ' The character five from the end is the one before ".exe", so a path ending in
            ' "PRINTER3.exe" gives mode "3".
            strMode = strMode.Substring(strMode.Length - 5, 1)

            ' Run from PRINTER0-PRINTER5:
            Select Case strMode
                Case "0"
                    SwitchPrinter(GetKey("Printer0"))
                Case "1"
                    SwitchPrinter(GetKey("Printer1"))
                Case "2"
                    SwitchPrinter(GetKey("Printer2"))
                Case "3"
                    SwitchPrinter(GetKey("Printer3"))
                Case "4"
                    SwitchPrinter(GetKey("Printer4"))
                Case "5"
                    SwitchPrinter(GetKey("Printer5"))
                Case Else
                    If strLanguage = "Nederlands" Then
                        ErrorMessage("PSSwitch heeft een ongeldige bestandsnaam.")
                    Else
                        ErrorMessage("PSSwitch has an invalid filename.")
                    End If
                    End
            End Select

        Catch ex As Exception
            ' Error 5 gets its own message; any other failure is told with the exception's text.
            If Err.Number = 5 Then
                ErrorMessage("Your current .NET Framework security settings prohibit running this program with the required permissions from its current location.")
                End
            Else
                ErrorMessage(ex.Message)
            End If
        End Try

        End
    End Sub

    Sub SwitchPrinter(ByVal strSwitchTo As String)
        Dim i As Integer
        Dim bTargetExists As Boolean
        Dim WshNetwork As Object

        bTargetExists = False

        ' check to see whether strSwitchTo is a valid printer device:
        For i = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
            ' The comparison is exact and case-sensitive, and the loop scans every installed
            ' printer even after a match.
            If strSwitchTo = Printing.PrinterSettings.InstalledPrinters.Item(i) Then
                bTargetExists = True
            End If
        Next i

        If bTargetExists Then
            ' only switch if strSwitchTo is a valid device

            If Not strMode = "0" And
            Not GetKey("Status") = "Apocalypse Now" Then

                ' register (previous) default printer at PRINTER0
                ' and flag the SECURED status as lifted BEFORE switching

                Dim oPrintDoc As New System.Drawing.Printing.PrintDocument
                ' A new PrintDocument starts on the system default printer, so this reads the
                ' default that is current before the switch.
                Dim strCurrentDefault As String = oPrintDoc.PrinterSettings.PrinterName

                ' This is skipped once the status is already set, so going from printer 2 to
                ' printer 3 keeps the first default in Printer0 instead of overwriting it with
                ' printer 2.
                SetKey("Printer0", strCurrentDefault)

                SetKey("Status", "Apocalypse Now")
            End If

            ' Mode 0 targets the name saved in Printer0, so resetting the status lets the next
            ' switch away save a fresh default.
            If strMode = "0" Then
                ' flag the SECURED status as restored BEFORE switching
                ' to the secured printer device contained in
                ' application .EXE filename
                SetKey("Status", "All Quiet On The Western Front")
            End If

            ' now switch
            WshNetwork = CreateObject("WScript.Network")
            ' This late-bound COM call runs for every mode once the target is known to be
            ' installed.
            WshNetwork.SetDefaultPrinter(strSwitchTo)

        Else
            ' In mode 0 a missing target, such as an empty Printer0 before any switch away, is
            ' ignored without a message.
            If Not strMode = "0" Then
                ' target device doesn't exist, except secured setting
                ' to set PRINTER0 as the default printer (if invoked
                ' accidentally through shipping the app)

                If strLanguage = "Nederlands" Then
                    ErrorMessage("Kan niet omschakelen naar een ongeldige printer.")
                Else
                    ErrorMessage("Cannot switch to an invalid printer.")
                End If
            End If
        End If
    End Sub


    Sub ReadConfigFile(strFile As String)
        Dim strTokens As String
        Dim intPointer, intStart As Integer
        Dim strBuffer As String

        FileOpen(1, strFile, OpenMode.Input)
        Try

            While Not EOF(1)
                ' LineInput drops line endings, so the encrypted lines are joined directly; the
                ' parser below finds line breaks only as CR characters that come out of Decrypt.
                strTokens &= LineInput(1)
            End While

            strTokens = Decrypt(strTokens)
            ' The trailing CR LF flushes the last line, and because the pointer moves two places
            ' past each CR, it lands exactly on Length and ends the loop.
            strTokens &= vbCrLf

            Do Until intPointer = strTokens.Length
                If Not strTokens.Substring(intPointer, 1) = vbCr Then
                    intPointer += 1
                Else
                    strBuffer = strTokens.Substring(intStart, intPointer - intStart)
                    ' This skips the CR and the character after it, which is taken to be LF.
                    intPointer += 2
                    intStart = intPointer

                    ' Lines of nine characters or fewer are ignored, so a key with an empty value,
                    ' such as "Language=", leaves the earlier value in place.
                    If strBuffer.Length > 9 Then
                        Select Case strBuffer.Substring(0, 9)
                            Case "Printers="
                                ' Only one digit is read, so "Printers=12" sets 1.
                                intPrinters = Convert.ToInt16(strBuffer.Substring(9, 1))

                            Case "Printer1="
                                strPrinter(1) = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "Printer2="
                                strPrinter(2) = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "Printer3="
                                strPrinter(3) = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "Printer4="
                                strPrinter(4) = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "Printer5="
                                strPrinter(5) = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "Language="
                                strLanguage = strBuffer.Substring(9, strBuffer.Length - 9)

                            Case "UniqueID="
                                strGlobalID = strBuffer.Substring(9, strBuffer.Length - 9)
                        End Select
                    End If
                End If
            Loop

        Finally
            FileClose(1)
        End Try
    End Sub

    Sub ErrorMessage(ByVal strMessage As String)
        If strLanguage = "Nederlands" Then
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Foutmelding")
        Else
            MsgBox(strMessage, MsgBoxStyle.Exclamation, strAppTitle & " - Error")
        End If
    End Sub

    Function GetExecFolder() As String
        Dim strWorkfolder As String

        strWorkfolder = Reflection.Assembly.GetExecutingAssembly.Location
        ' This trims characters from the end until it reaches the separator and keeps that
        ' separator, so a path ending in "\PRINTER1.exe" becomes its folder followed by "\", and a
        ' filename can be appended directly.
        Do While strWorkfolder.Substring(strWorkfolder.Length - 1, 1) <> IO.Path.DirectorySeparatorChar
            strWorkfolder = strWorkfolder.Substring(0, strWorkfolder.Length - 1)
        Loop

        Return strWorkfolder
    End Function

    Function ValidGUID(ByVal strGUID As String) As Boolean
        Dim i, intDigits As Integer

        If strGUID = "" Then
            Return False
        End If

        ' The expected form is a brace, five groups of five digits joined by four hyphens, and a
        ' closing brace: 2 + 25 + 4 = 31 characters.
        If strGUID.Length <> 31 Then
            Return False
        End If

        If strGUID.Substring(0, 1) <> "{" Then
            Return False
        Else
            intDigits += 1
        End If

        If strGUID.Substring(30, 1) <> "}" Then
            Return False
        Else
            intDigits += 1
        End If

        For i = 1 To 29
            Select Case i
                Case 6, 12, 18, 24
                    If strGUID.Substring(i, 1) = "-" Then
                        intDigits += 1
                    End If
                Case Else
                    ' Only codes 48 to 57 (0 to 9) count, so hex letters make the check fail.
                    If Asc(strGUID.Substring(i, 1)) >= 48 And Asc(strGUID.Substring(i, 1)) <= 57 Then
                        intDigits += 1
                    End If
            End Select
        Next i

        ' The total reaches 31 only if both braces, all four hyphens and all 25 digits matched.
        If intDigits = 31 Then
            Return True
        Else
            Return False
        End If
    End Function

    Function GetKey(ByVal strKey As String) As String
        ' VB's GetSetting returns the "" default when the section or key is missing, which is what
        ' SwitchPrinter sees for Printer0 before any switch away.
        Return GetSetting("PrinterSwitcher", strGlobalID, strKey, "")
    End Function

    Function SetKey(ByVal strKey As String,
        ByVal strValue As String) As String
        SaveSetting("PrinterSwitcher", strGlobalID, strKey, strValue)
    End Function

    Function Encrypt(strString As String) As String
        Dim i, j As Integer
        Dim strBuffer As String

        intKeyIndex = 0

        For i = 0 To strString.Length - 1
            j = Asc(strString.Substring(i, 1))
            ' Wraps by subtracting 255: a code of 250 with a shift of 10 gives 260, which becomes
            ' 5.
            j += GetKey()

            If j > 255 Then
                j -= 255
            End If

            strBuffer &= Chr(j)
        Next i

        Return strBuffer
    End Function

    Function Decrypt(strString As String) As String
        Dim i, j As Integer
        Dim strBuffer As String

        intKeyIndex = 0

        For i = 0 To strString.Length - 1
            j = Asc(strString.Substring(i, 1))
            j -= GetKey()

            ' Reverses Encrypt's wrap: 5 minus a shift of 10 gives -5, which becomes 250.
            If j < 0 Then
                j += 255
            End If

            strBuffer &= Chr(j)
        Next i

        Return strBuffer

    End Function

    Function GetKey() As Integer
        If intKeyIndex + 2 > strEncryptionKey.Length Then
            intKeyIndex = 0
        End If

        ' Pairs start at even offsets 0 to 48; at offset 50 the test above resets the cursor,
        ' since 52 is greater than the key length.
        Dim intShift As Integer = Convert.ToInt16(strEncryptionKey.Substring(intKeyIndex, 2))
        intKeyIndex += 2
        Return intShift
    End Function
End Module
