Imports System.Windows.Forms.DataVisualization.Charting

Public Class Edit_Legend

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Button1 is enabled only while edits are pending, so OK applies them only once.
        If Button1.Enabled = True Then
            Apply_Changes()
        End If
        Form1.Enabled = True
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Form1.Enabled = True
        Me.Close()
    End Sub

    Private Sub ListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox.DoubleClick
        If ListBox.SelectedIndex = -1 Then Exit Sub
        Edit_Name()
    End Sub

    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Edit.Click
        If ListBox.SelectedIndex = -1 Then Exit Sub
        Edit_Name()
    End Sub

    Sub Edit_Name()
        Dim a As String

        a = InputBox("Please enter a new title!", , Convert.ToString(ListBox.Items(ListBox.SelectedIndex)))

        ' InputBox returns an empty string on Cancel, which keeps the old name.
        If a = "" Then Exit Sub
        ListBox.Items(ListBox.SelectedIndex) = a
        Button1.Enabled = True
    End Sub

    Sub Apply_Changes()

        ' Any runtime error shows the message, and renames already done are kept. Button1 is
        ' disabled only once the changes are applied.
        On Error GoTo 10

        Dim HL_CHECKED As Boolean
        Dim ii As Integer

        'preliminary stuff
        For ii = 0 To CountSeries - 1
            For i = 0 To CountSeries - 1
                ' Every pair of list entries is compared, skipping an entry against itself; one
                ' duplicate stops the method before any series is renamed.
                If Not ListBox.Items(ii) = ListBox.Items(i) Then GoTo NextEntry
                If Not ii = i Then
                    MsgBox("Each series must have a unique name!", MsgBoxStyle.Critical)
                    Exit Sub
                End If
NextEntry:
            Next
        Next

        If Form1.HooverLine.Checked = True Then
            HL_CHECKED = True
            Form1.HooverLine.Checked = False
        Else
            HL_CHECKED = False
        End If

        'workaround shit...

        Dim tmpselser As String

        ' SeriesName and Secondary are 1-based while the list and chart series are 0-based, so
        ' list item 0 maps to SeriesName(1). Each series to rename first takes a passing name
        ' that no list entry has, so two series can swap names without a clash in the chart.
        For i = 1 To CountSeries
            If Not Convert.ToString(ListBox.Items(i - 1)) = Form1.Chart1.Series(i - 1).Name Then Form1.Chart1.Series(i - 1).Name = Chr(1) & i
        Next
        For i = 1 To CountSeries
            If Not Convert.ToString(ListBox.Items(i - 1)) = Form1.Chart1.Series(i - 1).Name Then
                SeriesName(i) = Convert.ToString(ListBox.Items(i - 1))
                Form1.Series_list.Items(i - 1) = SeriesName(i)
                Form1.Series_list.Text = SeriesName(i)
                Form1.Chart1.Series(i - 1).Name = SeriesName(i)
                If Secondary(i) = True Then
                    ' This lookup uses the new name, so it must come after the rename above.
                    Form1.Chart1.Series(SeriesName(i)).LegendText = SeriesName(i) & " (SECOND)"
                Else
                    Form1.Chart1.Series(SeriesName(i)).LegendText = SeriesName(i)
                End If
            End If
        Next

        If HL_CHECKED = True Then
            Form1.HooverLine.Checked = True
        End If

        RecordNewTempFile()

        Button1.Enabled = False
        Exit Sub
10:
        MsgBox("Something went wrong. Please Try again!", MsgBoxStyle.Critical)
        If HL_CHECKED = True Then Form1.HooverLine.Checked = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Apply_Changes()
    End Sub
End Class
