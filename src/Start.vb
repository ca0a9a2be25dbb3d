''' <summary>
''' Terms of use, shown over the disabled Form1 until they are accepted. Only Accept changes the
''' "terms" setting that Form1_Load checks.
''' </summary>
Public Class Start

    Private Sub Terms_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Terms.LinkClicked
        Form1.TermsToolStripMenuItem.PerformClick()
    End Sub

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        SaveSetting("MyApp", "terms", "terms", "YES")
        Form1.Enabled = True
        Me.Close()
    End Sub

    Private Sub Decline_Click(sender As Object, e As EventArgs) Handles Decline.Click
        End
    End Sub
End Class
