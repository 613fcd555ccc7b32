''' <summary>
''' Runs the ngrok agent that frmForward uses to forward the web server's port, and stops it for
''' Form1 when the window closes.
''' </summary>
Module NgrokModule

    Public ngrokExe As String = IO.Path.Combine(Application.StartupPath, "ngrok.exe")

    Private ngrokProcess As Process

    ''' <summary>
    ''' Starts ngrokExe for the port and returns the public address from the first output line that
    ''' holds url=, or Nothing when ngrok ends without one.
    ''' </summary>
    Public Function StartNgrok(ByVal port As Integer) As String
        StopNgrok()
        ngrokProcess = New Process()
        ngrokProcess.StartInfo.FileName = ngrokExe
        ngrokProcess.StartInfo.Arguments = "http " & port & " --log stdout"
        ngrokProcess.StartInfo.UseShellExecute = False
        ngrokProcess.StartInfo.RedirectStandardOutput = True
        ngrokProcess.StartInfo.CreateNoWindow = True
        ngrokProcess.Start()

        Do
            Dim line As String = ngrokProcess.StandardOutput.ReadLine()
            If line Is Nothing Then Return Nothing
            Dim i As Integer = line.IndexOf("url=")
            If i >= 0 Then Return line.Substring(i + 4).Split(" "c)(0)
        Loop
    End Function

    Public Sub StopNgrok()
        If ngrokProcess IsNot Nothing AndAlso Not ngrokProcess.HasExited Then ngrokProcess.Kill()
        ngrokProcess = Nothing
    End Sub

End Module
