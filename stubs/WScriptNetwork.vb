' Stand-in for the Windows Script Host's WScript.Network object, which this machine lacks.
' PSSwitch's Module1.SwitchPrinter makes it with CreateObject("WScript.Network") and calls
' SetDefaultPrinter alone; the printer is handed to CUPS as the user's default (lpoptions -d).
<System.Runtime.InteropServices.ProgId("WScript.Network")>
Public Class WshNetwork
    Public Sub SetDefaultPrinter(ByVal strPrinter As String)
        Dim startInfo As New ProcessStartInfo("lpoptions", "-d """ & strPrinter & """")
        startInfo.UseShellExecute = False
        Using lpoptions As Process = Process.Start(startInfo)
            lpoptions.WaitForExit()
        End Using
    End Sub
End Class
