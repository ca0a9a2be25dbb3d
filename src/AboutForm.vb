''' <summary>
''' Version and build date, written by CheckForUpdates. Form1 stays disabled while it is shown.
''' </summary>
Public Class AboutForm

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Form1.Enabled = True
        Me.Hide()
    End Sub
End Class
