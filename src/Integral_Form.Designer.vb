<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Integral_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Integral_Form))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Base_Line_Type = New System.Windows.Forms.TabPage()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Conts = New System.Windows.Forms.TextBox()
        Me.Constant = New System.Windows.Forms.RadioButton()
        Me.Sigmoid = New System.Windows.Forms.RadioButton()
        Me.Polynomial = New System.Windows.Forms.RadioButton()
        Me.Segments = New System.Windows.Forms.RadioButton()
        Me.TwoPoint = New System.Windows.Forms.RadioButton()
        Me.Base_Line_Setup = New System.Windows.Forms.TabPage()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Preview = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Calculation_Limits = New System.Windows.Forms.TabPage()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Calculation = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.Base_Line_Type.SuspendLayout()
        Me.Base_Line_Setup.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Calculation_Limits.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Base_Line_Type)
        Me.TabControl1.Controls.Add(Me.Base_Line_Setup)
        Me.TabControl1.Controls.Add(Me.Calculation_Limits)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControl1.Location = New System.Drawing.Point(-3, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(232, 254)
        Me.TabControl1.TabIndex = 0
        '
        'Base_Line_Type
        '
        Me.Base_Line_Type.Controls.Add(Me.Button8)
        Me.Base_Line_Type.Controls.Add(Me.Button2)
        Me.Base_Line_Type.Controls.Add(Me.Conts)
        Me.Base_Line_Type.Controls.Add(Me.Constant)
        Me.Base_Line_Type.Controls.Add(Me.Sigmoid)
        Me.Base_Line_Type.Controls.Add(Me.Polynomial)
        Me.Base_Line_Type.Controls.Add(Me.Segments)
        Me.Base_Line_Type.Controls.Add(Me.TwoPoint)
        Me.Base_Line_Type.Location = New System.Drawing.Point(4, 22)
        Me.Base_Line_Type.Name = "Base_Line_Type"
        Me.Base_Line_Type.Padding = New System.Windows.Forms.Padding(3)
        Me.Base_Line_Type.Size = New System.Drawing.Size(224, 228)
        Me.Base_Line_Type.TabIndex = 0
        Me.Base_Line_Type.Text = "Select Baseline"
        Me.Base_Line_Type.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(20, 201)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 21)
        Me.Button8.TabIndex = 12
        Me.Button8.Text = "Close"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(146, 201)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(57, 21)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Next"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Conts
        '
        Me.Conts.Enabled = False
        Me.Conts.Location = New System.Drawing.Point(121, 153)
        Me.Conts.Name = "Conts"
        Me.Conts.Size = New System.Drawing.Size(85, 20)
        Me.Conts.TabIndex = 5
        Me.Conts.Text = "0"
        '
        'Constant
        '
        Me.Constant.AutoSize = True
        Me.Constant.Location = New System.Drawing.Point(20, 156)
        Me.Constant.Name = "Constant"
        Me.Constant.Size = New System.Drawing.Size(67, 17)
        Me.Constant.TabIndex = 4
        Me.Constant.Text = "Constant"
        Me.Constant.UseVisualStyleBackColor = True
        '
        'Sigmoid
        '
        Me.Sigmoid.AutoSize = True
        Me.Sigmoid.Enabled = False
        Me.Sigmoid.Location = New System.Drawing.Point(20, 122)
        Me.Sigmoid.Name = "Sigmoid"
        Me.Sigmoid.Size = New System.Drawing.Size(70, 17)
        Me.Sigmoid.TabIndex = 3
        Me.Sigmoid.Text = "Sigmoidal"
        Me.Sigmoid.UseVisualStyleBackColor = True
        '
        'Polynomial
        '
        Me.Polynomial.AutoSize = True
        Me.Polynomial.Location = New System.Drawing.Point(20, 86)
        Me.Polynomial.Name = "Polynomial"
        Me.Polynomial.Size = New System.Drawing.Size(75, 17)
        Me.Polynomial.TabIndex = 2
        Me.Polynomial.Text = "Polynomial"
        Me.Polynomial.UseVisualStyleBackColor = True
        '
        'Segments
        '
        Me.Segments.AutoSize = True
        Me.Segments.Location = New System.Drawing.Point(20, 50)
        Me.Segments.Name = "Segments"
        Me.Segments.Size = New System.Drawing.Size(139, 17)
        Me.Segments.TabIndex = 1
        Me.Segments.Text = "Two Points in Segments"
        Me.Segments.UseVisualStyleBackColor = True
        '
        'TwoPoint
        '
        Me.TwoPoint.AutoSize = True
        Me.TwoPoint.Checked = True
        Me.TwoPoint.Location = New System.Drawing.Point(20, 16)
        Me.TwoPoint.Name = "TwoPoint"
        Me.TwoPoint.Size = New System.Drawing.Size(78, 17)
        Me.TwoPoint.TabIndex = 0
        Me.TwoPoint.TabStop = True
        Me.TwoPoint.Text = "Two Points"
        Me.TwoPoint.UseVisualStyleBackColor = True
        '
        'Base_Line_Setup
        '
        Me.Base_Line_Setup.Controls.Add(Me.Button7)
        Me.Base_Line_Setup.Controls.Add(Me.Preview)
        Me.Base_Line_Setup.Controls.Add(Me.Button3)
        Me.Base_Line_Setup.Controls.Add(Me.Button1)
        Me.Base_Line_Setup.Controls.Add(Me.Label5)
        Me.Base_Line_Setup.Controls.Add(Me.GroupBox2)
        Me.Base_Line_Setup.Controls.Add(Me.Label2)
        Me.Base_Line_Setup.Controls.Add(Me.TextBox2)
        Me.Base_Line_Setup.Controls.Add(Me.Label1)
        Me.Base_Line_Setup.Controls.Add(Me.TextBox1)
        Me.Base_Line_Setup.Controls.Add(Me.ComboBox1)
        Me.Base_Line_Setup.Controls.Add(Me.GroupBox1)
        Me.Base_Line_Setup.Location = New System.Drawing.Point(4, 22)
        Me.Base_Line_Setup.Name = "Base_Line_Setup"
        Me.Base_Line_Setup.Padding = New System.Windows.Forms.Padding(3)
        Me.Base_Line_Setup.Size = New System.Drawing.Size(224, 228)
        Me.Base_Line_Setup.TabIndex = 1
        Me.Base_Line_Setup.Text = "Setup"
        Me.Base_Line_Setup.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(18, 201)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 21)
        Me.Button7.TabIndex = 11
        Me.Button7.Text = "Close"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Preview
        '
        Me.Preview.Location = New System.Drawing.Point(146, 167)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(56, 21)
        Me.Preview.TabIndex = 10
        Me.Preview.Text = "Preview"
        Me.Preview.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(82, 201)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 21)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Previous"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(146, 201)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 21)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Next"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Polynomial Order"
        Me.Label5.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 89)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(205, 68)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "2nd Segment After Peak"
        Me.GroupBox2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Second Point"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(12, 37)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(78, 20)
        Me.TextBox3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "First Point"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(117, 37)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(78, 20)
        Me.TextBox4.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Second Point"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(125, 50)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(78, 20)
        Me.TextBox2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "First Point"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(20, 50)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(78, 20)
        Me.TextBox1.TabIndex = 1
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ComboBox1.Location = New System.Drawing.Point(100, 167)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(40, 21)
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox1.Text = "1"
        Me.ComboBox1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 68)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "1st Segment Before Peak"
        Me.GroupBox1.Visible = False
        '
        'Calculation_Limits
        '
        Me.Calculation_Limits.Controls.Add(Me.Button9)
        Me.Calculation_Limits.Controls.Add(Me.Button5)
        Me.Calculation_Limits.Controls.Add(Me.Calculation)
        Me.Calculation_Limits.Controls.Add(Me.GroupBox3)
        Me.Calculation_Limits.Location = New System.Drawing.Point(4, 22)
        Me.Calculation_Limits.Name = "Calculation_Limits"
        Me.Calculation_Limits.Size = New System.Drawing.Size(224, 228)
        Me.Calculation_Limits.TabIndex = 2
        Me.Calculation_Limits.Text = "Limits of integration"
        Me.Calculation_Limits.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(17, 201)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(58, 21)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "Close"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(81, 201)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(59, 21)
        Me.Button5.TabIndex = 11
        Me.Button5.Text = "Previous"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Calculation
        '
        Me.Calculation.Location = New System.Drawing.Point(146, 201)
        Me.Calculation.Name = "Calculation"
        Me.Calculation.Size = New System.Drawing.Size(56, 21)
        Me.Calculation.TabIndex = 10
        Me.Calculation.Text = "Finnish"
        Me.Calculation.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TextBox6)
        Me.GroupBox3.Controls.Add(Me.TextBox5)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(206, 78)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Calculation Limits"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(118, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Stop"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(116, 45)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(78, 20)
        Me.TextBox6.TabIndex = 2
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(16, 44)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(78, 20)
        Me.TextBox5.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Start"
        '
        'Integral_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(229, 254)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Integral_Form"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Integrate Peak"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.Base_Line_Type.ResumeLayout(False)
        Me.Base_Line_Type.PerformLayout()
        Me.Base_Line_Setup.ResumeLayout(False)
        Me.Base_Line_Setup.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Calculation_Limits.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Base_Line_Type As System.Windows.Forms.TabPage
    Friend WithEvents Base_Line_Setup As System.Windows.Forms.TabPage
    Friend WithEvents Calculation_Limits As System.Windows.Forms.TabPage
    Friend WithEvents TwoPoint As System.Windows.Forms.RadioButton
    Friend WithEvents Segments As System.Windows.Forms.RadioButton
    Friend WithEvents Polynomial As System.Windows.Forms.RadioButton
    Friend WithEvents Conts As System.Windows.Forms.TextBox
    Friend WithEvents Constant As System.Windows.Forms.RadioButton
    Friend WithEvents Sigmoid As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Preview As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Calculation As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
End Class
