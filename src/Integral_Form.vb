' Runs a three-tab dialog that takes a baseline method, the baseline limits and the integration
' limits, then integrates over the chart in Form1. Radio-button handlers enable or disable inputs,
' and Stage_1 and Stage_2 switch which ones are visible. Preview_Click checks the baseline limits,
' sets the shared Estado flag and, if every check passes, calls BaseLine. Calculation_Click checks
' the integration limits, runs Preview_Click again, and calls Integral_Calc only if Estado is
' still True. The close buttons and a finished calculation try to remove the "Baseline" series
' from Form1.Chart1.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Integral_Form

    ''' <summary>
    ''' Constant mode enables Conts and disables tab 1, because Preview_Click skips every X-limit
    ''' check in this mode.
    ''' </summary>
    Private Sub Constant_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Constant.CheckedChanged
        If Constant.Checked = True Then
            Conts.Enabled = True
            TabControl1.TabPages(1).Enabled = False
            If Constant.Checked = True Then
                Stage_1(False)
                Stage_2(False)
            End If
        Else
            Conts.Enabled = False
            TabControl1.TabPages(1).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' GroupBox1 and GroupBox2 always change together: Segments, Polynomial and Sigmoid show them,
    ''' while TwoPoint and Constant hide them.
    ''' </summary>
    Private Sub Stage_1(ByVal Action As Boolean)
        If Action = True Then
            GroupBox1.Visible = True
            GroupBox2.Visible = True
        Else
            GroupBox1.Visible = False
            GroupBox2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Label5 and ComboBox1 are shown only while Polynomial is selected.
    ''' </summary>
    Private Sub Stage_2(ByVal Action As Boolean)
        If Action = True Then
            Label5.Visible = True
            ComboBox1.Visible = True
        Else
            Label5.Visible = False
            ComboBox1.Visible = False
        End If
    End Sub

    Private Sub TwoPoint_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles TwoPoint.CheckedChanged
        If TwoPoint.Checked = True Then
            Stage_1(False)
            Stage_2(False)
        End If
    End Sub

    Private Sub Segments_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Segments.CheckedChanged
        If Segments.Checked = True Then
            Stage_1(True)
            Stage_2(False)
        End If
    End Sub

    Private Sub Polynomial_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Polynomial.CheckedChanged
        If Polynomial.Checked = True Then
            Stage_1(True)
            Stage_2(True)
        End If
    End Sub

    Private Sub Sigmoid_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Sigmoid.CheckedChanged
        If Sigmoid.Checked = True Then
            Stage_1(True)
            Stage_2(False)
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Constant mode jumps straight to tab 2 because tab 1 is disabled in that mode.
        If Constant.Checked = True Then
            TabControl1.SelectedIndex = 2
        Else
            TabControl1.SelectedIndex = 1
        End If
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        ' If no "Baseline" series exists, Item raises an error and On Error jumps to L0, so the
        ' form still closes.
        On Error GoTo L0
        Form1.Chart1.Series.Remove(Form1.Chart1.Series.Item("Baseline"))
L0:
10:
        Me.Close()

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectedIndex = 2
        Preview_Click(sender, e)
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' Same cleanup as Button8_Click: a missing series is skipped and the form still closes.
        On Error GoTo L0
        Form1.Chart1.Series.Remove(Form1.Chart1.Series.Item("Baseline"))
L0:
10:
        Me.Close()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        On Error GoTo L0
        Form1.Chart1.Series.Remove(Form1.Chart1.Series.Item("Baseline"))
L0:
10:
        Me.Close()
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub Preview_Click(sender As System.Object, e As System.EventArgs) Handles Preview.Click
        On Error GoTo L2
        ' Estado starts True and every failed check sets it False; Calculation_Click reads it
        ' right after calling this method.
        Estado = True
        If (Constant.Checked = False) Then
            If String.IsNullOrEmpty(TextBox1.Text) Or String.IsNullOrEmpty(TextBox2.Text) Then
                MsgBox("CAUTION: Please add values for the baseline calculation limits!", MsgBoxStyle.Critical)
                Estado = False
                Exit Sub
            ElseIf (Val(TextBox1.Text) > Val(TextBox2.Text)) Then
                GoTo L0
            End If
        End If
        ' Segment modes need four X values in ascending order (TextBox1 ≤ TextBox2 ≤ TextBox3 ≤
        ' TextBox4). For example, 1, 3, 2, 5 passes the first check, but 3 > 2 goes to L1.
        If ((TwoPoint.Checked = False) And (Constant.Checked = False)) Then
            If String.IsNullOrEmpty(TextBox3.Text) Or String.IsNullOrEmpty(TextBox4.Text) Then
                MsgBox("CAUTION: Please add values for the baseline calculation limits!", MsgBoxStyle.Critical)
                Estado = False
                Exit Sub
            ElseIf (Val(TextBox2.Text) > Val(TextBox3.Text)) Then
                GoTo L1
            ElseIf (Val(TextBox3.Text) > Val(TextBox4.Text)) Then
                GoTo L0
            End If
        End If
        ' Reached only after every check passes; Constant mode skips both blocks and comes
        ' straight here.
        BaseLine()
        Exit Sub
L0:     'Limites incorrectos
10:     MsgBox("Please check the baseline segments values. The 1st value should be lower than the second.", MsgBoxStyle.Critical)
        Estado = False
        Exit Sub
L1:     'Limites incorrectos
20:     MsgBox("Please check the baseline segments values. The 2nd value of the 1st segment should be lower than the 1st value for the 2nd segment.", MsgBoxStyle.Critical)
        Estado = False
        Exit Sub
L2:     'Error
30:     MsgBox("Sorry! Something went wrong. Please try again.", MsgBoxStyle.OkOnly)
        Estado = False
    End Sub

    Private Sub TextBox1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox1.DoubleClick
        ' Str puts a leading space before positive numbers, and Val ignores it later. In TwoPoint
        ' and Constant modes the baseline start also becomes the default integration start.
        TextBox1.Text = Str(x_pos)
        If ((TwoPoint.Checked = True) Or (Constant.Checked = True)) Then
            TextBox5.Text = Str(x_pos)
        End If
    End Sub

    Private Sub TextBox2_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox2.DoubleClick
        TextBox2.Text = Str(x_pos)
        ' In segment modes the end of the first segment is the earliest allowed integration start,
        ' so it fills TextBox5. Otherwise it fills the integration stop.
        If ((TwoPoint.Checked = True) Or (Constant.Checked = True)) Then
            TextBox6.Text = Str(x_pos)
        Else
            TextBox5.Text = Str(x_pos)
        End If
    End Sub

    Private Sub TextBox3_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox3.DoubleClick
        TextBox3.Text = Str(x_pos)
        ' The start of the second segment is the latest allowed integration stop, so it also fills
        ' TextBox6.
        TextBox6.Text = Str(x_pos)
    End Sub

    Private Sub TextBox4_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox4.DoubleClick
        TextBox4.Text = Str(x_pos)
    End Sub

    Private Sub TextBox5_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox5.DoubleClick
        TextBox5.Text = Str(x_pos)
    End Sub

    Private Sub TextBox6_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TextBox6.DoubleClick
        TextBox6.Text = Str(x_pos)
    End Sub

    Private Sub Conts_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Conts.DoubleClick
        ' Conts takes the Y position, unlike the X-limit boxes.
        Conts.Text = Str(y_pos)
    End Sub

    Private Sub Calculation_Click(sender As System.Object, e As System.EventArgs) Handles Calculation.Click
        On Error GoTo L0
        ' Both limits must be present and Start must not exceed Stop. Outside Constant mode the
        ' range must also stay inside the baseline.
        If String.IsNullOrEmpty(TextBox5.Text) Or String.IsNullOrEmpty(TextBox6.Text) Then
            MsgBox("CAUTION: Please add values for the calculation limits!", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf Val(TextBox5.Text) > Val(TextBox6.Text) Then
            MsgBox("Please check the integration limits: Start should be lower than Stop.", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf (Constant.Checked = False) Then
            ' In segment modes with TextBox2 = 3 and TextBox3 = 8, an integration range of 4 to 7
            ' passes, while 2 to 7 fails the start rule.
            If Not TwoPoint.Checked Then
                If Val(TextBox5.Text) < Val(TextBox2.Text) Then
                    MsgBox("Integration should start for X values greater than the baseline 1st segment, 2nd point.", MsgBoxStyle.Critical)
                    Exit Sub
                ElseIf (Val(TextBox6.Text) > Val(TextBox3.Text)) Then
                    MsgBox("Integration should finish for X values lower than the baseline 2nd segment, 1st point.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                If Val(TextBox5.Text) < Val(TextBox1.Text) Then
                    MsgBox("Integration should start for X values greater than the baseline 1st point.", MsgBoxStyle.Critical)
                    Exit Sub
                ElseIf (Val(TextBox6.Text) > Val(TextBox2.Text)) Then
                    MsgBox("Integration should finish for X values lower than the baseline 2nd point.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End If

        ' Rebuilds the baseline from the current entries. If that fails, the user is sent back to
        ' the limits tab.
        Preview_Click(sender, e)
        If Estado = False Then
            TabControl1.SelectedIndex = 1
            Exit Sub
        End If

        Integral_Calc()
        ' Hide keeps the entered values for the next showing, and tab 0 is selected again for that
        ' showing.
        Me.Hide()
        TabControl1.SelectedIndex = 0

        ' If the series is missing, the error jumps to L0 and its message is shown.
        Form1.Chart1.Series.Remove(Form1.Chart1.Series.Item("Baseline"))
        Exit Sub
L0:     'Error
10:     MsgBox("Sorry! Something went wrong. Please try again.", MsgBoxStyle.OkOnly)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Entering tab 2 outside Constant mode previews the baseline automatically.
        If TabControl1.SelectedIndex = 2 And (Constant.Checked = False) Then
            Preview_Click(sender, e)
        End If
    End Sub

    Private Sub Conts_TextChanged(sender As System.Object, e As System.EventArgs) Handles Conts.TextChanged

    End Sub

    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
End Class
