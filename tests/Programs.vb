' Test helper: starts the programs' windows and writes their files as their users do.
Friend Module Programs
    Function NewFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "printswitcher-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' A new Editor window in English, as Main shows it after the trial message. It is hidden, never
    ' closed, since closing it ends the program.
    Function ShowEditor() As PSEditTrial.Form1
        PSEditTrial.Module1.strLanguage = "English"
        PSEditTrial.Module1.Editor = New PSEditTrial.Form1
        PSEditTrial.Module1.Editor.Show()
        Return PSEditTrial.Module1.Editor
    End Function

    ' A start of the Editor through its Main, with new windows as a new process has them. Returns the
    ' trial message; the Editor window is hidden once shown.
    Function StartEditor() As String
        Dim trialMessage As String = Nothing
        PSEditTrial.Module1.TrialMessage = New PSEditTrial.Form3
        PSEditTrial.Module1.Editor = New PSEditTrial.Form1
        Dialogs.Run(AddressOf PSEditTrial.Module1.Main,
                    Sub(form)
                        If form Is PSEditTrial.Module1.TrialMessage Then
                            trialMessage = PSEditTrial.Module1.TrialMessage.Message.Text
                            ' Disposed rather than closed: closing an expired trial ends the program.
                            form.Dispose()
                        Else
                            form.Hide()
                        End If
                    End Sub)
        Return trialMessage
    End Function

    ' Writes folder/PSConfig.cfg with the Editor's WriteConfigFile, a role for each name, and returns
    ' its unique identifier.
    Function WriteConfig(folder As String, ParamArray roles As String()) As String
        Dim editor = ShowEditor()
        EnterRoles(editor, roles)
        editor.WriteConfigFile(IO.Path.Combine(folder, "PSConfig.cfg"))
        editor.Hide()
        Return editor.GUID.Text
    End Function

    Function NameFields(editor As PSEditTrial.Form1) As TextBox()
        Return {editor.PrinterName1, editor.PrinterName2, editor.PrinterName3, editor.PrinterName4, editor.PrinterName5}
    End Function

    ' Chooses the Editor's mode for as many roles as there are names, and types the names.
    Sub EnterRoles(editor As PSEditTrial.Form1, ParamArray roles As String())
        editor.cmbPrinters.SelectedItem = roles.Length & " Printers"
        For i = 0 To roles.Length - 1
            NameFields(editor)(i).Text = roles(i)
        Next
    End Sub
End Module
