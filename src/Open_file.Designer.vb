<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Open_file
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Open_file))
        Me.OpenFile1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Filebox = New System.Windows.Forms.TextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SpecBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Xvalue_col = New System.Windows.Forms.ComboBox()
        Me.Yvalue_col = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Done = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataLine = New System.Windows.Forms.TextBox()
        Me.RadSpace = New System.Windows.Forms.RadioButton()
        Me.RadDot = New System.Windows.Forms.RadioButton()
        Me.RadComma = New System.Windows.Forms.RadioButton()
        Me.RadTab = New System.Windows.Forms.RadioButton()
        Me.RadOther = New System.Windows.Forms.RadioButton()
        Me.Auto_open = New System.Windows.Forms.Button()
        Me.Label_Series = New System.Windows.Forms.TextBox()
        Me.CheckUseLabels = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'OpenFile1
        '
        Me.OpenFile1.FileName = "c:\"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(497, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 27)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Select File(s)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "File Name"
        '
        'Filebox
        '
        Me.Filebox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Filebox.Location = New System.Drawing.Point(12, 39)
        Me.Filebox.Name = "Filebox"
        Me.Filebox.Size = New System.Drawing.Size(479, 20)
        Me.Filebox.TabIndex = 3
        Me.Filebox.Text = "c:\"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 99)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(568, 140)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.WordWrap = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "File Preview"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Select Separator:"
        '
        'SpecBox
        '
        Me.SpecBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpecBox.Enabled = False
        Me.SpecBox.Location = New System.Drawing.Point(497, 254)
        Me.SpecBox.Name = "SpecBox"
        Me.SpecBox.Size = New System.Drawing.Size(82, 20)
        Me.SpecBox.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 330)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "X Values"
        '
        'Xvalue_col
        '
        Me.Xvalue_col.Enabled = False
        Me.Xvalue_col.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Xvalue_col.FormattingEnabled = True
        Me.Xvalue_col.Location = New System.Drawing.Point(86, 323)
        Me.Xvalue_col.Name = "Xvalue_col"
        Me.Xvalue_col.Size = New System.Drawing.Size(119, 21)
        Me.Xvalue_col.TabIndex = 15
        '
        'Yvalue_col
        '
        Me.Yvalue_col.Enabled = False
        Me.Yvalue_col.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Yvalue_col.FormattingEnabled = True
        Me.Yvalue_col.Location = New System.Drawing.Point(372, 325)
        Me.Yvalue_col.Name = "Yvalue_col"
        Me.Yvalue_col.Size = New System.Drawing.Size(119, 21)
        Me.Yvalue_col.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(299, 330)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Y Values"
        '
        'ListBox1
        '
        Me.ListBox1.Enabled = False
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(57, 361)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.ScrollAlwaysVisible = True
        Me.ListBox1.Size = New System.Drawing.Size(434, 56)
        Me.ListBox1.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 363)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Plots:"
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(505, 324)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "Add"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(504, 394)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Remove"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(416, 433)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "Cancel"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Done
        '
        Me.Done.Enabled = False
        Me.Done.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Done.Location = New System.Drawing.Point(505, 433)
        Me.Done.Name = "Done"
        Me.Done.Size = New System.Drawing.Size(75, 23)
        Me.Done.TabIndex = 23
        Me.Done.Text = "Done"
        Me.Done.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 293)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Data Starts at Line: "
        '
        'DataLine
        '
        Me.DataLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataLine.Enabled = False
        Me.DataLine.Location = New System.Drawing.Point(137, 290)
        Me.DataLine.Name = "DataLine"
        Me.DataLine.Size = New System.Drawing.Size(82, 20)
        Me.DataLine.TabIndex = 25
        Me.DataLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadSpace
        '
        Me.RadSpace.AutoSize = True
        Me.RadSpace.Checked = True
        Me.RadSpace.Location = New System.Drawing.Point(149, 257)
        Me.RadSpace.Name = "RadSpace"
        Me.RadSpace.Size = New System.Drawing.Size(56, 17)
        Me.RadSpace.TabIndex = 26
        Me.RadSpace.TabStop = True
        Me.RadSpace.Text = "Space"
        Me.RadSpace.UseVisualStyleBackColor = True
        '
        'RadDot
        '
        Me.RadDot.AutoSize = True
        Me.RadDot.Location = New System.Drawing.Point(227, 257)
        Me.RadDot.Name = "RadDot"
        Me.RadDot.Size = New System.Drawing.Size(42, 17)
        Me.RadDot.TabIndex = 27
        Me.RadDot.Text = "Dot"
        Me.RadDot.UseVisualStyleBackColor = True
        '
        'RadComma
        '
        Me.RadComma.AutoSize = True
        Me.RadComma.Location = New System.Drawing.Point(296, 257)
        Me.RadComma.Name = "RadComma"
        Me.RadComma.Size = New System.Drawing.Size(60, 17)
        Me.RadComma.TabIndex = 28
        Me.RadComma.Text = "Comma"
        Me.RadComma.UseVisualStyleBackColor = True
        '
        'RadTab
        '
        Me.RadTab.AutoSize = True
        Me.RadTab.Location = New System.Drawing.Point(371, 257)
        Me.RadTab.Name = "RadTab"
        Me.RadTab.Size = New System.Drawing.Size(44, 17)
        Me.RadTab.TabIndex = 29
        Me.RadTab.Text = "Tab"
        Me.RadTab.UseVisualStyleBackColor = True
        '
        'RadOther
        '
        Me.RadOther.AutoSize = True
        Me.RadOther.Location = New System.Drawing.Point(440, 257)
        Me.RadOther.Name = "RadOther"
        Me.RadOther.Size = New System.Drawing.Size(51, 17)
        Me.RadOther.TabIndex = 30
        Me.RadOther.Text = "Other"
        Me.RadOther.UseVisualStyleBackColor = True
        '
        'Auto_open
        '
        Me.Auto_open.Enabled = False
        Me.Auto_open.Image = CType(resources.GetObject("Auto_open.Image"), System.Drawing.Image)
        Me.Auto_open.Location = New System.Drawing.Point(15, 433)
        Me.Auto_open.Name = "Auto_open"
        Me.Auto_open.Size = New System.Drawing.Size(75, 23)
        Me.Auto_open.TabIndex = 31
        Me.Auto_open.UseVisualStyleBackColor = True
        '
        'Label_Series
        '
        Me.Label_Series.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Series.Enabled = False
        Me.Label_Series.Location = New System.Drawing.Point(497, 290)
        Me.Label_Series.Name = "Label_Series"
        Me.Label_Series.Size = New System.Drawing.Size(82, 20)
        Me.Label_Series.TabIndex = 33
        Me.Label_Series.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckUseLabels
        '
        Me.CheckUseLabels.AutoSize = True
        Me.CheckUseLabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckUseLabels.Location = New System.Drawing.Point(377, 293)
        Me.CheckUseLabels.Name = "CheckUseLabels"
        Me.CheckUseLabels.Size = New System.Drawing.Size(114, 17)
        Me.CheckUseLabels.TabIndex = 34
        Me.CheckUseLabels.Text = "Labels at Line: "
        Me.CheckUseLabels.UseVisualStyleBackColor = True
        '
        'Open_file
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(592, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckUseLabels)
        Me.Controls.Add(Me.Label_Series)
        Me.Controls.Add(Me.Auto_open)
        Me.Controls.Add(Me.RadOther)
        Me.Controls.Add(Me.RadTab)
        Me.Controls.Add(Me.RadComma)
        Me.Controls.Add(Me.RadDot)
        Me.Controls.Add(Me.RadSpace)
        Me.Controls.Add(Me.DataLine)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Done)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Yvalue_col)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Xvalue_col)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SpecBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Filebox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Open_file"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFile1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Filebox As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SpecBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Xvalue_col As System.Windows.Forms.ComboBox
    Friend WithEvents Yvalue_col As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Done As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataLine As System.Windows.Forms.TextBox
    Friend WithEvents RadSpace As System.Windows.Forms.RadioButton
    Friend WithEvents RadDot As System.Windows.Forms.RadioButton
    Friend WithEvents RadComma As System.Windows.Forms.RadioButton
    Friend WithEvents RadTab As System.Windows.Forms.RadioButton
    Friend WithEvents RadOther As System.Windows.Forms.RadioButton
    Friend WithEvents Auto_open As System.Windows.Forms.Button
    Friend WithEvents Label_Series As TextBox
    Friend WithEvents CheckUseLabels As CheckBox
End Class
