<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Operations_Menu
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
        Me.Opp = New System.Windows.Forms.ComboBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Apply = New System.Windows.Forms.Button()
        Me.Series1_List_Split = New System.Windows.Forms.ComboBox()
        Me.Series2_List_Split = New System.Windows.Forms.ComboBox()
        Me.Constant = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Opp
        '
        Me.Opp.FormattingEnabled = True
        Me.Opp.Items.AddRange(New Object() {"Subtraction", "Summation", "Multiplication", "Division", "1st Derivative", "Integral"})
        Me.Opp.Location = New System.Drawing.Point(17, 85)
        Me.Opp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Opp.Name = "Opp"
        Me.Opp.Size = New System.Drawing.Size(156, 24)
        Me.Opp.TabIndex = 1
        Me.Opp.Text = "Subtraction"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(265, 186)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(71, 23)
        Me.OkButton.TabIndex = 3
        Me.OkButton.Text = "Ok"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(184, 186)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(71, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Series 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Operations"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 121)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Series 2"
        '
        'Apply
        '
        Me.Apply.Enabled = False
        Me.Apply.Location = New System.Drawing.Point(19, 186)
        Me.Apply.Name = "Apply"
        Me.Apply.Size = New System.Drawing.Size(71, 23)
        Me.Apply.TabIndex = 8
        Me.Apply.Text = "Apply"
        Me.Apply.UseVisualStyleBackColor = True
        Me.Apply.Visible = False
        '
        'Series1_List_Split
        '
        Me.Series1_List_Split.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Series1_List_Split.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Series1_List_Split.FormattingEnabled = True
        Me.Series1_List_Split.Location = New System.Drawing.Point(17, 29)
        Me.Series1_List_Split.Margin = New System.Windows.Forms.Padding(4)
        Me.Series1_List_Split.Name = "Series1_List_Split"
        Me.Series1_List_Split.Size = New System.Drawing.Size(319, 24)
        Me.Series1_List_Split.TabIndex = 9
        '
        'Series2_List_Split
        '
        Me.Series2_List_Split.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Series2_List_Split.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Series2_List_Split.FormattingEnabled = True
        Me.Series2_List_Split.Location = New System.Drawing.Point(17, 141)
        Me.Series2_List_Split.Margin = New System.Windows.Forms.Padding(4)
        Me.Series2_List_Split.Name = "Series2_List_Split"
        Me.Series2_List_Split.Size = New System.Drawing.Size(319, 24)
        Me.Series2_List_Split.TabIndex = 10
        '
        'Constant
        '
        Me.Constant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Constant.Location = New System.Drawing.Point(17, 142)
        Me.Constant.Name = "Constant"
        Me.Constant.Size = New System.Drawing.Size(156, 22)
        Me.Constant.TabIndex = 11
        Me.Constant.Text = "2"
        Me.Constant.Visible = False
        '
        'Operations_Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(347, 222)
        Me.ControlBox = False
        Me.Controls.Add(Me.Constant)
        Me.Controls.Add(Me.Series2_List_Split)
        Me.Controls.Add(Me.Series1_List_Split)
        Me.Controls.Add(Me.Apply)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Opp)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "Operations_Menu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mathematical Operations"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Opp As System.Windows.Forms.ComboBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Apply As System.Windows.Forms.Button
    Friend WithEvents Series1_List_Split As System.Windows.Forms.ComboBox
    Friend WithEvents Series2_List_Split As System.Windows.Forms.ComboBox
    Friend WithEvents Constant As System.Windows.Forms.TextBox
End Class
