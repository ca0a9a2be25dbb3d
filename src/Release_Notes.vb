''' <summary>
''' Loads ReleaseNotes.rtf from the executable's folder into RichTextBox1 when the form opens, shows
''' a message if loading fails, and closes on Button1.
''' </summary>
Public Class Release_Notes
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Release_Notes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim App_path As String = ""
        Dim FilePath As String = Application.ExecutablePath
        On Error GoTo finish
        Dim PathParts() As String = Split(FilePath, "\")
        Dim i As Integer
        ' Rejoins every path part except the last, which is the executable's name, leaving the
        ' folder with a trailing backslash.
        For i = 0 To UBound(PathParts) - 1
            App_path = App_path & PathParts(i) & "\"
        Next

        App_path = App_path & "ReleaseNotes.rtf"
        RichTextBox1.LoadFile(App_path, RichTextBoxStreamType.RichText)
        Exit Sub

finish:
        MsgBox("Not available.", MsgBoxStyle.Information)

    End Sub
End Class
