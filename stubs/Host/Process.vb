' Stand-in for the browser start that Form1 makes through Diagnostics.Process.Start(url): under
' Debian's Mono 6.8 the runtime's own shell-execute finds xdg-open and then reports the failure of
' its first attempt (Win32Exception "Cannot find the specified file"). VB's name lookup finds this
' global Diagnostics namespace before the imported System.Diagnostics, so the url goes to xdg-open,
' which opens the default browser ($BROWSER where it is set).
Namespace Global.Diagnostics
    Public Class Process
        Public Shared Function Start(ByVal fileName As String) As System.Diagnostics.Process
            Dim info As New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName & """")
            info.UseShellExecute = False
            Return System.Diagnostics.Process.Start(info)
        End Function
    End Class
End Namespace
