<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChartLimits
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChartLimits))
        Me.OK = New System.Windows.Forms.Button()
        Me.Apply = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Xmin = New System.Windows.Forms.TextBox()
        Me.Xmax = New System.Windows.Forms.TextBox()
        Me.Ymax = New System.Windows.Forms.TextBox()
        Me.Ymin = New System.Windows.Forms.TextBox()
        Me.RefreshX = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(222, 116)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 0
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Apply
        '
        Me.Apply.Location = New System.Drawing.Point(141, 116)
        Me.Apply.Name = "Apply"
        Me.Apply.Size = New System.Drawing.Size(75, 23)
        Me.Apply.TabIndex = 1
        Me.Apply.Text = "Apply"
        Me.Apply.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(19, 116)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "X Axis"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(180, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Max. Value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(85, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Min. Value"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Y Axis"
        '
        'Xmin
        '
        Me.Xmin.Location = New System.Drawing.Point(77, 43)
        Me.Xmin.Name = "Xmin"
        Me.Xmin.Size = New System.Drawing.Size(88, 20)
        Me.Xmin.TabIndex = 7
        Me.Xmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Xmax
        '
        Me.Xmax.Location = New System.Drawing.Point(171, 43)
        Me.Xmax.Name = "Xmax"
        Me.Xmax.Size = New System.Drawing.Size(88, 20)
        Me.Xmax.TabIndex = 8
        Me.Xmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Ymax
        '
        Me.Ymax.Location = New System.Drawing.Point(171, 75)
        Me.Ymax.Name = "Ymax"
        Me.Ymax.Size = New System.Drawing.Size(88, 20)
        Me.Ymax.TabIndex = 10
        Me.Ymax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Ymin
        '
        Me.Ymin.Location = New System.Drawing.Point(77, 75)
        Me.Ymin.Name = "Ymin"
        Me.Ymin.Size = New System.Drawing.Size(88, 20)
        Me.Ymin.TabIndex = 9
        Me.Ymin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RefreshX
        '
        Me.RefreshX.BackgroundImage = CType(resources.GetObject("RefreshX.BackgroundImage"), System.Drawing.Image)
        Me.RefreshX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RefreshX.Location = New System.Drawing.Point(272, 41)
        Me.RefreshX.Name = "RefreshX"
        Me.RefreshX.Size = New System.Drawing.Size(25, 23)
        Me.RefreshX.TabIndex = 11
        Me.RefreshX.Text = "Button1"
        Me.RefreshX.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(272, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ChartLimits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(319, 151)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RefreshX)
        Me.Controls.Add(Me.Ymax)
        Me.Controls.Add(Me.Ymin)
        Me.Controls.Add(Me.Xmax)
        Me.Controls.Add(Me.Xmin)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Apply)
        Me.Controls.Add(Me.OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChartLimits"
        Me.Text = "Chart Limits"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK As Button
    Friend WithEvents Apply As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Xmin As TextBox
    Friend WithEvents Xmax As TextBox
    Friend WithEvents Ymax As TextBox
    Friend WithEvents Ymin As TextBox
    Friend WithEvents RefreshX As Button
    Friend WithEvents Button1 As Button
End Class
