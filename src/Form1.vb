' Declares the fields of Form1's designer-marked partial class: a Chart from the Windows Forms
' charting library (imported here so it needs no namespace prefix), menu, tool and status strips,
' a tab control with its pages, and the buttons, combo boxes, check boxes, text boxes, picture
' boxes and dialogs placed among them. No logic runs here, and each control field is only a
' reference. Until an instance is assigned, a field is Nothing, and code that reads it earlier
' raises a NullReferenceException. The three private fields at the top hold plain value state that
' starts as False and 0.
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these are class-level fields, their values persist between separate event-handler
    ''' calls, unlike locals. Until assigned, drag is False and mousex and mousey are 0.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a method in any part of this partial class subscribe to a control's events
    ''' with a Handles clause. Replacing the field's object moves those subscriptions to the new
    ''' instance. Friend makes each control reachable from anywhere in the assembly, not just this
    ''' class.
    ''' </summary>
    Friend WithEvents Chart1 As Chart
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MenuEdit As ToolStripMenuItem
    Friend WithEvents CalculationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents x_value As ToolStripStatusLabel
    Friend WithEvents y_value As ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripOpen As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    ''' <summary>
    ''' A TabPage appears only after it is added to a TabControl's TabPages collection, so the tab
    ''' order follows the order of insertion, not the order of these declarations.
    ''' </summary>
    Friend WithEvents TabComments As TabControl
    Friend WithEvents Plot As TabPage
    Friend WithEvents Print_TextBox As TabPage
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripZoomOut As ToolStripButton
    Friend WithEvents AddToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioSpline As RadioButton
    Friend WithEvents RadioScatter As RadioButton
    Friend WithEvents RadioLine As RadioButton
    Friend WithEvents Plot_Setup As TabPage
    Friend WithEvents RadioColumn As RadioButton
    ''' <summary>
    ''' ColorDialog is modal. ShowDialog returns a DialogResult, and the chosen colour is read from
    ''' its Color property only when the result is OK.
    ''' </summary>
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ComboLegend As ComboBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckInvX As CheckBox
    Friend WithEvents CheckInvY As CheckBox
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 and SelectedItem as Nothing while no entry is chosen,
    ''' so code that reads the axis-scale choice must handle that state.
    ''' </summary>
    Friend WithEvents ComboXscale As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboYscale As ComboBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Series_list As ComboBox
    Friend WithEvents Close_series As PictureBox
    Friend WithEvents HooverLine As CheckBox
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click only for controls whose ContextMenuStrip property
    ''' refers to it. The declaration alone attaches it to nothing.
    ''' </summary>
    Friend WithEvents PLOT_MENU As ContextMenuStrip
    Friend WithEvents DeleteSeriesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NormalizeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SecondaryAxisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents B_Compute As Button
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Smooth_btn As ToolStripButton
    Friend WithEvents Fit_btn As ToolStripButton
    Friend WithEvents ToolIntercept As ToolStripStatusLabel
    ''' <summary>
    ''' Tool_S1 through Tool_S10 are ten separate fields, not an array, so any loop over them needs
    ''' its own collection or must name each label.
    ''' </summary>
    Friend WithEvents Tool_S1 As ToolStripStatusLabel
    Friend WithEvents Tool_S2 As ToolStripStatusLabel
    Friend WithEvents Tool_S3 As ToolStripStatusLabel
    Friend WithEvents Tool_S4 As ToolStripStatusLabel
    Friend WithEvents Tool_S5 As ToolStripStatusLabel
    Friend WithEvents Tool_S6 As ToolStripStatusLabel
    Friend WithEvents Tool_S7 As ToolStripStatusLabel
    Friend WithEvents Tool_S8 As ToolStripStatusLabel
    Friend WithEvents Tool_S9 As ToolStripStatusLabel
    Friend WithEvents Tool_S10 As ToolStripStatusLabel
    Friend WithEvents Int_Result As TextBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    ''' <summary>
    ''' Unlike the plain TextBox fields, this RichTextBox can format individual runs of text, such
    ''' as colour or font per selection.
    ''' </summary>
    Friend WithEvents Fit_Result As RichTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Fit_Compute As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents FontLayoutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LogDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataFittingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Remove_BS As Button
    Friend WithEvents Add_BS As Button
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents BSType As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents AppBS As Button
    Friend WithEvents Preview_BL As CheckBox
    Friend WithEvents CleanBS As Button
    Friend WithEvents BaseLineCorrectionToolStripMenuItem As ToolStripMenuItem

End Class
