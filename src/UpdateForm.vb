''' <summary>
''' Shown by CheckForUpdates over the disabled Form1 when the server has a newer version, whose
''' file name it has read into DownloadFile.
''' </summary>
Public Class UpdateForm

    Private Sub UpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = "A newer version is available: " & DownloadFile
    End Sub

    Private Sub Download_Click(sender As Object, e As EventArgs) Handles Download.Click
        ' The file lies in the same Downloads folder as the version file CheckForUpdates reads.
        Process.Start("https://updates.example/Downloads/" & DownloadFile)
        Download_stat = True
    End Sub

    Private Sub Close_Update_Click(sender As Object, e As EventArgs) Handles Close_Update.Click
        Form1.Enabled = True
        Me.Close()
    End Sub
End Class
