''' <summary>
''' Forwards the web server's port (copied into txtport by Form1) through ngrok and shows the public
''' address; Form1 stops ngrok when it closes.
''' </summary>
Public Class frmForward

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        If Not IO.File.Exists(ngrokExe) Then
            txturl.Text = "ngrok not found: " & ngrokExe
            Return
        End If

        Dim url As String = StartNgrok(CInt(Val(txtport.Text)))
        If url Is Nothing Then
            txturl.Text = "ngrok ended without a public address"
        Else
            txturl.Text = url
        End If
    End Sub

End Class
