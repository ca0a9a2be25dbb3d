' Event handlers for the form's analysis tools. They check the range values typed into text boxes
' and switch the buttons that use those ranges on or off. Clicks and menu choices are passed to
' computation routines defined elsewhere in the class. Check_Data_Int and Check_Data_Fit first
' reset their fields to black, then mark any field that breaks a rule in red, and enable their
' action buttons only when every rule for the current mode passes; each TextChanged handler reruns
' its check after an edit. Baseline points collected in ListBox1 feed Compute_Baseline, and the
' cleanup handlers remove named chart series, using Clean_series to keep the per-series arrays in
' step with Chart1.Series.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Form1
	Inherits Form

	''' <summary>
	''' nopoint starts True and any failed rule clears it, so one failure disables both B_Preview
	''' and B_Compute. An empty required field also disables them, but it does not turn any field
	''' red.
	''' </summary>
	Sub Check_Data_Int()
		Dim nopoint As Boolean = True
		TextBox1.ForeColor = Color.Black
		TextBox2.ForeColor = Color.Black
		TextBox3.ForeColor = Color.Black
		TextBox4.ForeColor = Color.Black
		TextBox5.ForeColor = Color.Black
		TextBox6.ForeColor = Color.Black
		TextBox7.ForeColor = Color.Black

		' A range is rejected here only when it lies entirely outside MinXTot..MaxXTot. For
		' example, with data from 10 to 90, bounds 5 and 50 pass but 0 and 8 fail, because 8 < 10.
		' Val of an empty box returns 0, so an empty TextBox6 is compared as 0 before the
		' emptiness checks below run.
		If Val(TextBox6.Text) < MinXTot Then
			TextBox5.ForeColor = Color.Red
			TextBox6.ForeColor = Color.Red
			nopoint = False
		ElseIf Val(TextBox5.Text) > MaxXTot Then
			TextBox5.ForeColor = Color.Red
			TextBox6.ForeColor = Color.Red
			nopoint = False
		Else

			' Two Points requires TextBox1 <= TextBox2, with equal values allowed. TextBox5 must
			' be strictly below TextBox6: the equality test and the greater-than test together
			' reject TextBox5 >= TextBox6.
			If Baseline_Select.Text = "Two Points" Then

				If TextBox1.Text = "" Then
					nopoint = False
				ElseIf TextBox2.Text = "" Then
					nopoint = False
				ElseIf TextBox5.Text = "" Then
					nopoint = False
				ElseIf TextBox6.Text = "" Then
					nopoint = False
				Else
					' In a single-line If, every statement after Then, separated by colons, runs
					' only when the condition holds.
					If Val(TextBox1.Text) > Val(TextBox2.Text) Then TextBox1.ForeColor = Color.Red : TextBox2.ForeColor = Color.Red : nopoint = False
					If Val(TextBox5.Text) = Val(TextBox6.Text) Then TextBox5.ForeColor = Color.Red : TextBox6.ForeColor = Color.Red : nopoint = False
					If Val(TextBox5.Text) > Val(TextBox6.Text) Then TextBox5.ForeColor = Color.Red : TextBox6.ForeColor = Color.Red : nopoint = False
				End If

			End If

			' These modes need four distinct, ascending points, TextBox1 < TextBox2 < TextBox3 <
			' TextBox4, and the range TextBox5..TextBox6 must lie within TextBox1..TextBox4. Here
			' TextBox5 equal to TextBox6 is allowed. Example: points 1, 2, 5, 6 with range 1.5 to
			' 5.5 pass, while 1, 3, 2, 6 fails on TextBox2 > TextBox3.
			If Baseline_Select.Text = "Two Points in Segments" Or Baseline_Select.Text = "Polynomial" Then

				If TextBox1.Text = "" Then
					nopoint = False
				ElseIf TextBox2.Text = "" Then
					nopoint = False
				ElseIf TextBox3.Text = "" Then
					nopoint = False
				ElseIf TextBox4.Text = "" Then
					nopoint = False
				ElseIf TextBox5.Text = "" Then
					nopoint = False
				ElseIf TextBox6.Text = "" Then
					nopoint = False
				Else
					' All checks run with no early exit, so several pairs can be marked red at the
					' same time.
					If Val(TextBox1.Text) = Val(TextBox2.Text) Then TextBox1.ForeColor = Color.Red : TextBox2.ForeColor = Color.Red : nopoint = False
					If Val(TextBox1.Text) = Val(TextBox3.Text) Then TextBox1.ForeColor = Color.Red : TextBox3.ForeColor = Color.Red : nopoint = False
					If Val(TextBox1.Text) = Val(TextBox4.Text) Then TextBox1.ForeColor = Color.Red : TextBox4.ForeColor = Color.Red : nopoint = False
					If Val(TextBox2.Text) = Val(TextBox3.Text) Then TextBox2.ForeColor = Color.Red : TextBox3.ForeColor = Color.Red : nopoint = False
					If Val(TextBox2.Text) = Val(TextBox4.Text) Then TextBox2.ForeColor = Color.Red : TextBox4.ForeColor = Color.Red : nopoint = False
					If Val(TextBox3.Text) = Val(TextBox4.Text) Then TextBox3.ForeColor = Color.Red : TextBox4.ForeColor = Color.Red : nopoint = False
					If Val(TextBox1.Text) > Val(TextBox2.Text) Then TextBox1.ForeColor = Color.Red : TextBox2.ForeColor = Color.Red : nopoint = False
					If Val(TextBox3.Text) > Val(TextBox4.Text) Then TextBox3.ForeColor = Color.Red : TextBox4.ForeColor = Color.Red : nopoint = False
					If Val(TextBox2.Text) > Val(TextBox3.Text) Then TextBox2.ForeColor = Color.Red : TextBox3.ForeColor = Color.Red : nopoint = False
					If Val(TextBox5.Text) > Val(TextBox6.Text) Then TextBox5.ForeColor = Color.Red : TextBox6.ForeColor = Color.Red : nopoint = False
					' Only the range field that falls outside the point span is marked red; the
					' point it was compared with keeps its colour.
					If Val(TextBox5.Text) < Val(TextBox1.Text) Then TextBox5.ForeColor = Color.Red : nopoint = False
					If Val(TextBox6.Text) > Val(TextBox4.Text) Then TextBox6.ForeColor = Color.Red : nopoint = False
				End If
			End If

			' Constant mode ignores TextBox1 to TextBox4 but requires TextBox7 to be filled.
			' TextBox5 equal to TextBox6 passes here.
			If Baseline_Select.Text = "Constant" Then
				If TextBox5.Text = "" Then
					nopoint = False
				ElseIf TextBox6.Text = "" Then
					nopoint = False
				ElseIf TextBox7.Text = "" Then
					nopoint = False
				Else
					If Val(TextBox5.Text) > Val(TextBox6.Text) Then TextBox5.ForeColor = Color.Red : TextBox6.ForeColor = Color.Red : nopoint = False
					'I. CONFIRM THAT X2>X1
				End If
			End If
		End If
		' Returning early leaves both buttons disabled until a later edit passes every check.
		If nopoint = False Then
			B_Preview.Enabled = False
			B_Compute.Enabled = False
			Return
		End If

		B_Preview.Enabled = True
		B_Compute.Enabled = True
	End Sub

	''' <summary>
	''' Each of the seven fields triggers a check of the whole set, because the rules compare the
	''' fields with one another.
	''' </summary>
	Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
		Check_Data_Int()
	End Sub

	Private Sub B_Preview_Click(sender As Object, e As EventArgs) Handles B_Preview.Click
		BaseLine()
	End Sub

	Private Sub B_Compute_Click(sender As Object, e As EventArgs) Handles B_Compute.Click
		' On Error sends any runtime error from the preview, the integral or the series removal to
		' the message at L0.
		On Error GoTo L0 'UPDATES V2.1.24
		' The preview runs before Integral_Calc, and the Baseline series is removed only after the
		' integral. Chart1.Series.Item raises an error for a name that does not exist, and that
		' error also jumps to L0.
		Call B_Preview_Click(sender, e)
		Call Integral_Calc()
		'DELETE THE LINE AND START OVER
		Dim sGrap = Chart1.Series.Item("Baseline")
		Chart1.Series.Remove(sGrap)
		' Exit Sub stops the success path from falling through into the error message.
		Exit Sub
L0:
10:
		MsgBox("Sorry! Something went wrong. Please Try again.")

	End Sub

	Private Sub Smooth_btn_Click(sender As Object, e As EventArgs) Handles Smooth_btn.Click
		TabComments.SelectedIndex = 2
		ComboBox1.Text = "Smooth"
	End Sub

	Private Sub Fit_btn_Click(sender As Object, e As EventArgs) Handles Fit_btn.Click
		TabComments.SelectedIndex = 2
		ComboBox1.Text = "Data Fitting"
	End Sub

	Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
		ComboBox1.Text = "None"
	End Sub

	Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
		Check_Data_Fit()
	End Sub

	Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
		Check_Data_Fit()
	End Sub

	''' <summary>
	''' The field gets x_pos formatted by val2str, and the check runs again. Setting Text also
	''' raises TextChanged when the value changes, so Check_Data_Fit can run twice.
	''' </summary>
	Private Sub TextBox8_DoubleClick(sender As Object, e As EventArgs) Handles TextBox8.DoubleClick
		TextBox8.Text = val2str(x_pos)
		Call Check_Data_Fit()
	End Sub

	Private Sub TextBox9_DoubleClick(sender As Object, e As EventArgs) Handles TextBox9.DoubleClick
		TextBox9.Text = val2str(x_pos)
		Call Check_Data_Fit()
	End Sub

	''' <summary>
	''' Uses the same scheme as Check_Data_Int for the range in TextBox8 and TextBox9. A range
	''' wholly outside MinXTot..MaxXTot is rejected, both fields are required, and TextBox8 must not
	''' exceed TextBox9, so equal bounds pass. Only Fit_Compute is toggled.
	''' </summary>
	Public Sub Check_Data_Fit()
		'Make sure minimum and maximum range do not exceed total range

		Dim nopoint As Boolean = True
		TextBox8.ForeColor = Color.Black
		TextBox9.ForeColor = Color.Black
		'1. confirm that within real range
		If Val(TextBox9.Text) < MinXTot Then
			TextBox8.ForeColor = Color.Red
			TextBox9.ForeColor = Color.Red
			nopoint = False
		ElseIf Val(TextBox8.Text) > MaxXTot Then
			TextBox8.ForeColor = Color.Red
			TextBox9.ForeColor = Color.Red
			nopoint = False
		Else

			'NO POINT CHECK
			If TextBox8.Text = "" Then
				nopoint = False
			ElseIf TextBox9.Text = "" Then
				nopoint = False
			Else
				'1. CONFIRM THAT X2>X1
				If Val(TextBox8.Text) > Val(TextBox9.Text) Then TextBox8.ForeColor = Color.Red : TextBox9.ForeColor = Color.Red : nopoint = False
			End If
		End If

		If nopoint = False Then
			Fit_Compute.Enabled = False
			Return
		End If

		Fit_Compute.Enabled = True

	End Sub

	Private Sub Fit_Compute_Click(sender As Object, e As EventArgs) Handles Fit_Compute.Click
		' Int truncates the degree text before CInt, so "3.7" becomes 3. CBool accepts True/False
		' or a numeric string; any other text in ComboBox4 raises an InvalidCastException here.
		Fit_Polynominal(Val(TextBox8.Text), Val(TextBox9.Text), CInt(Int(ComboBox2.Text)), CBool(ComboBox4.Text))
	End Sub

	Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
		' Series_Exist guards the lookup because Item raises an error for a missing name.
		' Clean_Plot_Click also calls this handler.
		If Series_Exist("Fit") = True Then
			Dim sGrap = Chart1.Series.Item("Fit")
			Chart1.Series.Remove(sGrap)

		End If
	End Sub

	Private Sub FontLayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FontLayoutToolStripMenuItem.Click
		TabComments.SelectedIndex = 1
	End Sub

	Private Sub LogDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogDataToolStripMenuItem.Click
		TabComments.SelectedIndex = 3
	End Sub

	Private Sub DataFittingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataFittingToolStripMenuItem.Click
		TabComments.SelectedIndex = 2
		ComboBox1.Text = "Data Fitting"
	End Sub

	Private Sub Add_BS_Click(sender As Object, e As EventArgs) Handles Add_BS.Click
		'adds the point during baseline determination
		Dim I As Integer
		Dim md As Double
		Dim sbox As String
		Dim IPoint As Integer

		'i. Check if the number is already there
		' 2. check only 2 item in the list if not add
		If BSType.Text = "Align Points" Then

			' Align Points holds at most two points. A third click is refused with a message and
			' does not replace an existing point.
			If ListBox1.Items.Count >= 2 Then
				MsgBox("The 'Align Points' option can only hold 2 data points!", MsgBoxStyle.Information)
				Exit Sub
			End If
		End If
		IPoint = DataPosition(Series_list.Text, x_pos)
		' IPoint is clamped to 1 .. Count - 2 so that IPoint - 1 and IPoint + 1 are valid indices.
		If IPoint > Chart1.Series(Series_list.Text).Points.Count - 2 Then IPoint = Chart1.Series(Series_list.Text).Points.Count - 2
		If IPoint < 1 Then IPoint = 1
		' md is the mean Y of the point at IPoint and its two neighbours; for example, Y values 4,
		' 5 and 9 give md = 6. The series needs at least three points: with Count = 2 the clamp
		' gives IPoint = 1, and Points(2) is out of range.
		md = Chart1.Series(Series_list.Text).Points(IPoint - 1).YValues(0) 'first point
		md = md + Chart1.Series(Series_list.Text).Points(IPoint).YValues(0) 'second point
		md = md + Chart1.Series(Series_list.Text).Points(IPoint + 1).YValues(0) 'third point
		md = md / 3

		' An entry counts as a duplicate only when both the x and the mean match the stored text
		' exactly. A duplicate exits before the baseline is recomputed.
		For I = 0 To ListBox1.Items.Count - 1
			sbox = (Convert.ToString(x_pos)) & " ; " & (Convert.ToString(md))
			If Convert.ToString(ListBox1.Items(I)) = sbox Then
				Exit Sub
			End If
		Next

		' Entries are "x ; y" strings. Sorted orders them as text, not as numbers, so "10 ; ..."
		' comes before "9 ; ...". order_values then runs before Compute_Baseline.
		ListBox1.Items.Add((Convert.ToString(x_pos)) & " ; " & (Convert.ToString(md)))
		ListBox1.Sorted = True
		ListBox1.Refresh()
		order_values()
		Call Compute_Baseline()

		' AppBS becomes usable once two points exist; CleanBS_Click disables it again.
		If ListBox1.Items.Count >= 2 Then AppBS.Enabled = True


	End Sub

	Private Sub Remove_BS_Click(sender As Object, e As EventArgs) Handles Remove_BS.Click
		'Remove the point during baseline determination
		If ListBox1.SelectedIndex = -1 Then Exit Sub
		' Removing a point does not recompute the baseline, and it does not disable AppBS.
		ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
	End Sub

	Private Sub BSType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BSType.SelectedIndexChanged
		'CHECK
		If BSType.Text = "Align Points" And ListBox1.Items.Count > 2 Then
			ListBox1.Items.Clear()
		End If

		If ListBox1.Items.Count < 2 Then Exit Sub
		Call Compute_Baseline()
	End Sub

	Private Sub BaseLineCorrectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaseLineCorrectionToolStripMenuItem.Click
		TabComments.SelectedIndex = 2
		Tools_Settings.SelectedIndex = 3
		ComboBox1.Text = "Baseline Correction"
	End Sub

	''' <summary>
	''' Removes both the point series and the line series, empties the point list and disables
	''' AppBS. An exception skips the remaining steps without any message. AppBS_Click and
	''' Clean_Plot_Click both reuse this handler.
	''' </summary>
	Sub CleanBS_Click(sender As Object, e As EventArgs) Handles CleanBS.Click
		'delets the points in baseline
		Try
			If Series_Exist("Baseline Data") = True Then
				Dim sGrap = Chart1.Series.Item("Baseline Data")
				Chart1.Series.Remove(sGrap)
			End If

			If Series_Exist("Baseline") = True Then
				Dim sGrap = Chart1.Series.Item("Baseline")
				Chart1.Series.Remove(sGrap)
			End If
			ListBox1.Items.Clear()
			AppBS.Enabled = False
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Preview_BL_CheckedChanged(sender As Object, e As EventArgs) Handles Preview_BL.CheckedChanged
		Try
			' Checking the box draws the baseline only when at least two points exist. Unchecking
			' removes only the Baseline series and keeps the point list.
			If Preview_BL.Checked = True Then
				'Querry all the points 2, plot the line
				If ListBox1.Items.Count < 2 Then Exit Sub
				Call Compute_Baseline()
			Else
				If Series_Exist("Baseline") = True Then
					Dim sGrap = Chart1.Series.Item("Baseline")
					Chart1.Series.Remove(sGrap)
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Ref_Line_CheckedChanged(sender As Object, e As EventArgs) Handles Ref_Line.CheckedChanged
		'Adds a horizontal line in the graph
		Try
			If Ref_Line.Checked = True Then
				Call Add_Horixontalline()
			Else
				' When the Horizontal Line series is absent, Item raises an error, which the empty
				' Catch ignores.
				Dim sGrap = Chart1.Series.Item("Horizontal Line")
				Chart1.Series.Remove(sGrap)
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Each edit of the level calls Add_Horixontalline, whether or not Ref_Line is checked.
	''' </summary>
	Private Sub refhorizontal_TextChanged(sender As Object, e As EventArgs) Handles refhorizontal.TextChanged
		'add horizontal line
		Call Add_Horixontalline()
	End Sub

	Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
		'Check if a line is added
		If ListBox1.Items.Count < 2 Then Exit Sub
		Call Compute_Baseline()
	End Sub

	Private Sub AppBS_Click(sender As Object, e As EventArgs) Handles AppBS.Click
		'subtract baseline
		If ListBox1.Items.Count >= 2 Then
			Call Compute_Baseline()
			Call Subtraction()
			Call CleanBS_Click(sender, e)
			Call RecordNewTempFile()

		End If
	End Sub

	Sub Clean_Plot_Click(sender As Object, e As EventArgs) Handles Clean_Plot.Click
		Dim removed As Boolean = False

		Dim li_names() As String
		Dim ss As String
		Dim i As Short
		Dim j As Integer

		Call CleanBS_Click(sender, e)
		Call Button1_Click(sender, e)

		If Series_Exist("Baseline") = True Then
			Dim sGrap = Chart1.Series.Item("Baseline")
			Chart1.Series.Remove(sGrap)
			removed = True
		End If

		' Integral, derivative, MAX-MIN, Subtraction and Sum series go through Clean_series, which
		' keeps the per-series arrays and Series_list in step. Baseline, Line and Fit series are
		' removed only from the chart.
		If Series_Exist("Integral") = True Then
			Dim sGrap = Chart1.Series.Item("Integral")
			Call Clean_series(sGrap)
			removed = True
		End If

		If Series_Exist("1st Derivative") = True Then
			Dim sGrap = Chart1.Series.Item("1st Derivative")
			Call Clean_series(sGrap)
			removed = True
		End If

		'Find MAX-MIN
		For j = CountSeries To 1 Step -1
			li_names = Split(SeriesName(j))
			If li_names(0) = "MAX-MIN" Then
				Dim sGrap = Chart1.Series.Item(SeriesName(j))
				Call Clean_series(sGrap)
				removed = True
			End If
		Next

		If Series_Exist("Line 1") = True Then
			Dim sGrap = Chart1.Series.Item("Line 1")
			Chart1.Series.Remove(sGrap)
		End If

		If Series_Exist("Line 2") = True Then
			Dim sGrap = Chart1.Series.Item("Line 2")
			Chart1.Series.Remove(sGrap)
		End If

		If Series_Exist("Fit") = True Then
			Dim sGrap = Chart1.Series.Item("Fit")
			Chart1.Series.Remove(sGrap)
			removed = True
		End If

		'Remove subtraction
		For i = 1 To 1000
			' Str adds a leading space before a non-negative number, so i = 3 gives "Subtraction
			' 3". Every candidate name scans all CountSeries entries, which costs up to 1000 times
			' CountSeries comparisons.
			ss = ("Subtraction" & Str(i))
			For j = 1 To CountSeries 'Find new number to remove
				If ss = SeriesName(j) Then
					Dim sGrap = Chart1.Series.Item(ss)
					Call Clean_series(sGrap)
					removed = True
				End If
			Next
		Next

		For i = 1 To 1000 'SUM
			ss = ("Sum" & Str(i))
			For j = 1 To CountSeries 'Find new number to remove
				If ss = SeriesName(j) Then
					Dim sGrap = Chart1.Series.Item(ss)
					Call Clean_series(sGrap)
					removed = True
				End If
			Next
		Next

		' Unchecking Ref_Line raises Ref_Line_CheckedChanged, which removes the Horizontal Line
		' series.
		Ref_Line.Checked = False
		HooverLine.Checked = False

		If Preview.Checked = True Then
			Preview.Checked = False
		End If
		If removed = True Then
			Call RecordNewTempFile()
		End If

	End Sub

	''' <summary>
	''' Removes one analysis series and compacts the parallel arrays SeriesName, chtColor, MaxY,
	''' MinY, MaxX, MinX and NPoints. If only one series is listed, Form_Off is called instead and nothing is
	''' removed here.
	''' </summary>
	Public Sub Clean_series(serie As Series)
		Dim Ic As Integer
		Dim cj As Color
		Dim st As String
		' Convert.ToString of a Series gives its type name, a hyphen and its Name. The split limit
		' of 2 keeps a name that itself contains a hyphen, such as one starting with MAX-MIN, in
		' one piece.
		Dim SeriesNum As String() = Split(Convert.ToString(serie), "-", 2)
		st = Trim(SeriesNum(1))
		If Series_list.Items.Count = 1 Then
			Call Form_Off()
		Else

			' After the match, Ic runs one ahead of i, and each step copies entry Ic into slot i.
			' Example with A, B, C and st = B: at i=1, A is copied onto itself; at i=2, B matches,
			' Ic becomes 3 and C moves into slot 2; at i=3, Ic = 4 exceeds CountSeries, so nothing
			' is copied.
			Ic = 0
			For i As Integer = 1 To CountSeries 'Find new number to remove

				Ic = Ic + 1
				If SeriesName(i) = st Then
					Ic = Ic + 1
					cj = chtColor(i)
				End If
				If CountSeries >= Ic Then
					SeriesName(i) = SeriesName(Ic)
					chtColor(i) = chtColor(Ic)
					MaxY(i) = MaxY(Ic)
					MinY(i) = MinY(Ic)
					MaxX(i) = MaxX(Ic)
					MinX(i) = MinX(Ic)
					NPoints(i) = NPoints(Ic)
				End If
			Next
			' After the decrement below, this slot lies just past the live entries. It keeps the
			' removed series' colour.
			chtColor(CountSeries) = cj 'add this color on the last one to be reused
			CountSeries = CountSeries - 1
			Chart1.Series.Remove(serie)
			Series_list.Items.Remove((st))

			If Not serie Is Series_list.Items(0) Then
				Series_list.Text = (Convert.ToString(Series_list.Items(0)))

			ElseIf Not Series_list.Items.Count < 1 Then

				If Not serie Is Series_list.Items(1) Then
					Series_list.Text = (Convert.ToString(Series_list.Items(1)))
				End If

			End If

		End If
	End Sub

	Private Sub DataSlopeChangeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataSlopeChangeToolStripMenuItem.Click
		TabComments.SelectedIndex = 2
		Tools_Settings.SelectedIndex = 4
		ComboBox1.Text = "Onset"
		Tools_Settings.Visible = True
	End Sub

	Private Sub Intercept_Button_Click(sender As Object, e As EventArgs) Handles Intercept_Button.Click
		TabComments.SelectedIndex = 2
		Tools_Settings.SelectedIndex = 4
		ComboBox1.Text = "Onset"
		Tools_Settings.Visible = True

	End Sub

	Private Sub Comp_Intercept_Click(sender As Object, e As EventArgs) Handles Comp_Intercept.Click
		' The Compute button passes True, while the live-update paths from CheckBox2 and the
		' sliders pass False.
		Call Compute_Intercept(True)
	End Sub

	Private Sub TextBox10_DoubleClick(sender As Object, e As EventArgs) Handles TextBox10.DoubleClick
		TextBox10.Text = val2str(x_pos)
	End Sub

	Private Sub TextBox11_DoubleClick(sender As Object, e As EventArgs) Handles TextBox11.DoubleClick
		TextBox11.Text = val2str(x_pos)
	End Sub

	Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
		If CheckBox2.Checked = True Then
			Call Compute_Intercept(False)
		End If
	End Sub

	Private Sub Sensitivity_Scroll(sender As Object, e As EventArgs) Handles Sensitivity.Scroll
		If CheckBox2.Checked = True Then
			Call Compute_Intercept(False)
		End If
		' The slider value is shown divided by 100 with two decimals, so 35 shows as 0.35. The
		' live recompute runs before the label is updated.
		Label27.Text = FormatNumber(Sensitivity.Value / 100, 2)
	End Sub

	Private Sub UseRange_CheckedChanged(sender As Object, e As EventArgs) Handles UseRange.CheckedChanged
		If UseRange.Checked = True Then
			' With UseRange checked, the intercept controls are enabled only when TextBox10 and
			' TextBox11 are both filled and hold different values. Both TextChanged handlers
			' repeat this test so the controls follow edits.
			If Val(TextBox10.Text) = Val(TextBox11.Text) Or TextBox10.Text = String.Empty Or TextBox11.Text = String.Empty Then
				Sensitivity.Enabled = False
				Comp_Intercept.Enabled = False
				CheckBox2.Enabled = False
			Else
				Sensitivity.Enabled = True
				Comp_Intercept.Enabled = True
				CheckBox2.Enabled = True
			End If
		Else
			Sensitivity.Enabled = True
			Comp_Intercept.Enabled = True
			CheckBox2.Enabled = True
		End If
	End Sub

	Private Sub UseAll_CheckedChanged(sender As Object, e As EventArgs) Handles UseAll.CheckedChanged
		' UseAll enables the intercept controls whatever the range fields hold, and it locks those
		' fields. Unchecking UseAll unlocks them.
		If UseAll.Checked = True Then
			Sensitivity.Enabled = True
			Comp_Intercept.Enabled = True
			CheckBox2.Enabled = True
			TextBox10.Enabled = False
			TextBox11.Enabled = False
		Else
			TextBox10.Enabled = True
			TextBox11.Enabled = True
		End If
	End Sub

	Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
		If UseRange.Checked = True Then
			If Val(TextBox10.Text) = Val(TextBox11.Text) Or TextBox10.Text = String.Empty Or TextBox11.Text = String.Empty Then
				Sensitivity.Enabled = False
				Comp_Intercept.Enabled = False
				CheckBox2.Enabled = False
			Else
				Sensitivity.Enabled = True
				Comp_Intercept.Enabled = True
				CheckBox2.Enabled = True
			End If
		Else
			Sensitivity.Enabled = True
			Comp_Intercept.Enabled = True
			CheckBox2.Enabled = True
		End If
	End Sub

	Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
		If UseRange.Checked = True Then
			If Val(TextBox10.Text) = Val(TextBox11.Text) Or TextBox10.Text = String.Empty Or TextBox11.Text = String.Empty Then
				Sensitivity.Enabled = False
				Comp_Intercept.Enabled = False
				CheckBox2.Enabled = False
			Else
				Sensitivity.Enabled = True
				Comp_Intercept.Enabled = True
				CheckBox2.Enabled = True
			End If
		Else
			Sensitivity.Enabled = True
			Comp_Intercept.Enabled = True
			CheckBox2.Enabled = True
		End If
	End Sub

	Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
		If CheckBox2.Checked = True Then
			Call Compute_Intercept(False)
		End If
		' Shows TrackBar1's value divided by 100 with two decimals, the same way as Sensitivity.
		Label28.Text = FormatNumber(TrackBar1.Value / 100, 2)
	End Sub

	Private Sub refhorizontal_DoubleClick(sender As Object, e As EventArgs) Handles refhorizontal.DoubleClick
		' The level gets y_pos and Ref_Line is checked. If Ref_Line was already checked, no
		' CheckedChanged fires, but the TextChanged handler has already redrawn the line.
		refhorizontal.Text = val2str(y_pos)
		Ref_Line.Checked = True
	End Sub

	Private Sub SensePeaks_Scroll(sender As Object, e As EventArgs) Handles SensePeaks.Scroll
		' The slider value divided by 100 is shown, so 25 shows as 0.25, and FindPeaks reruns on
		' every scroll.
		Vsens.Text = CStr(SensePeaks.Value / 100)
		FindPeaks()
	End Sub

	Private Sub ThresPeaks_Scroll(sender As Object, e As EventArgs) Handles ThresPeaks.Scroll
		Tval.Text = CStr(ThresPeaks.Value / 100)
		FindPeaks()
	End Sub

	Private Sub Find_Max_CheckedChanged(sender As Object, e As EventArgs) Handles Find_Max.CheckedChanged
		FindPeaks()
	End Sub

	Private Sub Find_Min_CheckedChanged(sender As Object, e As EventArgs) Handles Find_Min.CheckedChanged
		FindPeaks()
	End Sub

	Private Sub Show_Labels_CheckedChanged(sender As Object, e As EventArgs) Handles Show_Labels.CheckedChanged
		FindPeaks()
	End Sub

	Private Sub ButtonMaxMin_Click(sender As Object, e As EventArgs) Handles ButtonMaxMin.Click
		TabComments.SelectedIndex = 2
		Tools_Settings.SelectedIndex = 5
		ComboBox1.Text = "Peaks"
		Tools_Settings.Visible = True
		' Opens the peaks panel and runs FindPeaks straight away with the current slider and
		' checkbox settings.
		Call FindPeaks()

	End Sub
End Class
