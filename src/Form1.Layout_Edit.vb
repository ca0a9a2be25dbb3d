Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Save_Cont = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.File1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.File10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveLeftRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalizeAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutBeforeXvalueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutAfterXvalueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntegrateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataFittingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmothToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaseLineCorrectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSlopeChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindPeaksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MathematicalOperationsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReleaseNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckAssociationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripOpen = New System.Windows.Forms.ToolStripButton()
        Me.SaveButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.Clean_Plot = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Undo = New System.Windows.Forms.ToolStripButton()
        Me.redo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Up = New System.Windows.Forms.ToolStripButton()
        Me.Down = New System.Windows.Forms.ToolStripButton()
        Me.AutoStack = New System.Windows.Forms.ToolStripButton()
        Me.Normalizar = New System.Windows.Forms.ToolStripButton()
        Me.Norm_All = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Cut_Left = New System.Windows.Forms.ToolStripButton()
        Me.Cut_right = New System.Windows.Forms.ToolStripButton()
        Me.Split_Data = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Move_LR = New System.Windows.Forms.ToolStripButton()
        Me.MoveUD = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Operations = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Integrate = New System.Windows.Forms.ToolStripButton()
        Me.Smooth_btn = New System.Windows.Forms.ToolStripButton()
        Me.Fit_btn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Intercept_Button = New System.Windows.Forms.ToolStripButton()
        Me.ButtonMaxMin = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.x_value = New System.Windows.Forms.ToolStripStatusLabel()
        Me.y_value = New System.Windows.Forms.ToolStripStatusLabel()
        Me.y2_value = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolIntercept = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tool_S10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Series_list = New System.Windows.Forms.ComboBox()
        Me.Close_series = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabComments = New System.Windows.Forms.TabControl()
        Me.Plot = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioLine = New System.Windows.Forms.RadioButton()
        Me.RadioScatter = New System.Windows.Forms.RadioButton()
        Me.RadioSpline = New System.Windows.Forms.RadioButton()
        Me.RadioColumn = New System.Windows.Forms.RadioButton()
        Me.LineDot = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LineSize = New System.Windows.Forms.NumericUpDown()
        Me.CheckHighlight = New System.Windows.Forms.CheckBox()
        Me.HooverLine = New System.Windows.Forms.CheckBox()
        Me.Point_Type = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ComboLegend = New System.Windows.Forms.ComboBox()
        Me.CheckInvX = New System.Windows.Forms.CheckBox()
        Me.CheckInvY = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboXscale = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboYscale = New System.Windows.Forms.ComboBox()
        Me.Ref_Line = New System.Windows.Forms.CheckBox()
        Me.refhorizontal = New System.Windows.Forms.TextBox()
        Me.Plot_Setup = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboFont = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboSize = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboGrid = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBackgroud = New System.Windows.Forms.ComboBox()
        Me.Default_color = New System.Windows.Forms.Button()
        Me.Save_colors = New System.Windows.Forms.Button()
        Me.Tools = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Tools_Settings = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Baseline_Select = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.B_Preview = New System.Windows.Forms.Button()
        Me.B_Compute = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Int_Result = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Fit_Compute = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Fit_Result = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Moving_avg = New System.Windows.Forms.RadioButton()
        Me.bspline = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Bar_Level = New System.Windows.Forms.TrackBar()
        Me.Preview = New System.Windows.Forms.CheckBox()
        Me.Apply_smooth = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.BSType = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Add_BS = New System.Windows.Forms.Button()
        Me.Remove_BS = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Preview_BL = New System.Windows.Forms.CheckBox()
        Me.AppBS = New System.Windows.Forms.Button()
        Me.CleanBS = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.UseAll = New System.Windows.Forms.RadioButton()
        Me.UseRange = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.labelsense = New System.Windows.Forms.Label()
        Me.Sensitivity = New System.Windows.Forms.TrackBar()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Comp_Intercept = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Results_Intercept = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Find_Max = New System.Windows.Forms.CheckBox()
        Me.Find_Min = New System.Windows.Forms.CheckBox()
        Me.Show_Labels = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.SensePeaks = New System.Windows.Forms.TrackBar()
        Me.Vsens = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ThresPeaks = New System.Windows.Forms.TrackBar()
        Me.Tval = New System.Windows.Forms.Label()
        Me.RecOnLog = New System.Windows.Forms.Button()
        Me.Print_TextBox = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SaveRichText = New System.Windows.Forms.Button()
        Me.PLOT_MENU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteSeriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondaryAxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalizeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutBeforePositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutAfterPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutAllBeforePositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutAllAfterPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.TimerWeel = New System.Windows.Forms.Timer(Me.components)
        Me.TimerUndo = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Close_series, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabComments.SuspendLayout()
        Me.Plot.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.LineSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Plot_Setup.SuspendLayout()
        Me.Tools.SuspendLayout()
        Me.Tools_Settings.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.Bar_Level, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.Sensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.SensePeaks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThresPeaks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Print_TextBox.SuspendLayout()
        Me.PLOT_MENU.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MenuEdit, Me.DataTool, Me.CalculationToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1084, 24)
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.AddToolStripMenuItem, Me.CloseToolStripMenuItem1, Me.ToolStripSeparator2, Me.ToolStripMenuItem1, Me.Save_Cont, Me.SaveToolStripMenuItem, Me.ExportDataToolStripMenuItem, Me.ToolStripSeparator3, Me.CopyToolStripMenuItem, Me.PrintToolStripMenuItem, Me.MenuPrintSetup, Me.ToolStripSeparator6, Me.Recent, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Enabled = False
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Text = "&Add Series..."
        '
        'CloseToolStripMenuItem1
        '
        Me.CloseToolStripMenuItem1.Name = "CloseToolStripMenuItem1"
        Me.CloseToolStripMenuItem1.Text = "&Close"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "&Load Project..."
        '
        'Save_Cont
        '
        Me.Save_Cont.Enabled = False
        Me.Save_Cont.Name = "Save_Cont"
        Me.Save_Cont.Text = "&Save Project"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Text = "Save Project &As..."
        '
        'ExportDataToolStripMenuItem
        '
        Me.ExportDataToolStripMenuItem.Enabled = False
        Me.ExportDataToolStripMenuItem.Name = "ExportDataToolStripMenuItem"
        Me.ExportDataToolStripMenuItem.Text = "&Export Data..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Text = "Cop&y Plot"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Enabled = False
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Text = "&Print..."
        '
        'MenuPrintSetup
        '
        Me.MenuPrintSetup.Enabled = False
        Me.MenuPrintSetup.Name = "MenuPrintSetup"
        Me.MenuPrintSetup.Text = "Print Set&up..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'Recent
        '
        Me.Recent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File1, Me.File2, Me.File3, Me.File4, Me.File5, Me.File6, Me.File7, Me.File8, Me.File9, Me.File10})
        Me.Recent.Name = "Recent"
        Me.Recent.Text = "&Recent Files"
        '
        'File1
        '
        Me.File1.Name = "File1"
        Me.File1.Text = "File1"
        '
        'File2
        '
        Me.File2.Name = "File2"
        Me.File2.Text = "File2"
        '
        'File3
        '
        Me.File3.Name = "File3"
        Me.File3.Text = "File3"
        '
        'File4
        '
        Me.File4.Name = "File4"
        Me.File4.Text = "File4"
        '
        'File5
        '
        Me.File5.Name = "File5"
        Me.File5.Text = "File5"
        '
        'File6
        '
        Me.File6.Name = "File6"
        Me.File6.Text = "File6"
        '
        'File7
        '
        Me.File7.Name = "File7"
        Me.File7.Text = "File7"
        '
        'File8
        '
        Me.File8.Name = "File8"
        Me.File8.Text = "File8"
        '
        'File9
        '
        Me.File9.Name = "File9"
        Me.File9.Text = "File9"
        '
        'File10
        '
        Me.File10.Name = "File10"
        Me.File10.Text = "File10"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'MenuEdit
        '
        Me.MenuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontLayoutToolStripMenuItem, Me.LogDataToolStripMenuItem, Me.ToolStripSeparator14, Me.MoveUpDownToolStripMenuItem, Me.MoveLeftRightToolStripMenuItem, Me.NormalizeToolStripMenuItem, Me.NormalizeAllToolStripMenuItem})
        Me.MenuEdit.Enabled = False
        Me.MenuEdit.Name = "MenuEdit"
        Me.MenuEdit.Text = "&Edit"
        '
        'FontLayoutToolStripMenuItem
        '
        Me.FontLayoutToolStripMenuItem.Name = "FontLayoutToolStripMenuItem"
        Me.FontLayoutToolStripMenuItem.Text = "&Font and Layout"
        '
        'LogDataToolStripMenuItem
        '
        Me.LogDataToolStripMenuItem.Name = "LogDataToolStripMenuItem"
        Me.LogDataToolStripMenuItem.Text = "&Log Data"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'MoveUpDownToolStripMenuItem
        '
        Me.MoveUpDownToolStripMenuItem.Name = "MoveUpDownToolStripMenuItem"
        Me.MoveUpDownToolStripMenuItem.Text = "Move Series &Up/Down"
        '
        'MoveLeftRightToolStripMenuItem
        '
        Me.MoveLeftRightToolStripMenuItem.Name = "MoveLeftRightToolStripMenuItem"
        Me.MoveLeftRightToolStripMenuItem.Text = "Move Series Left/&Right"
        '
        'NormalizeToolStripMenuItem
        '
        Me.NormalizeToolStripMenuItem.Name = "NormalizeToolStripMenuItem"
        Me.NormalizeToolStripMenuItem.Text = "&Normalize Series"
        '
        'NormalizeAllToolStripMenuItem
        '
        Me.NormalizeAllToolStripMenuItem.Name = "NormalizeAllToolStripMenuItem"
        Me.NormalizeAllToolStripMenuItem.Text = "Normalize &All Series"
        '
        'DataTool
        '
        Me.DataTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutBeforeXvalueToolStripMenuItem, Me.CutAfterXvalueToolStripMenuItem, Me.SplitDataToolStripMenuItem})
        Me.DataTool.Enabled = False
        Me.DataTool.Name = "DataTool"
        Me.DataTool.Text = "&Data"
        '
        'CutBeforeXvalueToolStripMenuItem
        '
        Me.CutBeforeXvalueToolStripMenuItem.Name = "CutBeforeXvalueToolStripMenuItem"
        Me.CutBeforeXvalueToolStripMenuItem.Text = "Cut &Before X Value..."
        '
        'CutAfterXvalueToolStripMenuItem
        '
        Me.CutAfterXvalueToolStripMenuItem.Name = "CutAfterXvalueToolStripMenuItem"
        Me.CutAfterXvalueToolStripMenuItem.Text = "Cut &After X Value..."
        '
        'SplitDataToolStripMenuItem
        '
        Me.SplitDataToolStripMenuItem.Name = "SplitDataToolStripMenuItem"
        Me.SplitDataToolStripMenuItem.Text = "&Split Data..."
        '
        'CalculationToolStripMenuItem
        '
        Me.CalculationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntegrateToolStripMenuItem, Me.DataFittingToolStripMenuItem, Me.SmothToolStripMenuItem, Me.BaseLineCorrectionToolStripMenuItem, Me.DataSlopeChangeToolStripMenuItem, Me.FindPeaksToolStripMenuItem, Me.MathematicalOperationsMenu})
        Me.CalculationToolStripMenuItem.Enabled = False
        Me.CalculationToolStripMenuItem.Name = "CalculationToolStripMenuItem"
        Me.CalculationToolStripMenuItem.Text = "&Calculation"
        '
        'IntegrateToolStripMenuItem
        '
        Me.IntegrateToolStripMenuItem.Name = "IntegrateToolStripMenuItem"
        Me.IntegrateToolStripMenuItem.Text = "&Integration"
        '
        'DataFittingToolStripMenuItem
        '
        Me.DataFittingToolStripMenuItem.Name = "DataFittingToolStripMenuItem"
        Me.DataFittingToolStripMenuItem.Text = "Data &Fitting"
        '
        'SmothToolStripMenuItem
        '
        Me.SmothToolStripMenuItem.Name = "SmothToolStripMenuItem"
        Me.SmothToolStripMenuItem.Text = "&Smooth"
        '
        'BaseLineCorrectionToolStripMenuItem
        '
        Me.BaseLineCorrectionToolStripMenuItem.Name = "BaseLineCorrectionToolStripMenuItem"
        Me.BaseLineCorrectionToolStripMenuItem.Text = "&Baseline Correction"
        '
        'DataSlopeChangeToolStripMenuItem
        '
        Me.DataSlopeChangeToolStripMenuItem.Name = "DataSlopeChangeToolStripMenuItem"
        Me.DataSlopeChangeToolStripMenuItem.Text = "&Onset (Slope Change)"
        '
        'FindPeaksToolStripMenuItem
        '
        Me.FindPeaksToolStripMenuItem.Name = "FindPeaksToolStripMenuItem"
        Me.FindPeaksToolStripMenuItem.Text = "Find &Peaks"
        '
        'MathematicalOperationsMenu
        '
        Me.MathematicalOperationsMenu.Enabled = False
        Me.MathematicalOperationsMenu.Name = "MathematicalOperationsMenu"
        Me.MathematicalOperationsMenu.Text = "&Mathematical Operations..."
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1, Me.CheckUpdateToolStripMenuItem, Me.ReleaseNotesToolStripMenuItem, Me.TermsToolStripMenuItem, Me.ToolStripSeparator13, Me.CheckAssociationsToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Text = "&About"
        '
        'CheckUpdateToolStripMenuItem
        '
        Me.CheckUpdateToolStripMenuItem.Name = "CheckUpdateToolStripMenuItem"
        Me.CheckUpdateToolStripMenuItem.Text = "Check for &Updates"
        '
        'ReleaseNotesToolStripMenuItem
        '
        Me.ReleaseNotesToolStripMenuItem.Name = "ReleaseNotesToolStripMenuItem"
        Me.ReleaseNotesToolStripMenuItem.Text = "&Release Notes"
        '
        'TermsToolStripMenuItem
        '
        Me.TermsToolStripMenuItem.Name = "TermsToolStripMenuItem"
        Me.TermsToolStripMenuItem.Text = "&Terms of Use"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'CheckAssociationsToolStripMenuItem
        '
        Me.CheckAssociationsToolStripMenuItem.Name = "CheckAssociationsToolStripMenuItem"
        Me.CheckAssociationsToolStripMenuItem.Text = "File &Associations..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripOpen, Me.SaveButton, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripZoomOut, Me.Clean_Plot, Me.ToolStripSeparator12, Me.Undo, Me.redo, Me.ToolStripSeparator5, Me.Up, Me.Down, Me.AutoStack, Me.Normalizar, Me.Norm_All, Me.ToolStripSeparator9, Me.Cut_Left, Me.Cut_right, Me.Split_Data, Me.ToolStripSeparator10, Me.Move_LR, Me.MoveUD, Me.ToolStripSeparator11, Me.Operations, Me.ToolStripSeparator7, Me.Integrate, Me.Smooth_btn, Me.Fit_btn, Me.ToolStripSeparator15, Me.Intercept_Button, Me.ButtonMaxMin})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1084, 25)
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripOpen
        '
        Me.ToolStripOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripOpen.Name = "ToolStripOpen"
        Me.ToolStripOpen.Text = "Open"
        '
        'SaveButton
        '
        Me.SaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SaveButton.Enabled = False
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Legend"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Enabled = False
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Limits"
        '
        'ToolStripZoomOut
        '
        Me.ToolStripZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripZoomOut.Enabled = False
        Me.ToolStripZoomOut.Name = "ToolStripZoomOut"
        Me.ToolStripZoomOut.Text = "Zoom Out"
        '
        'Clean_Plot
        '
        Me.Clean_Plot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Clean_Plot.Enabled = False
        Me.Clean_Plot.Name = "Clean_Plot"
        Me.Clean_Plot.Text = "Clean"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'Undo
        '
        Me.Undo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Undo.Enabled = False
        Me.Undo.Name = "Undo"
        Me.Undo.Text = "Undo"
        '
        'redo
        '
        Me.redo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.redo.Enabled = False
        Me.redo.Name = "redo"
        Me.redo.Text = "Redo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'Up
        '
        Me.Up.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Up.Enabled = False
        Me.Up.Name = "Up"
        Me.Up.Text = "Up"
        '
        'Down
        '
        Me.Down.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Down.Enabled = False
        Me.Down.Name = "Down"
        Me.Down.Text = "Down"
        '
        'AutoStack
        '
        Me.AutoStack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AutoStack.Enabled = False
        Me.AutoStack.Name = "AutoStack"
        Me.AutoStack.Text = "Stack"
        '
        'Normalizar
        '
        Me.Normalizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Normalizar.Enabled = False
        Me.Normalizar.Name = "Normalizar"
        Me.Normalizar.Text = "Norm"
        '
        'Norm_All
        '
        Me.Norm_All.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Norm_All.Enabled = False
        Me.Norm_All.Name = "Norm_All"
        Me.Norm_All.Text = "Norm All"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'Cut_Left
        '
        Me.Cut_Left.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Cut_Left.Enabled = False
        Me.Cut_Left.Name = "Cut_Left"
        Me.Cut_Left.Text = "Cut Left"
        '
        'Cut_right
        '
        Me.Cut_right.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Cut_right.Enabled = False
        Me.Cut_right.Name = "Cut_right"
        Me.Cut_right.Text = "Cut Right"
        '
        'Split_Data
        '
        Me.Split_Data.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Split_Data.Enabled = False
        Me.Split_Data.Name = "Split_Data"
        Me.Split_Data.Text = "Split"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'Move_LR
        '
        Me.Move_LR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Move_LR.Enabled = False
        Me.Move_LR.Name = "Move_LR"
        Me.Move_LR.Text = "Move X"
        '
        'MoveUD
        '
        Me.MoveUD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MoveUD.Enabled = False
        Me.MoveUD.Name = "MoveUD"
        Me.MoveUD.Text = "Move Y"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'Operations
        '
        Me.Operations.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Operations.Enabled = False
        Me.Operations.Name = "Operations"
        Me.Operations.Text = "Math"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'Integrate
        '
        Me.Integrate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Integrate.Enabled = False
        Me.Integrate.Name = "Integrate"
        Me.Integrate.Text = "Integrate"
        '
        'Smooth_btn
        '
        Me.Smooth_btn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Smooth_btn.Enabled = False
        Me.Smooth_btn.Name = "Smooth_btn"
        Me.Smooth_btn.Text = "Smooth"
        '
        'Fit_btn
        '
        Me.Fit_btn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Fit_btn.Enabled = False
        Me.Fit_btn.Name = "Fit_btn"
        Me.Fit_btn.Text = "Fit"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'Intercept_Button
        '
        Me.Intercept_Button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Intercept_Button.Enabled = False
        Me.Intercept_Button.Name = "Intercept_Button"
        Me.Intercept_Button.Text = "Onset"
        '
        'ButtonMaxMin
        '
        Me.ButtonMaxMin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ButtonMaxMin.Enabled = False
        Me.ButtonMaxMin.Name = "ButtonMaxMin"
        Me.ButtonMaxMin.Text = "Peaks"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.x_value, Me.y_value, Me.y2_value, Me.ToolIntercept, Me.Tool_S1, Me.Tool_S2, Me.Tool_S3, Me.Tool_S4, Me.Tool_S5, Me.Tool_S6, Me.Tool_S7, Me.Tool_S8, Me.Tool_S9, Me.Tool_S10})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 689)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1084, 22)
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'x_value
        '
        Me.x_value.Name = "x_value"
        Me.x_value.Text = "x = ?"
        '
        'y_value
        '
        Me.y_value.Name = "y_value"
        Me.y_value.Text = "y = ?"
        '
        'y2_value
        '
        Me.y2_value.Name = "y2_value"
        Me.y2_value.Text = "y2 = ?"
        Me.y2_value.Visible = False
        '
        'ToolIntercept
        '
        Me.ToolIntercept.Name = "ToolIntercept"
        Me.ToolIntercept.Text = "Values:"
        Me.ToolIntercept.Visible = False
        '
        'Tool_S1
        '
        Me.Tool_S1.Name = "Tool_S1"
        Me.Tool_S1.Text = "S1"
        Me.Tool_S1.Visible = False
        '
        'Tool_S2
        '
        Me.Tool_S2.Name = "Tool_S2"
        Me.Tool_S2.Text = "S2"
        Me.Tool_S2.Visible = False
        '
        'Tool_S3
        '
        Me.Tool_S3.Name = "Tool_S3"
        Me.Tool_S3.Text = "S3"
        Me.Tool_S3.Visible = False
        '
        'Tool_S4
        '
        Me.Tool_S4.Name = "Tool_S4"
        Me.Tool_S4.Text = "S4"
        Me.Tool_S4.Visible = False
        '
        'Tool_S5
        '
        Me.Tool_S5.Name = "Tool_S5"
        Me.Tool_S5.Text = "S5"
        Me.Tool_S5.Visible = False
        '
        'Tool_S6
        '
        Me.Tool_S6.Name = "Tool_S6"
        Me.Tool_S6.Text = "S6"
        Me.Tool_S6.Visible = False
        '
        'Tool_S7
        '
        Me.Tool_S7.Name = "Tool_S7"
        Me.Tool_S7.Text = "S7"
        Me.Tool_S7.Visible = False
        '
        'Tool_S8
        '
        Me.Tool_S8.Name = "Tool_S8"
        Me.Tool_S8.Text = "S8"
        Me.Tool_S8.Visible = False
        '
        'Tool_S9
        '
        Me.Tool_S9.Name = "Tool_S9"
        Me.Tool_S9.Text = "S9"
        Me.Tool_S9.Visible = False
        '
        'Tool_S10
        '
        Me.Tool_S10.Name = "Tool_S10"
        Me.Tool_S10.Text = "S10"
        Me.Tool_S10.Visible = False
        '
        'Chart1
        '
        Me.Chart1.AllowDrop = True
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ContextMenuStrip = Me.PLOT_MENU
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 79)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(754, 610)
        Me.Chart1.Text = "Chart1"
        Me.Chart1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.AllowDrop = True
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 79)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(754, 610)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Series_list)
        Me.Panel1.Controls.Add(Me.Close_series)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1084, 30)
        '
        'Series_list
        '
        Me.Series_list.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Series_list.FormattingEnabled = True
        Me.Series_list.Location = New System.Drawing.Point(6, 4)
        Me.Series_list.Name = "Series_list"
        Me.Series_list.Size = New System.Drawing.Size(300, 21)
        Me.Series_list.Visible = False
        '
        'Close_series
        '
        Me.Close_series.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Close_series.Location = New System.Drawing.Point(312, 4)
        Me.Close_series.Name = "Close_series"
        Me.Close_series.Size = New System.Drawing.Size(21, 21)
        Me.Close_series.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(1057, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(21, 21)
        '
        'TabComments
        '
        Me.TabComments.Controls.Add(Me.Plot)
        Me.TabComments.Controls.Add(Me.Plot_Setup)
        Me.TabComments.Controls.Add(Me.Tools)
        Me.TabComments.Controls.Add(Me.Print_TextBox)
        Me.TabComments.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabComments.Location = New System.Drawing.Point(754, 79)
        Me.TabComments.Name = "TabComments"
        Me.TabComments.SelectedIndex = 0
        Me.TabComments.Size = New System.Drawing.Size(330, 610)
        Me.TabComments.Visible = False
        '
        'Plot
        '
        Me.Plot.Controls.Add(Me.GroupBox1)
        Me.Plot.Controls.Add(Me.Label5)
        Me.Plot.Controls.Add(Me.LineSize)
        Me.Plot.Controls.Add(Me.CheckHighlight)
        Me.Plot.Controls.Add(Me.HooverLine)
        Me.Plot.Controls.Add(Me.Point_Type)
        Me.Plot.Controls.Add(Me.CheckBox1)
        Me.Plot.Controls.Add(Me.ComboLegend)
        Me.Plot.Controls.Add(Me.CheckInvX)
        Me.Plot.Controls.Add(Me.CheckInvY)
        Me.Plot.Controls.Add(Me.Label4)
        Me.Plot.Controls.Add(Me.ComboXscale)
        Me.Plot.Controls.Add(Me.Label3)
        Me.Plot.Controls.Add(Me.ComboYscale)
        Me.Plot.Controls.Add(Me.Ref_Line)
        Me.Plot.Controls.Add(Me.refhorizontal)
        Me.Plot.Location = New System.Drawing.Point(4, 22)
        Me.Plot.Name = "Plot"
        Me.Plot.Padding = New System.Windows.Forms.Padding(3)
        Me.Plot.Text = "Plot"
        Me.Plot.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioLine)
        Me.GroupBox1.Controls.Add(Me.RadioScatter)
        Me.GroupBox1.Controls.Add(Me.RadioSpline)
        Me.GroupBox1.Controls.Add(Me.RadioColumn)
        Me.GroupBox1.Controls.Add(Me.LineDot)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 140)
        Me.GroupBox1.Text = "Plot Type"
        '
        'RadioLine
        '
        Me.RadioLine.AutoSize = True
        Me.RadioLine.Checked = True
        Me.RadioLine.Location = New System.Drawing.Point(10, 20)
        Me.RadioLine.Name = "RadioLine"
        Me.RadioLine.TabStop = True
        Me.RadioLine.Text = "Line"
        Me.RadioLine.UseVisualStyleBackColor = True
        '
        'RadioScatter
        '
        Me.RadioScatter.AutoSize = True
        Me.RadioScatter.Location = New System.Drawing.Point(10, 43)
        Me.RadioScatter.Name = "RadioScatter"
        Me.RadioScatter.Text = "Scatter"
        Me.RadioScatter.UseVisualStyleBackColor = True
        '
        'RadioSpline
        '
        Me.RadioSpline.AutoSize = True
        Me.RadioSpline.Location = New System.Drawing.Point(10, 66)
        Me.RadioSpline.Name = "RadioSpline"
        Me.RadioSpline.Text = "Spline"
        Me.RadioSpline.UseVisualStyleBackColor = True
        '
        'RadioColumn
        '
        Me.RadioColumn.AutoSize = True
        Me.RadioColumn.Location = New System.Drawing.Point(10, 89)
        Me.RadioColumn.Name = "RadioColumn"
        Me.RadioColumn.Text = "Column"
        Me.RadioColumn.UseVisualStyleBackColor = True
        '
        'LineDot
        '
        Me.LineDot.AutoSize = True
        Me.LineDot.Location = New System.Drawing.Point(10, 112)
        Me.LineDot.Name = "LineDot"
        Me.LineDot.Text = "Line + Points"
        Me.LineDot.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(165, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Line Size"
        '
        'LineSize
        '
        Me.LineSize.DecimalPlaces = 2
        Me.LineSize.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.LineSize.Location = New System.Drawing.Point(165, 30)
        Me.LineSize.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.LineSize.Minimum = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.LineSize.Name = "LineSize"
        Me.LineSize.Size = New System.Drawing.Size(70, 20)
        Me.LineSize.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'CheckHighlight
        '
        Me.CheckHighlight.AutoSize = True
        Me.CheckHighlight.Location = New System.Drawing.Point(165, 60)
        Me.CheckHighlight.Name = "CheckHighlight"
        Me.CheckHighlight.Text = "Highlight selected"
        Me.CheckHighlight.UseVisualStyleBackColor = True
        '
        'HooverLine
        '
        Me.HooverLine.AutoSize = True
        Me.HooverLine.Location = New System.Drawing.Point(165, 83)
        Me.HooverLine.Name = "HooverLine"
        Me.HooverLine.Text = "Hover line"
        Me.HooverLine.UseVisualStyleBackColor = True
        '
        'Point_Type
        '
        Me.Point_Type.Enabled = False
        Me.Point_Type.FormattingEnabled = True
        Me.Point_Type.Items.AddRange(New Object() {"Circle", "Triangle", "Square", "Diamond", "Cross", "Star"})
        Me.Point_Type.Location = New System.Drawing.Point(165, 116)
        Me.Point_Type.Name = "Point_Type"
        Me.Point_Type.Size = New System.Drawing.Size(121, 21)
        Me.Point_Type.Text = "Circle"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(6, 160)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "Legend"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboLegend
        '
        Me.ComboLegend.FormattingEnabled = True
        Me.ComboLegend.Items.AddRange(New Object() {"Top", "Bottom", "Left", "Right"})
        Me.ComboLegend.Location = New System.Drawing.Point(90, 157)
        Me.ComboLegend.Name = "ComboLegend"
        Me.ComboLegend.Size = New System.Drawing.Size(121, 21)
        Me.ComboLegend.Text = "Right"
        '
        'CheckInvX
        '
        Me.CheckInvX.AutoSize = True
        Me.CheckInvX.Location = New System.Drawing.Point(6, 190)
        Me.CheckInvX.Name = "CheckInvX"
        Me.CheckInvX.Text = "Invert X"
        Me.CheckInvX.UseVisualStyleBackColor = True
        '
        'CheckInvY
        '
        Me.CheckInvY.AutoSize = True
        Me.CheckInvY.Location = New System.Drawing.Point(90, 190)
        Me.CheckInvY.Name = "CheckInvY"
        Me.CheckInvY.Text = "Invert Y"
        Me.CheckInvY.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 223)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "X Scale"
        '
        'ComboXscale
        '
        Me.ComboXscale.FormattingEnabled = True
        Me.ComboXscale.Items.AddRange(New Object() {"Linear", "Logarithmic"})
        Me.ComboXscale.Location = New System.Drawing.Point(90, 220)
        Me.ComboXscale.Name = "ComboXscale"
        Me.ComboXscale.Size = New System.Drawing.Size(121, 21)
        Me.ComboXscale.Text = "Linear"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 250)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Y Scale"
        '
        'ComboYscale
        '
        Me.ComboYscale.FormattingEnabled = True
        Me.ComboYscale.Items.AddRange(New Object() {"Linear", "Logarithmic"})
        Me.ComboYscale.Location = New System.Drawing.Point(90, 247)
        Me.ComboYscale.Name = "ComboYscale"
        Me.ComboYscale.Size = New System.Drawing.Size(121, 21)
        Me.ComboYscale.Text = "Linear"
        '
        'Ref_Line
        '
        Me.Ref_Line.AutoSize = True
        Me.Ref_Line.Location = New System.Drawing.Point(6, 280)
        Me.Ref_Line.Name = "Ref_Line"
        Me.Ref_Line.Text = "Reference line, y ="
        Me.Ref_Line.UseVisualStyleBackColor = True
        '
        'refhorizontal
        '
        Me.refhorizontal.Location = New System.Drawing.Point(150, 278)
        Me.refhorizontal.Name = "refhorizontal"
        Me.refhorizontal.Size = New System.Drawing.Size(100, 20)
        '
        'Plot_Setup
        '
        Me.Plot_Setup.Controls.Add(Me.Label7)
        Me.Plot_Setup.Controls.Add(Me.ComboFont)
        Me.Plot_Setup.Controls.Add(Me.Label6)
        Me.Plot_Setup.Controls.Add(Me.ComboSize)
        Me.Plot_Setup.Controls.Add(Me.Label1)
        Me.Plot_Setup.Controls.Add(Me.ComboGrid)
        Me.Plot_Setup.Controls.Add(Me.Label2)
        Me.Plot_Setup.Controls.Add(Me.ComboBackgroud)
        Me.Plot_Setup.Controls.Add(Me.Default_color)
        Me.Plot_Setup.Controls.Add(Me.Save_colors)
        Me.Plot_Setup.Location = New System.Drawing.Point(4, 22)
        Me.Plot_Setup.Name = "Plot_Setup"
        Me.Plot_Setup.Padding = New System.Windows.Forms.Padding(3)
        Me.Plot_Setup.Text = "Layout"
        Me.Plot_Setup.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Font"
        '
        'ComboFont
        '
        Me.ComboFont.FormattingEnabled = True
        Me.ComboFont.Location = New System.Drawing.Point(90, 9)
        Me.ComboFont.Name = "ComboFont"
        Me.ComboFont.Size = New System.Drawing.Size(210, 21)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Size"
        '
        'ComboSize
        '
        Me.ComboSize.FormattingEnabled = True
        Me.ComboSize.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "14", "16", "18", "20", "24"})
        Me.ComboSize.Location = New System.Drawing.Point(90, 36)
        Me.ComboSize.Name = "ComboSize"
        Me.ComboSize.Size = New System.Drawing.Size(60, 21)
        Me.ComboSize.Text = "8"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Grid"
        '
        'ComboGrid
        '
        Me.ComboGrid.FormattingEnabled = True
        Me.ComboGrid.Location = New System.Drawing.Point(90, 63)
        Me.ComboGrid.Name = "ComboGrid"
        Me.ComboGrid.Size = New System.Drawing.Size(210, 21)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Background"
        '
        'ComboBackgroud
        '
        Me.ComboBackgroud.FormattingEnabled = True
        Me.ComboBackgroud.Location = New System.Drawing.Point(90, 90)
        Me.ComboBackgroud.Name = "ComboBackgroud"
        Me.ComboBackgroud.Size = New System.Drawing.Size(210, 21)
        '
        'Default_color
        '
        Me.Default_color.Location = New System.Drawing.Point(90, 125)
        Me.Default_color.Name = "Default_color"
        Me.Default_color.Size = New System.Drawing.Size(75, 23)
        Me.Default_color.Text = "Default"
        Me.Default_color.UseVisualStyleBackColor = True
        '
        'Save_colors
        '
        Me.Save_colors.Location = New System.Drawing.Point(171, 125)
        Me.Save_colors.Name = "Save_colors"
        Me.Save_colors.Size = New System.Drawing.Size(75, 23)
        Me.Save_colors.Text = "Save"
        Me.Save_colors.UseVisualStyleBackColor = True
        '
        'Tools
        '
        Me.Tools.Controls.Add(Me.Label8)
        Me.Tools.Controls.Add(Me.ComboBox1)
        Me.Tools.Controls.Add(Me.Tools_Settings)
        Me.Tools.Location = New System.Drawing.Point(4, 22)
        Me.Tools.Name = "Tools"
        Me.Tools.Padding = New System.Windows.Forms.Padding(3)
        Me.Tools.Text = "Tools"
        Me.Tools.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Tool"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"None", "Smooth", "Integration", "Data Fitting", "Baseline Correction", "Onset", "Peaks"})
        Me.ComboBox1.Location = New System.Drawing.Point(60, 9)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox1.Text = "None"
        '
        'Tools_Settings
        '
        Me.Tools_Settings.Controls.Add(Me.TabPage1)
        Me.Tools_Settings.Controls.Add(Me.TabPage2)
        Me.Tools_Settings.Controls.Add(Me.TabPage3)
        Me.Tools_Settings.Controls.Add(Me.TabPage4)
        Me.Tools_Settings.Controls.Add(Me.TabPage5)
        Me.Tools_Settings.Controls.Add(Me.TabPage6)
        Me.Tools_Settings.Location = New System.Drawing.Point(3, 40)
        Me.Tools_Settings.Name = "Tools_Settings"
        Me.Tools_Settings.SelectedIndex = 0
        Me.Tools_Settings.Size = New System.Drawing.Size(310, 535)
        Me.Tools_Settings.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Baseline_Select)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.B_Preview)
        Me.TabPage1.Controls.Add(Me.B_Compute)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Text = "Integration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Baseline"
        '
        'Baseline_Select
        '
        Me.Baseline_Select.FormattingEnabled = True
        Me.Baseline_Select.Items.AddRange(New Object() {"Two Points", "Two Points in Segments", "Polynomial", "Constant"})
        Me.Baseline_Select.Location = New System.Drawing.Point(70, 9)
        Me.Baseline_Select.Name = "Baseline_Select"
        Me.Baseline_Select.Size = New System.Drawing.Size(200, 21)
        Me.Baseline_Select.Text = "Two Points"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.TextBox7)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(285, 75)
        Me.GroupBox3.Text = "Select Data Points"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "X1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(40, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(90, 20)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(145, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "X2"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(177, 19)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(90, 20)
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(40, 45)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(90, 20)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(285, 50)
        Me.GroupBox2.Text = "Second Segment"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "X3"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(40, 19)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(90, 20)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(145, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "X4"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(177, 19)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(90, 20)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 180)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Order"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ComboBox3.Location = New System.Drawing.Point(70, 177)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox3.Text = "2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 205)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(285, 50)
        Me.GroupBox4.Text = "Integration Limits"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Xi"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(40, 19)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(90, 20)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(145, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Xf"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(177, 19)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(90, 20)
        '
        'B_Preview
        '
        Me.B_Preview.Enabled = False
        Me.B_Preview.Location = New System.Drawing.Point(6, 265)
        Me.B_Preview.Name = "B_Preview"
        Me.B_Preview.Size = New System.Drawing.Size(75, 23)
        Me.B_Preview.Text = "Preview"
        Me.B_Preview.UseVisualStyleBackColor = True
        '
        'B_Compute
        '
        Me.B_Compute.Enabled = False
        Me.B_Compute.Location = New System.Drawing.Point(87, 265)
        Me.B_Compute.Name = "B_Compute"
        Me.B_Compute.Size = New System.Drawing.Size(75, 23)
        Me.B_Compute.Text = "Compute"
        Me.B_Compute.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Int_Result)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 295)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(285, 50)
        Me.GroupBox5.Text = "Result"
        '
        'Int_Result
        '
        Me.Int_Result.Location = New System.Drawing.Point(8, 19)
        Me.Int_Result.Name = "Int_Result"
        Me.Int_Result.Size = New System.Drawing.Size(269, 20)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.ComboBox2)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.ComboBox4)
        Me.TabPage2.Controls.Add(Me.Fit_Compute)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Text = "Fitting"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.TextBox8)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.TextBox9)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(285, 50)
        Me.GroupBox6.Text = "Fitting Range"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Xi"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(40, 19)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(90, 20)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(145, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Xf"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(177, 19)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(90, 20)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Polynomial order"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ComboBox2.Location = New System.Drawing.Point(120, 65)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox2.Text = "1"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 95)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Through origin"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"True", "False"})
        Me.ComboBox4.Location = New System.Drawing.Point(120, 92)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox4.Text = "False"
        '
        'Fit_Compute
        '
        Me.Fit_Compute.Enabled = False
        Me.Fit_Compute.Location = New System.Drawing.Point(6, 125)
        Me.Fit_Compute.Name = "Fit_Compute"
        Me.Fit_Compute.Size = New System.Drawing.Size(75, 23)
        Me.Fit_Compute.Text = "Fit"
        Me.Fit_Compute.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(87, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Text = "Clear"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(168, 125)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.Text = "Close"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Fit_Result)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 158)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(285, 150)
        Me.GroupBox7.Text = "Result"
        '
        'Fit_Result
        '
        Me.Fit_Result.Location = New System.Drawing.Point(8, 19)
        Me.Fit_Result.Name = "Fit_Result"
        Me.Fit_Result.Size = New System.Drawing.Size(269, 122)
        Me.Fit_Result.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Moving_avg)
        Me.TabPage3.Controls.Add(Me.bspline)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Bar_Level)
        Me.TabPage3.Controls.Add(Me.Preview)
        Me.TabPage3.Controls.Add(Me.Apply_smooth)
        Me.TabPage3.Controls.Add(Me.Cancel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Text = "Smooth"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Moving_avg
        '
        Me.Moving_avg.AutoSize = True
        Me.Moving_avg.Checked = True
        Me.Moving_avg.Location = New System.Drawing.Point(6, 10)
        Me.Moving_avg.Name = "Moving_avg"
        Me.Moving_avg.TabStop = True
        Me.Moving_avg.Text = "Moving Average"
        Me.Moving_avg.UseVisualStyleBackColor = True
        Me.Moving_avg.Visible = False
        '
        'bspline
        '
        Me.bspline.AutoSize = True
        Me.bspline.Location = New System.Drawing.Point(6, 33)
        Me.bspline.Name = "bspline"
        Me.bspline.Text = "B-Spline"
        Me.bspline.UseVisualStyleBackColor = True
        Me.bspline.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Smooth Level 2"
        Me.Label9.Visible = False
        '
        'Bar_Level
        '
        Me.Bar_Level.Location = New System.Drawing.Point(6, 80)
        Me.Bar_Level.Maximum = 9
        Me.Bar_Level.Minimum = 2
        Me.Bar_Level.Name = "Bar_Level"
        Me.Bar_Level.Size = New System.Drawing.Size(230, 45)
        Me.Bar_Level.TickFrequency = 1
        Me.Bar_Level.Value = 2
        Me.Bar_Level.Visible = False
        '
        'Preview
        '
        Me.Preview.AutoSize = True
        Me.Preview.Location = New System.Drawing.Point(6, 130)
        Me.Preview.Name = "Preview"
        Me.Preview.Text = "Preview"
        Me.Preview.UseVisualStyleBackColor = True
        '
        'Apply_smooth
        '
        Me.Apply_smooth.Location = New System.Drawing.Point(6, 155)
        Me.Apply_smooth.Name = "Apply_smooth"
        Me.Apply_smooth.Size = New System.Drawing.Size(75, 23)
        Me.Apply_smooth.Text = "Apply"
        Me.Apply_smooth.UseVisualStyleBackColor = True
        Me.Apply_smooth.Visible = False
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(87, 155)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.BSType)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.ComboBox5)
        Me.TabPage4.Controls.Add(Me.Add_BS)
        Me.TabPage4.Controls.Add(Me.Remove_BS)
        Me.TabPage4.Controls.Add(Me.ListBox1)
        Me.TabPage4.Controls.Add(Me.Preview_BL)
        Me.TabPage4.Controls.Add(Me.AppBS)
        Me.TabPage4.Controls.Add(Me.CleanBS)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Text = "Baseline"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Type"
        '
        'BSType
        '
        Me.BSType.FormattingEnabled = True
        Me.BSType.Items.AddRange(New Object() {"Align Points", "Straight Lines", "Polynomial"})
        Me.BSType.Location = New System.Drawing.Point(70, 9)
        Me.BSType.Name = "BSType"
        Me.BSType.Size = New System.Drawing.Size(150, 21)
        Me.BSType.Text = "Straight Lines"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 39)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Order"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ComboBox5.Location = New System.Drawing.Point(70, 36)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox5.Text = "2"
        '
        'Add_BS
        '
        Me.Add_BS.Location = New System.Drawing.Point(6, 66)
        Me.Add_BS.Name = "Add_BS"
        Me.Add_BS.Size = New System.Drawing.Size(90, 23)
        Me.Add_BS.Text = "Add Point"
        Me.Add_BS.UseVisualStyleBackColor = True
        '
        'Remove_BS
        '
        Me.Remove_BS.Location = New System.Drawing.Point(102, 66)
        Me.Remove_BS.Name = "Remove_BS"
        Me.Remove_BS.Size = New System.Drawing.Size(90, 23)
        Me.Remove_BS.Text = "Remove Point"
        Me.Remove_BS.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(6, 95)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(285, 160)
        '
        'Preview_BL
        '
        Me.Preview_BL.AutoSize = True
        Me.Preview_BL.Checked = True
        Me.Preview_BL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Preview_BL.Location = New System.Drawing.Point(6, 262)
        Me.Preview_BL.Name = "Preview_BL"
        Me.Preview_BL.Text = "Preview"
        Me.Preview_BL.UseVisualStyleBackColor = True
        '
        'AppBS
        '
        Me.AppBS.Enabled = False
        Me.AppBS.Location = New System.Drawing.Point(6, 287)
        Me.AppBS.Name = "AppBS"
        Me.AppBS.Size = New System.Drawing.Size(75, 23)
        Me.AppBS.Text = "Apply"
        Me.AppBS.UseVisualStyleBackColor = True
        '
        'CleanBS
        '
        Me.CleanBS.Location = New System.Drawing.Point(87, 287)
        Me.CleanBS.Name = "CleanBS"
        Me.CleanBS.Size = New System.Drawing.Size(75, 23)
        Me.CleanBS.Text = "Clear"
        Me.CleanBS.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.UseAll)
        Me.TabPage5.Controls.Add(Me.UseRange)
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.TextBox10)
        Me.TabPage5.Controls.Add(Me.Label25)
        Me.TabPage5.Controls.Add(Me.TextBox11)
        Me.TabPage5.Controls.Add(Me.labelsense)
        Me.TabPage5.Controls.Add(Me.Sensitivity)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.TrackBar1)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.CheckBox2)
        Me.TabPage5.Controls.Add(Me.Comp_Intercept)
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Text = "Onset"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'UseAll
        '
        Me.UseAll.AutoSize = True
        Me.UseAll.Checked = True
        Me.UseAll.Location = New System.Drawing.Point(6, 10)
        Me.UseAll.Name = "UseAll"
        Me.UseAll.TabStop = True
        Me.UseAll.Text = "Visible range"
        Me.UseAll.UseVisualStyleBackColor = True
        '
        'UseRange
        '
        Me.UseRange.AutoSize = True
        Me.UseRange.Location = New System.Drawing.Point(6, 33)
        Me.UseRange.Name = "UseRange"
        Me.UseRange.Text = "Range"
        Me.UseRange.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 60)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Limits"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(55, 60)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "From"
        '
        'TextBox10
        '
        Me.TextBox10.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(90, 57)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(70, 20)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(170, 60)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "To"
        '
        'TextBox11
        '
        Me.TextBox11.Enabled = False
        Me.TextBox11.Location = New System.Drawing.Point(195, 57)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(70, 20)
        '
        'labelsense
        '
        Me.labelsense.AutoSize = True
        Me.labelsense.Location = New System.Drawing.Point(6, 92)
        Me.labelsense.Name = "labelsense"
        Me.labelsense.Text = "Sensitivity"
        '
        'Sensitivity
        '
        Me.Sensitivity.Location = New System.Drawing.Point(6, 110)
        Me.Sensitivity.Maximum = 100
        Me.Sensitivity.Minimum = 1
        Me.Sensitivity.Name = "Sensitivity"
        Me.Sensitivity.Size = New System.Drawing.Size(230, 45)
        Me.Sensitivity.TickFrequency = 10
        Me.Sensitivity.Value = 50
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(245, 115)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "0.50"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 160)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Segment gap"
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(6, 178)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(230, 45)
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 10
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(245, 183)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "0.10"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(6, 230)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "Live update"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Comp_Intercept
        '
        Me.Comp_Intercept.Location = New System.Drawing.Point(120, 226)
        Me.Comp_Intercept.Name = "Comp_Intercept"
        Me.Comp_Intercept.Size = New System.Drawing.Size(75, 23)
        Me.Comp_Intercept.Text = "Compute"
        Me.Comp_Intercept.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Results_Intercept)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 258)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(285, 200)
        Me.GroupBox8.Text = "Results"
        '
        'Results_Intercept
        '
        Me.Results_Intercept.Location = New System.Drawing.Point(8, 19)
        Me.Results_Intercept.Name = "Results_Intercept"
        Me.Results_Intercept.Size = New System.Drawing.Size(269, 172)
        Me.Results_Intercept.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Find_Max)
        Me.TabPage6.Controls.Add(Me.Find_Min)
        Me.TabPage6.Controls.Add(Me.Show_Labels)
        Me.TabPage6.Controls.Add(Me.Label33)
        Me.TabPage6.Controls.Add(Me.SensePeaks)
        Me.TabPage6.Controls.Add(Me.Vsens)
        Me.TabPage6.Controls.Add(Me.Label32)
        Me.TabPage6.Controls.Add(Me.ThresPeaks)
        Me.TabPage6.Controls.Add(Me.Tval)
        Me.TabPage6.Controls.Add(Me.RecOnLog)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Text = "Peaks"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Find_Max
        '
        Me.Find_Max.AutoSize = True
        Me.Find_Max.Checked = True
        Me.Find_Max.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Find_Max.Location = New System.Drawing.Point(6, 10)
        Me.Find_Max.Name = "Find_Max"
        Me.Find_Max.Text = "Maxima"
        Me.Find_Max.UseVisualStyleBackColor = True
        '
        'Find_Min
        '
        Me.Find_Min.AutoSize = True
        Me.Find_Min.Location = New System.Drawing.Point(120, 10)
        Me.Find_Min.Name = "Find_Min"
        Me.Find_Min.Text = "Minima"
        Me.Find_Min.UseVisualStyleBackColor = True
        '
        'Show_Labels
        '
        Me.Show_Labels.AutoSize = True
        Me.Show_Labels.Location = New System.Drawing.Point(6, 35)
        Me.Show_Labels.Name = "Show_Labels"
        Me.Show_Labels.Text = "Show labels"
        Me.Show_Labels.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Sensitivity"
        '
        'SensePeaks
        '
        Me.SensePeaks.Location = New System.Drawing.Point(6, 83)
        Me.SensePeaks.Maximum = 100
        Me.SensePeaks.Minimum = 1
        Me.SensePeaks.Name = "SensePeaks"
        Me.SensePeaks.Size = New System.Drawing.Size(230, 45)
        Me.SensePeaks.TickFrequency = 10
        Me.SensePeaks.Value = 50
        '
        'Vsens
        '
        Me.Vsens.AutoSize = True
        Me.Vsens.Location = New System.Drawing.Point(245, 88)
        Me.Vsens.Name = "Vsens"
        Me.Vsens.Text = "0.5"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 133)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Threshold"
        '
        'ThresPeaks
        '
        Me.ThresPeaks.Location = New System.Drawing.Point(6, 151)
        Me.ThresPeaks.Maximum = 100
        Me.ThresPeaks.Minimum = 0
        Me.ThresPeaks.Name = "ThresPeaks"
        Me.ThresPeaks.Size = New System.Drawing.Size(230, 45)
        Me.ThresPeaks.TickFrequency = 10
        Me.ThresPeaks.Value = 10
        '
        'Tval
        '
        Me.Tval.AutoSize = True
        Me.Tval.Location = New System.Drawing.Point(245, 156)
        Me.Tval.Name = "Tval"
        Me.Tval.Text = "0.1"
        '
        'RecOnLog
        '
        Me.RecOnLog.Location = New System.Drawing.Point(6, 205)
        Me.RecOnLog.Name = "RecOnLog"
        Me.RecOnLog.Size = New System.Drawing.Size(110, 23)
        Me.RecOnLog.Text = "Record on Log"
        Me.RecOnLog.UseVisualStyleBackColor = True
        '
        'Print_TextBox
        '
        Me.Print_TextBox.Controls.Add(Me.RichTextBox1)
        Me.Print_TextBox.Controls.Add(Me.SaveRichText)
        Me.Print_TextBox.Location = New System.Drawing.Point(4, 22)
        Me.Print_TextBox.Name = "Print_TextBox"
        Me.Print_TextBox.Padding = New System.Windows.Forms.Padding(3)
        Me.Print_TextBox.Text = "Log"
        Me.Print_TextBox.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(314, 555)
        Me.RichTextBox1.Text = ""
        '
        'SaveRichText
        '
        Me.SaveRichText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SaveRichText.Enabled = False
        Me.SaveRichText.Location = New System.Drawing.Point(3, 558)
        Me.SaveRichText.Name = "SaveRichText"
        Me.SaveRichText.Size = New System.Drawing.Size(314, 23)
        Me.SaveRichText.Text = "Save Log"
        Me.SaveRichText.UseVisualStyleBackColor = True
        '
        'PLOT_MENU
        '
        Me.PLOT_MENU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteSeriesToolStripMenuItem, Me.SecondaryAxisToolStripMenuItem, Me.ChangeColorToolStripMenuItem, Me.NormalizeToolStripMenuItem1, Me.ToolStripSeparator8, Me.CutBeforePositionToolStripMenuItem, Me.CutAfterPositionToolStripMenuItem, Me.CutAllBeforePositionToolStripMenuItem, Me.CutAllAfterPositionToolStripMenuItem, Me.SplitToolStripMenuItem})
        Me.PLOT_MENU.Name = "PLOT_MENU"
        Me.PLOT_MENU.Size = New System.Drawing.Size(200, 230)
        '
        'DeleteSeriesToolStripMenuItem
        '
        Me.DeleteSeriesToolStripMenuItem.Name = "DeleteSeriesToolStripMenuItem"
        Me.DeleteSeriesToolStripMenuItem.Text = "&Delete Series"
        '
        'SecondaryAxisToolStripMenuItem
        '
        Me.SecondaryAxisToolStripMenuItem.Name = "SecondaryAxisToolStripMenuItem"
        Me.SecondaryAxisToolStripMenuItem.Text = "&Secondary Axis"
        '
        'ChangeColorToolStripMenuItem
        '
        Me.ChangeColorToolStripMenuItem.Name = "ChangeColorToolStripMenuItem"
        Me.ChangeColorToolStripMenuItem.Text = "Change &Color"
        '
        'NormalizeToolStripMenuItem1
        '
        Me.NormalizeToolStripMenuItem1.Name = "NormalizeToolStripMenuItem1"
        Me.NormalizeToolStripMenuItem1.Text = "&Normalize"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'CutBeforePositionToolStripMenuItem
        '
        Me.CutBeforePositionToolStripMenuItem.Name = "CutBeforePositionToolStripMenuItem"
        Me.CutBeforePositionToolStripMenuItem.Text = "Cut &Before Position"
        '
        'CutAfterPositionToolStripMenuItem
        '
        Me.CutAfterPositionToolStripMenuItem.Name = "CutAfterPositionToolStripMenuItem"
        Me.CutAfterPositionToolStripMenuItem.Text = "Cut &After Position"
        '
        'CutAllBeforePositionToolStripMenuItem
        '
        Me.CutAllBeforePositionToolStripMenuItem.Name = "CutAllBeforePositionToolStripMenuItem"
        Me.CutAllBeforePositionToolStripMenuItem.Text = "Cut All Series Before Position"
        '
        'CutAllAfterPositionToolStripMenuItem
        '
        Me.CutAllAfterPositionToolStripMenuItem.Name = "CutAllAfterPositionToolStripMenuItem"
        Me.CutAllAfterPositionToolStripMenuItem.Text = "Cut All Series After Position"
        '
        'SplitToolStripMenuItem
        '
        Me.SplitToolStripMenuItem.Name = "SplitToolStripMenuItem"
        Me.SplitToolStripMenuItem.Text = "S&plit Data..."
        '
        'TimerUndo
        '
        Me.TimerUndo.Interval = 500
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1084, 711)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabComments)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "EasyGraph 2.0"
        Me.PLOT_MENU.ResumeLayout(False)
        Me.Print_TextBox.ResumeLayout(False)
        Me.Print_TextBox.PerformLayout()
        CType(Me.ThresPeaks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SensePeaks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.Bar_Level, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Tools_Settings.ResumeLayout(False)
        Me.Tools.ResumeLayout(False)
        Me.Tools.PerformLayout()
        Me.Plot_Setup.ResumeLayout(False)
        Me.Plot_Setup.PerformLayout()
        CType(Me.LineSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Plot.ResumeLayout(False)
        Me.Plot.PerformLayout()
        Me.TabComments.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Close_series, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


#End Region

    ''' <summary>
    ''' Any error ends the loop, so series after the failing one keep their previous width. The
    ''' highlighted series is drawn at 10x the spinner value and the others at 4x. For a value of 2,
    ''' that gives 20 and 8.
    ''' </summary>
    Public Sub Series_Size(Optional ByVal Erros As Boolean = False)
        Erros = False
        On Error GoTo 10
        ' Series are found on the chart by the names in SeriesName, slots 1 to CountSeries. A name
        ' that Chart1 does not hold raises the error that jumps to label 10.
        For i As Integer = 1 To CountSeries
            ' The highlight goes only to the series whose name equals the Series_list text
            ' exactly, and only while CheckHighlight is ticked. Every other series takes the Else
            ' branch.
            If CheckHighlight.Checked = True And Series_list.Text = SeriesName(i) Then
                ' The Decimal product is rounded half to even when it becomes an Integer width. At
                ' the minimum spinner value of 0.25, the highlighted series gets 2.5, which
                ' becomes 2, and the others get exactly 1.
                Chart1.Series(SeriesName(i)).BorderWidth = LineSize.Value * 10
                ' Marker size is changed only while Point_Type is enabled, so series drawn as
                ' lines keep their marker size.
                If Point_Type.Enabled = True Then Chart1.Series(SeriesName(i)).MarkerSize = LineSize.Value * 10
            Else
                Chart1.Series(SeriesName(i)).BorderWidth = LineSize.Value * 4
                If Point_Type.Enabled = True Then Chart1.Series(SeriesName(i)).MarkerSize = LineSize.Value * 4
            End If
        Next i
        Exit Sub
10:
        Erros = True

    End Sub

    Private Sub LineSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineSize.ValueChanged

        Dim Erros As Boolean
        ' Each spinner step resizes every series, not only the selected one.
        Series_Size(Erros)


    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' While the title still shows the default text, saving goes through the menu save handler
        ' instead of writing to strFileName.
        If Text = "EasyGraph 2.0" Then
            ' The menu handler is reused with the same sender and arguments. Returning here means
            ' the project is not also written to strFileName.
            SaveToolStripMenuItem_Click(sender, e)
            Exit Sub
        End If
        ' Otherwise the project is handed straight to Save_Project under strFileName, with no
        ' dialog shown.
        Save_Load_Project.Save_Project(strFileName)

    End Sub

    Private Sub SaveRichText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveRichText.Click

        Dim Sfile As New SaveFileDialog()
        Sfile.DefaultExt = "*.rtf"
        ' Only the RTF filter is offered, so the dialog lists only .rtf files.
        Sfile.Filter = "RTF Files|*.rtf"
        ' And evaluates both sides. After Cancel, FileName is an empty string, so the length test
        ' fails as well.
        If Sfile.ShowDialog = DialogResult.OK And Sfile.FileName.Length > 0 Then
            ' The RichText stream type keeps the log's formatting in the saved file.
            Me.RichTextBox1.SaveFile(Sfile.FileName, RichTextBoxStreamType.RichText)
        End If

    End Sub

    Private Sub ComboFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFont.SelectedIndexChanged
        ' Font name and size are applied together, so picking either one rebuilds every chart font
        ' from both combos.
        Change_Font()
    End Sub

    Private Sub ComboSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSize.SelectedIndexChanged
        Change_Font()
    End Sub
    Public Sub Change_Font()

        ' ComboSize.Text is converted to Single. Text that is not a number throws here, before any
        ' font has been changed.
        Dim sizes As Single = ComboSize.Text

        ' Auto-fit is turned off so the chart does not shrink or rotate labels and override the
        ' chosen size.
        Chart1.ChartAreas(0).AxisX.LabelAutoFitStyle = LabelAutoFitStyles.None
        ' All axes share one size, matching the single value read from ComboSize.
        Chart1.ChartAreas(0).IsSameFontSizeForAllAxes = True
        ' Axis labels use the regular style, while axis titles and the legend use bold, all at the
        ' same size.
        Chart1.ChartAreas(0).AxisY2.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        ' ComboFont.Text is passed as a font family name, and each assignment builds a fresh Font
        ' object for that chart element.
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        Chart1.ChartAreas(0).AxisX.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.ChartAreas(0).AxisY.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.ChartAreas(0).AxisY2.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.Legends(0).TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        ' The legend entries use the bold style too, not only the legend title.
        Chart1.Legends(0).Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)

    End Sub

    Private Sub Default_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Default_color.Click

        ComboFont.Text = "Microsoft Sans Serif"
        ' Refresh after each Text assignment repaints the combo, so the restored default shows at
        ' once.
        ComboFont.Refresh()
        ' Str gives " 8" with a leading space. That still converts when Change_Font reads the
        ' size.
        ComboSize.Text = Str(8)
        ComboSize.Refresh()
        ' Grid and background are restored as colour-name text, the same form that Save_colors
        ' stores.
        ComboGrid.Text = "Gainsboro"
        ComboGrid.Refresh()
        ComboBackgroud.Text = "White"
        ComboBackgroud.Refresh()

        ' The restored defaults are written at once, so they also apply the next time the settings
        ' are loaded.
        SaveSetting("MyApp", "Main", "ComboFont", Me.ComboFont.Text)
        SaveSetting("MyApp", "Main", "ComboSize", Me.ComboSize.Text)
        SaveSetting("MyApp", "Main", "ComboGrid", Me.ComboGrid.Text)
        SaveSetting("MyApp", "Main", "ComboBackgroud", Me.ComboBackgroud.Text)

    End Sub

    Private Sub Save_colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_colors.Click

        ' Font, size, grid colour and background are stored per user under the "MyApp"/"Main"
        ' section.
        SaveSetting("MyApp", "Main", "ComboFont", Me.ComboFont.Text)
        SaveSetting("MyApp", "Main", "ComboSize", Me.ComboSize.Text)
        SaveSetting("MyApp", "Main", "ComboGrid", Me.ComboGrid.Text)
        SaveSetting("MyApp", "Main", "ComboBackgroud", Me.ComboBackgroud.Text)

    End Sub

    Private Sub CheckAssociationsToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAssociationsToolStripMenuItem.Click

        Dim Associate As Boolean
        ' Only a Yes answer calls CheckAssociation. No returns without changing anything.
        Associate = (MsgBox("Do you want EasyGraph to be your default program for *.egf files?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
        If Associate = True Then
            CheckAssociation()
        End If
    End Sub
    Private Sub NormalizeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeToolStripMenuItem1.Click
        ' The context-menu entry reuses the toolbar handler with the same sender and arguments, so
        ' both paths run one implementation.
        Normalizar_Click(sender, e)
    End Sub

    Private Sub NormalizeAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeAllToolStripMenuItem.Click
        ' The Edit menu entry runs the same code as the Norm All toolbar button.
        Norm_All_Click(sender, e)
    End Sub

    Private Sub Integrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Integrate.Click

        ' Tab 2 holds the tool selector, and setting ComboBox1 to "Integration" picks the
        ' integration tool there.
        TabComments.SelectedIndex = 2
        ComboBox1.Text = "Integration"

    End Sub
    Private Sub IntegrateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntegrateToolStripMenuItem.Click

        ' The menu entry repeats the toolbar button's two steps instead of calling
        ' Integrate_Click.
        TabComments.SelectedIndex = 2
        ComboBox1.Text = "Integration"

    End Sub
    Private Sub CheckHighlight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckHighlight.CheckedChanged

        Dim Erros As Boolean
        ' Toggling the highlight recomputes every series width.
        Series_Size(Erros)

    End Sub

    Private Sub CutBeforePositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutBeforePositionToolStripMenuItem.Click
        ' This local hides Common's module-level x_pos, so the value typed here stays inside this
        ' handler.
        Dim x_pos As Double
        Dim n1_pos, i, j As Integer

        Dim SerieIndex As Integer = 0
        Dim ForSerieName As String = Nothing
        Dim ChartAreaName As String = Nothing

        Try
            ' The series under PosX/PosY becomes the target. When the hit test finds no series,
            ' the exception is swallowed and the series already selected in Series_list is used.
            Dim hti As HitTestResult = Chart1.HitTest(PosX, PosY)
            SerieIndex = hti.PointIndex
            ForSerieName = hti.Series.Name
            ChartAreaName = hti.ChartArea.Name
            ' Writing the hit series into Series_list makes it the selection for the rest of this
            ' handler and for later commands.
            Series_list.Text = ForSerieName
        Catch ex As Exception
        End Try
        ' Refresh repaints the combo, so the chosen series is visible while the input box is open.
        Series_list.Refresh()

        ' nome is read after the hit test. It names the clicked series when there was one, and the
        ' previous selection otherwise.
        Dim nome As String = Series_list.Text
        ' j counts the copied points and ends as the new point count of the series.
        j = 0
Iniciar:
        ' x_value.Text must contain "=", because the default for the prompt is taken from the text
        ' after it.
        Dim res() As String = Strings.Split(x_value.Text, "=")

        ' Cancel returns an empty string, and Val turns that into 0. A result of 0 ends the
        ' command, so a cut at x = 0 cannot be entered.
        x_pos = Val(InputBox("Remove data from series " + nome + ", for x values below?", "Delete Data", res(1)))
        If x_pos = 0 Then Exit Sub

        ' Copying starts one past the index DataPosition returns, so the point at that index is
        ' removed along with everything before it.
        n1_pos = DataPosition(nome, x_pos) + 1
        ' DataPosition returns -10 on error, and adding one gives -9, which is still negative, so
        ' the command ends without touching the series.
        If n1_pos < 0 Then Exit Sub

Definir:
        ' Serie_Nub turns the name into the 1-based slot used by the module's per-series arrays.
        Dim n_serie As Integer = Serie_Nub(nome)

        ' Both arrays have one spare slot. Filling starts at index 1 because j is incremented
        ' before each write, and index 0 stays unused.
        Dim xvalue(NPoints(n_serie)), yvalue(NPoints(n_serie)) As Double
        Dim MaxX_ser, MinX_ser, MaxY_ser, MinY_ser As Double

        ' The new limits for the series come only from the points that are kept, and the first
        ' kept point seeds them. If no point lies past n1_pos, the series is emptied and its
        ' limits are left at 0.
        For i = n1_pos To (NPoints(n_serie) - 1)
            ' Incrementing first places the first kept point at index 1.
            j += 1
            xvalue(j) = Chart1.Series(nome).Points(i).XValue
            yvalue(j) = Chart1.Series(nome).Points(i).YValues(0)
            If i = n1_pos Then
                MaxX_ser = xvalue(j)
                MinX_ser = xvalue(j)
                MaxY_ser = yvalue(j)
                MinY_ser = yvalue(j)
            Else
                If MaxX_ser < xvalue(j) Then MaxX_ser = xvalue(j)
                If MinX_ser > xvalue(j) Then MinX_ser = xvalue(j)
                If MaxY_ser < yvalue(j) Then MaxY_ser = yvalue(j)
                If MinY_ser > yvalue(j) Then MinY_ser = yvalue(j)
            End If
        Next

        ' For x = 1, 2, 3, 4, 5 and x_pos 2.6, DataPosition picks index 2 (x = 3) as nearest, so
        ' n1_pos is 3 and only 4 and 5 are re-added. The point at 3 is dropped even though it lies
        ' above 2.6.
        Chart1.Series(nome).Points.Clear()
        For i = 1 To j
            Chart1.Series(nome).Points.AddXY(xvalue(i), yvalue(i))
        Next

        ' The module's per-series limits are overwritten with those of the kept points before the
        ' totals are rebuilt.
        MaxY(n_serie) = MaxY_ser
        MinY(n_serie) = MinY_ser
        MaxX(n_serie) = MaxX_ser
        MinX(n_serie) = MinX_ser
        ' NPoints now equals the number of points re-added, which DataPosition uses for its first
        ' index guess.
        NPoints(n_serie) = j

        ' The overall point count and the X/Y extremes are rebuilt from every series, with series
        ' 1 seeding them, because the trimmed series may have held the old global limits.
        ntotal = 0
        For r As Integer = 1 To CountSeries
            ntotal = ntotal + NPoints(r)

            If r = 1 Then
                ' max and min here are Common's module fields, not the Math functions.
                max = MaxY(r)
                min = MinY(r)

                MaxXTot = MaxX(r)
                MinXTot = MinX(r)

            Else
                If max < MaxY(r) Then max = MaxY(r)

                If min > MinY(r) Then min = MinY(r)

                If MaxXTot < MaxX(r) Then MaxXTot = MaxX(r)

                If MinXTot > MinX(r) Then MinXTot = MinX(r)
            End If
        Next r

        ' Check_Limits and RecordNewTempFile run only after the per-series and overall limits have
        ' been refreshed.
        Check_Limits()
        ' Saving a snapshot after the cut makes it undoable. RecordNewTempFile also turns redo off
        ' if the user had undone earlier.
        RecordNewTempFile()

    End Sub
    Private Sub CutAfterPositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutAfterPositionToolStripMenuItem.Click
        ' As in the cut-before handler, this local x_pos hides the module field.
        Dim x_pos As Double
        Dim n1_pos, i, j As Integer

        Dim SerieIndex As Integer = 0
        Dim ForSerieName As String = Nothing
        Dim ChartAreaName As String = Nothing

        Try
            Dim hti As HitTestResult = Chart1.HitTest(PosX, PosY)
            SerieIndex = hti.PointIndex
            ForSerieName = hti.Series.Name
            ChartAreaName = hti.ChartArea.Name
            Series_list.Text = ForSerieName
        Catch ex As Exception
        End Try
        Series_list.Refresh()

        Dim nome As String = Series_list.Text
        j = 0
Iniciar:

        Dim res() As String = Strings.Split(x_value.Text, "=")

        x_pos = Val(InputBox("Remove data from series " + nome + ", for x values above?", "Delete Data", res(1)))
        If x_pos = 0 Then Exit Sub

        ' Only a negative index ends the command here. The index is not used for copying: the loop
        ' below decides where the cut falls.
        n1_pos = DataPosition(nome, x_pos)
        ' Only the -10 error value stops the command here. An x_pos above the series' MaxX is
        ' clamped to the last index, so it passes this test.
        If n1_pos < 0 Then Exit Sub

Definir:
        Dim n_serie As Integer = Serie_Nub(nome)

        Dim xvalue(NPoints(n_serie)), yvalue(NPoints(n_serie)) As Double
        Dim MaxX_ser, MinX_ser, MaxY_ser, MinY_ser As Double

        ' Copying starts at index 0, so the kept part is a prefix of the stored points, and the
        ' limits are seeded from the first of them.
        For i = 0 To (NPoints(n_serie) - 1)
            j += 1
            xvalue(j) = Chart1.Series(nome).Points(i).XValue
            yvalue(j) = Chart1.Series(nome).Points(i).YValues(0)
            If i = 0 Then
                MaxX_ser = xvalue(j)
                MinX_ser = xvalue(j)
                MaxY_ser = yvalue(j)
                MinY_ser = yvalue(j)
            Else
                If MaxX_ser < xvalue(j) Then MaxX_ser = xvalue(j)
                If MinX_ser > xvalue(j) Then MinX_ser = xvalue(j)
                If MaxY_ser < yvalue(j) Then MaxY_ser = yvalue(j)
                If MinY_ser > yvalue(j) Then MinY_ser = yvalue(j)
            End If
            ' Copying stops at the first point, in stored order, whose x reaches x_pos, and that
            ' point is kept. For x = 1, 2, 3, 4, 5 and x_pos = 3.5, the points 1, 2, 3 and 4
            ' remain.
            If xvalue(j) >= x_pos Then Exit For
        Next

10:
        ' When no point reaches x_pos, for example x_pos 10 with x = 1 to 5, every point is copied
        ' and the series comes back unchanged. When the very first point already reaches it, only
        ' that point remains.
        Chart1.Series(nome).Points.Clear()
        For i = 1 To j
            Chart1.Series(nome).Points.AddXY(xvalue(i), yvalue(i))
        Next

        MaxY(n_serie) = MaxY_ser
        MinY(n_serie) = MinY_ser
        MaxX(n_serie) = MaxX_ser
        MinX(n_serie) = MinX_ser
        ' j is at least 1 whenever the series had points, because index 0 is copied before the
        ' stop test runs.
        NPoints(n_serie) = j

        ntotal = 0
        For r As Integer = 1 To CountSeries
            ntotal = ntotal + NPoints(r)

            If r = 1 Then
                max = MaxY(r)
                min = MinY(r)

                MaxXTot = MaxX(r)
                MinXTot = MinX(r)

            Else
                If max < MaxY(r) Then max = MaxY(r)
                If min > MinY(r) Then min = MinY(r)
                If MaxXTot < MaxX(r) Then MaxXTot = MaxX(r)
                If MinXTot > MinX(r) Then MinXTot = MinX(r)
            End If
        Next r

        Check_Limits()
        ' The trimmed state is saved as the next undo snapshot.
        RecordNewTempFile()

    End Sub

    Private Sub Cut_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut_right.Click
        ' The toolbar button, the context menu and the Data menu entry all run this one cut-after
        ' routine.
        CutAfterPositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Cut_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut_Left.Click
        ' The cut-before routine is shared the same way by the toolbar, the context menu and the
        ' Data menu.
        CutBeforePositionToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' No Handles clause ties this method to a control. When it runs, it prompts for a split
    ''' position and seeds the box with Common's x_pos, since no local of that name exists here.
    ''' </summary>
    Private Sub PositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim n_serie As String
        Dim n_position As Double
        Dim j As Integer = 0

        n_serie = Series_list.Text

Definir:
        ' Val turns a cancelled or non-numeric entry into 0.
        n_position = Val(InputBox("Split serie " + n_serie + " at x value?", "Split Data", Str(x_pos)))

    End Sub

    Private Sub CutBeforeXvalueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutBeforeXvalueToolStripMenuItem.Click
        CutBeforePositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub CutAfterXvalueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutAfterXvalueToolStripMenuItem.Click
        CutAfterPositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Split_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitToolStripMenuItem.Click
        ' The dialog is shown first, and then Load_Split fills its series list.
        Split_Menu.Visible = True
        Load_Split()
    End Sub

    Private Sub Series_list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Series_list.SelectedIndexChanged
        Dim Erros As Boolean
        ' SelectedItem is an Object and is converted to the string that other handlers read as the
        ' current series name.
        Series_list.Text = Series_list.SelectedItem
        ' Changing the selected series reapplies the highlight widths.
        Series_Size(Erros)
    End Sub

    Private Sub Split_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Split_Data.Click
        Split_Menu.Visible = True
        Load_Split()
        ' Unlike the two menu entries, this toolbar path records an undo snapshot as soon as the
        ' dialog opens, before any split is made.
        RecordNewTempFile()
    End Sub

    Public Sub Load_Split()
        For i As Integer = 1 To CountSeries
            ' Series_list is read by position from 0, so it must list at least CountSeries entries
            ' in series order.
            Split_Menu.Series_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i

        ' The series currently selected in the main list becomes the dialog's default choice.
        Split_Menu.Series_List_Split.Text = Series_list.Text

    End Sub

    Private Sub SplitDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitDataToolStripMenuItem.Click
        Split_Menu.Visible = True
        Load_Split()
    End Sub

    Private Sub MoveUpDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpDownToolStripMenuItem.Click
        ' The menu entry toggles the same vertical pan mode as the toolbar button.
        MoveUD_Click(sender, e)
    End Sub

    Private Sub MoveLeftRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveLeftRightToolStripMenuItem.Click
        ' The menu entry toggles the same horizontal pan mode as the toolbar button.
        Move_LR_Click(sender, e)
    End Sub

    Private Sub Move_LR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Move_LR.Click

        ' Panning runs on a linear X axis, so log scale is switched off and the scale combo entry
        ' is set to match.
        Chart1.ChartAreas(0).AxisX.IsLogarithmic = False
        ComboXscale.Text = "Linear"

        ' The checked state is kept on both the toolbar button and its menu item, so either
        ' control toggles the same mode.
        If Move_LR.Checked = True Then
            Move_LR.Checked = False
            MoveLeftRightToolStripMenuItem.Checked = False
            ' Scrolling and zooming come back only when neither pan mode is still active, because
            ' both modes switch off the same axis settings.
            If MoveUD.Checked = False Then
                Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = True
                ' LightGray brings back the visible selection band that the pan mode had made
                ' transparent.
                Chart1.ChartAreas(0).CursorX.SelectionColor = Color.LightGray
                Chart1.ChartAreas(0).CursorY.SelectionColor = Color.LightGray
                Chart1.Cursor = Cursors.Cross
            End If
        Else
            Move_LR.Checked = True
            MoveLeftRightToolStripMenuItem.Checked = True
            ' Turning the mode on disables scroll bars and zooming on all three axes, so a mouse
            ' drag does not start a zoom selection.
            Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = False
            ' The transparent selection colour hides the selection band while the mouse drags the
            ' plot.
            Chart1.ChartAreas(0).CursorX.SelectionColor = Color.Transparent
            Chart1.ChartAreas(0).CursorY.SelectionColor = Color.Transparent
            Chart1.Cursor = Cursors.Hand
        End If

        ' Clean_Plot_Click runs before Scale_Format here, while MoveUD calls them in the opposite
        ' order.
        Clean_Plot_Click(sender, e)
        Dim Erro As Boolean
        ' Scale_Format re-reads the view limits, so the label formats suit the axes after the
        ' changes above.
        Scale_Format(Erro)

    End Sub
    Private Sub MoveUD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUD.Click

        ' Panning runs on a linear Y axis, so log scale is switched off and the scale combo entry
        ' is set to match.
        Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
        ComboYscale.Text = "Linear"

        If MoveUD.Checked = True Then
            MoveUD.Checked = False
            MoveUpDownToolStripMenuItem.Checked = False
            If Move_LR.Checked = False Then
                Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).CursorX.SelectionColor = Color.LightGray
                Chart1.ChartAreas(0).CursorY.SelectionColor = Color.LightGray
                Chart1.Cursor = Cursors.Cross
                ' Only this handler turns user selection back on and resets the cursor interval.
                ' Leaving Move_LR restores scrolling and zooming but not these two settings.
                Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
                Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
                ' A very small cursor interval lets a selection start and end between points
                ' instead of snapping to whole units.
                Chart1.ChartAreas(0).CursorX.Interval = 0.00001
                Chart1.ChartAreas(0).CursorY.Interval = 0.00001
            End If
        Else
            MoveUD.Checked = True
            MoveUpDownToolStripMenuItem.Checked = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).CursorX.SelectionColor = Color.Transparent
            Chart1.ChartAreas(0).CursorY.SelectionColor = Color.Transparent
            Chart1.Cursor = Cursors.Hand
        End If

        Dim Erro As Boolean
        Scale_Format(Erro)
        Clean_Plot_Click(sender, e)

    End Sub
    Private Sub MathematicalOperationsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathematicalOperationsMenu.Click
        Operations_Click(sender, e)
    End Sub
    Private Sub Operations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Operations.Click

        ' Both lists are cleared first so that reopening the dialog does not add the series twice.
        Operations_Menu.Series1_List_Split.Items.Clear()
        Operations_Menu.Series2_List_Split.Items.Clear()

        For i As Integer = 1 To CountSeries
            ' Both operand lists receive the same names, in Series_list order.
            Operations_Menu.Series1_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i
        ' This default is replaced below by Items(0), so the current selection does not remain the
        ' first operand.
        Operations_Menu.Series1_List_Split.Text = Series_list.Text

        For i As Integer = 1 To CountSeries
            Operations_Menu.Series2_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i

        ' By default the first two series are paired. With only one series the second list is
        ' disabled. At least one series must exist, since Items(0) is read in both branches.
        If CountSeries > 1 Then
            Operations_Menu.Series1_List_Split.Text = Series_list.Items(0).ToString
            Operations_Menu.Series2_List_Split.Text = Series_list.Items(1).ToString
            Operations_Menu.Series2_List_Split.Enabled = True

        Else
            Operations_Menu.Series1_List_Split.Text = Series_list.Items(0).ToString
            Operations_Menu.Series2_List_Split.Enabled = False
        End If

        ' Setting Visible shows the dialog without blocking, so Form1 stays usable while it is
        ' open.
        Operations_Menu.Visible = True

    End Sub

    Private Sub Chart1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Chart1.DragEnter
        ' Only file drops are accepted. Any other dragged data shows the no-drop cursor.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' Copy is the only effect offered, so the drop cursor never shows a move.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Chart1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Chart1.DragDrop

        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' GetData returns an Object, which is converted here to the array of dropped paths.
            ' Several files can arrive in one drop.
            Dim myFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Finput and the dialog caption are set before Open_Explorer_File runs, so the dropped
            ' files are added as new series.
            Finput = 1

            Open_file.Text = "Add New Series"

            ' An empty first path ends the drop without opening anything.
            If myFiles(0) = "" Then Exit Sub

            ' The whole path array is passed on, together with the drag event's sender and
            ' arguments.
            Open_file.Open_Explorer_File(myFiles, sender, e)

        End If
    End Sub
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter

        ' The form applies the same file-only rule as Chart1, so the cursor behaves the same over
        ' the surrounding panels and toolbars.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

End Class
