<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Terms = New System.Windows.Forms.LinkLabel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Decline = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please read the terms of use. Accept them to use the program."
        '
        'Terms
        '
        Me.Terms.AutoSize = True
        Me.Terms.Location = New System.Drawing.Point(12, 60)
        Me.Terms.Name = "Terms"
        Me.Terms.Size = New System.Drawing.Size(80, 13)
        Me.Terms.TabIndex = 1
        Me.Terms.TabStop = True
        Me.Terms.Text = "Terms of use"
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(216, 95)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(82, 26)
        Me.Accept.TabIndex = 2
        Me.Accept.Text = "Accept"
        Me.Accept.UseVisualStyleBackColor = True
        '
        'Decline
        '
        Me.Decline.Location = New System.Drawing.Point(306, 95)
        Me.Decline.Name = "Decline"
        Me.Decline.Size = New System.Drawing.Size(82, 26)
        Me.Decline.TabIndex = 3
        Me.Decline.Text = "Decline"
        Me.Decline.UseVisualStyleBackColor = True
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.Decline)
        Me.Controls.Add(Me.Accept)
        Me.Controls.Add(Me.Terms)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Start"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Terms of Use"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Terms As System.Windows.Forms.LinkLabel
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Decline As System.Windows.Forms.Button
End Class
