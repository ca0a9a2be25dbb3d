Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents refhorizontal As System.Windows.Forms.TextBox
    Friend WithEvents Ref_Line As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Clean_Plot As System.Windows.Forms.ToolStripButton
    Friend WithEvents Intercept_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataSlopeChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Results_Intercept As System.Windows.Forms.RichTextBox
    Friend WithEvents Comp_Intercept As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents UseRange As System.Windows.Forms.RadioButton
    Friend WithEvents UseAll As System.Windows.Forms.RadioButton
    Friend WithEvents labelsense As System.Windows.Forms.Label
    Friend WithEvents Sensitivity As System.Windows.Forms.TrackBar
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Tval As System.Windows.Forms.Label
    Friend WithEvents ThresPeaks As System.Windows.Forms.TrackBar
    Friend WithEvents Vsens As System.Windows.Forms.Label
    Friend WithEvents Show_Labels As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents RecOnLog As System.Windows.Forms.Button
    Friend WithEvents SensePeaks As System.Windows.Forms.TrackBar
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Find_Min As System.Windows.Forms.CheckBox
    Friend WithEvents Find_Max As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonMaxMin As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindPeaksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TermsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
