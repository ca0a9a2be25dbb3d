<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateForm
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
        Me.Download = New System.Windows.Forms.Button()
        Me.Close_Update = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "A newer version is available."
        '
        'Download
        '
        Me.Download.Location = New System.Drawing.Point(216, 65)
        Me.Download.Name = "Download"
        Me.Download.Size = New System.Drawing.Size(82, 26)
        Me.Download.TabIndex = 1
        Me.Download.Text = "Download"
        Me.Download.UseVisualStyleBackColor = True
        '
        'Close_Update
        '
        Me.Close_Update.Location = New System.Drawing.Point(306, 65)
        Me.Close_Update.Name = "Close_Update"
        Me.Close_Update.Size = New System.Drawing.Size(82, 26)
        Me.Close_Update.TabIndex = 2
        Me.Close_Update.Text = "Close"
        Me.Close_Update.UseVisualStyleBackColor = True
        '
        'UpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.Close_Update)
        Me.Controls.Add(Me.Download)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "UpdateForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Download As System.Windows.Forms.Button
    Friend WithEvents Close_Update As System.Windows.Forms.Button
End Class
