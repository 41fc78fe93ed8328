Partial Class SegmentedTurningForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowReferenceImage1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowReferenceImage2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowSegmentTermsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowProjectDrawingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalculateLength = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetColumValue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNumberOfRings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuIndexWheels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawRegularFigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCalculate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCalculator = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.IndexWheelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegularFigureToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.GridToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonIcon = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ButtonAddRow = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dimensionsInmmLabel = New System.Windows.Forms.Label()
        Me.LabelCreator = New System.Windows.Forms.Label()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.LineNumberButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TanRadioButton = New System.Windows.Forms.RadioButton()
        Me.SinRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RichPanel1 = New Segmented_Turning_Helper.RichPanel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddImageContextMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveImageContextMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideImageContextMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichPanel2 = New Segmented_Turning_Helper.RichPanel()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddImageContextMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveImageContextMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideImageContextMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBoxSegmentedTerms = New System.Windows.Forms.PictureBox()
        Me.QuickHelpRichLabel = New Segmented_Turning_Helper.RichLabel()
        Me.ExportLabel = New System.Windows.Forms.Label()
        Me.JdCalculator1 = New Segmented_Turning_Helper.jdCalculator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSegmentedTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuPreview, Me.mnuTools, Me.mnuExport, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1424, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator2, Me.mnuPageSetup, Me.mnuPrint, Me.mnuPrintPreview, Me.ToolStripSeparator3, Me.mnuExit})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Text = "&New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Text = "Save &As"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Text = "Page Set&up"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Text = "&Print"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Text = "Print Pre&view"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuPreview
        '
        Me.mnuPreview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowReferenceImage1ToolStripMenuItem, Me.ShowReferenceImage2ToolStripMenuItem, Me.ToolStripSeparator10, Me.ShowSegmentTermsToolStripMenuItem, Me.ToolStripSeparator11, Me.ShowProjectDrawingToolStripMenuItem})
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.Text = "&View"
        '
        'ShowReferenceImage1ToolStripMenuItem
        '
        Me.ShowReferenceImage1ToolStripMenuItem.Name = "ShowReferenceImage1ToolStripMenuItem"
        Me.ShowReferenceImage1ToolStripMenuItem.Text = "Show Reference Image 1"
        '
        'ShowReferenceImage2ToolStripMenuItem
        '
        Me.ShowReferenceImage2ToolStripMenuItem.Name = "ShowReferenceImage2ToolStripMenuItem"
        Me.ShowReferenceImage2ToolStripMenuItem.Text = "Show Reference Image 2"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ShowSegmentTermsToolStripMenuItem
        '
        Me.ShowSegmentTermsToolStripMenuItem.Name = "ShowSegmentTermsToolStripMenuItem"
        Me.ShowSegmentTermsToolStripMenuItem.Text = "Show Segment Terms"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ShowProjectDrawingToolStripMenuItem
        '
        Me.ShowProjectDrawingToolStripMenuItem.Name = "ShowProjectDrawingToolStripMenuItem"
        Me.ShowProjectDrawingToolStripMenuItem.Text = "Show Project Drawing"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalculateLength, Me.mnuSetColumValue, Me.mnuNumberOfRings, Me.ToolStripSeparator12, Me.mnuIndexWheels, Me.mnuDrawRegularFigure, Me.ToolStripSeparator13, Me.mnuDrawGrid})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        '
        'mnuCalculateLength
        '
        Me.mnuCalculateLength.Name = "mnuCalculateLength"
        Me.mnuCalculateLength.ShortcutKeys = CType((System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuCalculateLength.Text = "&Calculate Length"
        '
        'mnuSetColumValue
        '
        Me.mnuSetColumValue.Name = "mnuSetColumValue"
        Me.mnuSetColumValue.Text = "Set Column &Value"
        '
        'mnuNumberOfRings
        '
        Me.mnuNumberOfRings.Name = "mnuNumberOfRings"
        Me.mnuNumberOfRings.Text = "Number of &Rings"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'mnuIndexWheels
        '
        Me.mnuIndexWheels.Name = "mnuIndexWheels"
        Me.mnuIndexWheels.Text = "&Index Wheels"
        '
        'mnuDrawRegularFigure
        '
        Me.mnuDrawRegularFigure.Name = "mnuDrawRegularFigure"
        Me.mnuDrawRegularFigure.Text = "Draw Regular &Figure"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'mnuDrawGrid
        '
        Me.mnuDrawGrid.Name = "mnuDrawGrid"
        Me.mnuDrawGrid.Text = "Draw &Grid"
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportToExcel})
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Text = "&Export"
        '
        'mnuExportToExcel
        '
        Me.mnuExportToExcel.Name = "mnuExportToExcel"
        Me.mnuExportToExcel.Text = "Export to E&xcel"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentation, Me.mnuAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'mnuDocumentation
        '
        Me.mnuDocumentation.Name = "mnuDocumentation"
        Me.mnuDocumentation.Text = "&Documentation"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "&About..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.toolStripSeparator1, Me.ToolStripButtonCalculate, Me.ToolStripSeparator4, Me.ToolStripButtonCalculator, Me.ToolStripSeparator5, Me.IndexWheelToolStripButton, Me.ToolStripSeparator15, Me.RegularFigureToolStripButton, Me.ToolStripSeparator16, Me.GridToolStripButton, Me.ToolStripSeparator17, Me.ToolStripButtonSettings, Me.ToolStripSeparator6, Me.ToolStripButtonIcon, Me.ToolStripSeparator8, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator14, Me.HelpToolStripButton, Me.ToolStripSeparator9, Me.ToolStripButtonClose, Me.ToolStripSeparator18})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1424, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Text = "&New"
        Me.NewToolStripButton.ToolTipText = "New project"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.ToolTipText = "Open project"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Text = "&Save"
        Me.SaveToolStripButton.ToolTipText = "Save project"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.ToolTipText = "Print project"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Text = "Pre&view"
        Me.PrintPreviewToolStripButton.ToolTipText = "Print preview"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        '
        'ToolStripButtonCalculate
        '
        Me.ToolStripButtonCalculate.Name = "ToolStripButtonCalculate"
        Me.ToolStripButtonCalculate.Text = "Calculate"
        Me.ToolStripButtonCalculate.ToolTipText = "Calculate segment lengths"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripButtonCalculator
        '
        Me.ToolStripButtonCalculator.Name = "ToolStripButtonCalculator"
        Me.ToolStripButtonCalculator.Text = "Calculator"
        Me.ToolStripButtonCalculator.ToolTipText = "Show or hide the calculator"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'IndexWheelToolStripButton
        '
        Me.IndexWheelToolStripButton.Name = "IndexWheelToolStripButton"
        Me.IndexWheelToolStripButton.Text = "Index Wheel"
        Me.IndexWheelToolStripButton.ToolTipText = "Print an index wheel"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'RegularFigureToolStripButton
        '
        Me.RegularFigureToolStripButton.Name = "RegularFigureToolStripButton"
        Me.RegularFigureToolStripButton.Text = "Figure"
        Me.RegularFigureToolStripButton.ToolTipText = "Print a regular figure"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'GridToolStripButton
        '
        Me.GridToolStripButton.Name = "GridToolStripButton"
        Me.GridToolStripButton.Text = "Grid"
        Me.GridToolStripButton.ToolTipText = "Print a grid"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ToolStripButtonSettings
        '
        Me.ToolStripButtonSettings.Name = "ToolStripButtonSettings"
        Me.ToolStripButtonSettings.Text = "Settings"
        Me.ToolStripButtonSettings.ToolTipText = "Settings"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripButtonIcon
        '
        Me.ToolStripButtonIcon.Name = "ToolStripButtonIcon"
        Me.ToolStripButtonIcon.Text = "Icon"
        Me.ToolStripButtonIcon.ToolTipText = "Choose the program's icon"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Text = "He&lp"
        Me.HelpToolStripButton.ToolTipText = "About"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Text = "Close"
        Me.ToolStripButtonClose.ToolTipText = "Close the program"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(10, 100)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 50
        Me.DataGridView1.Size = New System.Drawing.Size(990, 640)
        Me.DataGridView1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.DataGridView1, "Right click for help")
        '
        'ButtonAddRow
        '
        Me.ButtonAddRow.Location = New System.Drawing.Point(905, 72)
        Me.ButtonAddRow.Name = "ButtonAddRow"
        Me.ButtonAddRow.Size = New System.Drawing.Size(95, 23)
        Me.ButtonAddRow.TabIndex = 3
        Me.ButtonAddRow.Text = "Add Row"
        Me.ToolTip3.SetToolTip(Me.ButtonAddRow, "Add a ring after the last")
        Me.ButtonAddRow.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Title"
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(50, 55)
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.Size = New System.Drawing.Size(400, 20)
        Me.TitleTextBox.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TitleTextBox, "Project title")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Right click on the table for help"
        '
        'dimensionsInmmLabel
        '
        Me.dimensionsInmmLabel.AutoSize = True
        Me.dimensionsInmmLabel.Location = New System.Drawing.Point(10, 80)
        Me.dimensionsInmmLabel.Name = "dimensionsInmmLabel"
        Me.dimensionsInmmLabel.Size = New System.Drawing.Size(121, 13)
        Me.dimensionsInmmLabel.TabIndex = 7
        Me.dimensionsInmmLabel.Text = "All dimensions are in mm"
        '
        'LabelCreator
        '
        Me.LabelCreator.AutoSize = True
        Me.LabelCreator.Location = New System.Drawing.Point(460, 58)
        Me.LabelCreator.Name = "LabelCreator"
        Me.LabelCreator.Size = New System.Drawing.Size(0, 13)
        Me.LabelCreator.TabIndex = 8
        Me.ToolTip2.SetToolTip(Me.LabelCreator, "Click to show the project's path")
        '
        'PathLabel
        '
        Me.PathLabel.AutoSize = True
        Me.PathLabel.Location = New System.Drawing.Point(460, 58)
        Me.PathLabel.Name = "PathLabel"
        Me.PathLabel.Size = New System.Drawing.Size(0, 13)
        Me.PathLabel.TabIndex = 9
        Me.ToolTip2.SetToolTip(Me.PathLabel, "Click to show the creator")
        '
        'LineNumberButton
        '
        Me.LineNumberButton.Location = New System.Drawing.Point(804, 72)
        Me.LineNumberButton.Name = "LineNumberButton"
        Me.LineNumberButton.Size = New System.Drawing.Size(95, 23)
        Me.LineNumberButton.TabIndex = 10
        Me.LineNumberButton.Text = "Line Numbers"
        Me.ToolTip3.SetToolTip(Me.LineNumberButton, "Show or hide row numbers")
        Me.LineNumberButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.SinRadioButton)
        Me.GroupBox1.Controls.Add(Me.TanRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(1010, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 46)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Segment Length"
        '
        'TanRadioButton
        '
        Me.TanRadioButton.AutoSize = True
        Me.TanRadioButton.Checked = True
        Me.TanRadioButton.Location = New System.Drawing.Point(8, 18)
        Me.TanRadioButton.Name = "TanRadioButton"
        Me.TanRadioButton.Size = New System.Drawing.Size(44, 17)
        Me.TanRadioButton.TabIndex = 0
        Me.TanRadioButton.TabStop = True
        Me.TanRadioButton.Text = "Tan"
        Me.TanRadioButton.UseVisualStyleBackColor = True
        '
        'SinRadioButton
        '
        Me.SinRadioButton.AutoSize = True
        Me.SinRadioButton.Location = New System.Drawing.Point(200, 18)
        Me.SinRadioButton.Name = "SinRadioButton"
        Me.SinRadioButton.Size = New System.Drawing.Size(40, 17)
        Me.SinRadioButton.TabIndex = 1
        Me.SinRadioButton.Text = "Sin"
        Me.SinRadioButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Radius to segment's flat"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Radius to segment's corner"
        '
        'RichPanel1
        '
        Me.RichPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RichPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichPanel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichPanel1.Location = New System.Drawing.Point(200, 150)
        Me.RichPanel1.Name = "RichPanel1"
        Me.RichPanel1.Size = New System.Drawing.Size(300, 300)
        Me.RichPanel1.Stretch = True
        Me.RichPanel1.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.RichPanel1, "Right click to add, remove or hide a picture")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddImageContextMenu1, Me.RemoveImageContextMenu1, Me.HideImageContextMenu1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 70)
        '
        'AddImageContextMenu1
        '
        Me.AddImageContextMenu1.Name = "AddImageContextMenu1"
        Me.AddImageContextMenu1.Text = "Add Image"
        '
        'RemoveImageContextMenu1
        '
        Me.RemoveImageContextMenu1.Name = "RemoveImageContextMenu1"
        Me.RemoveImageContextMenu1.Text = "Remove Image"
        '
        'HideImageContextMenu1
        '
        Me.HideImageContextMenu1.Name = "HideImageContextMenu1"
        Me.HideImageContextMenu1.Text = "Hide Image"
        '
        'RichPanel2
        '
        Me.RichPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RichPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichPanel2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.RichPanel2.Location = New System.Drawing.Point(210, 160)
        Me.RichPanel2.Name = "RichPanel2"
        Me.RichPanel2.Size = New System.Drawing.Size(300, 300)
        Me.RichPanel2.Stretch = True
        Me.RichPanel2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.RichPanel2, "Right click to add, remove or hide a picture")
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddImageContextMenu2, Me.RemoveImageContextMenu2, Me.HideImageContextMenu2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(150, 70)
        '
        'AddImageContextMenu2
        '
        Me.AddImageContextMenu2.Name = "AddImageContextMenu2"
        Me.AddImageContextMenu2.Text = "Add Image"
        '
        'RemoveImageContextMenu2
        '
        Me.RemoveImageContextMenu2.Name = "RemoveImageContextMenu2"
        Me.RemoveImageContextMenu2.Text = "Remove Image"
        '
        'HideImageContextMenu2
        '
        Me.HideImageContextMenu2.Name = "HideImageContextMenu2"
        Me.HideImageContextMenu2.Text = "Hide Image"
        '
        'PictureBoxSegmentedTerms
        '
        Me.PictureBoxSegmentedTerms.BackColor = System.Drawing.Color.White
        Me.PictureBoxSegmentedTerms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxSegmentedTerms.Location = New System.Drawing.Point(1010, 100)
        Me.PictureBoxSegmentedTerms.Name = "PictureBoxSegmentedTerms"
        Me.PictureBoxSegmentedTerms.Size = New System.Drawing.Size(400, 640)
        Me.PictureBoxSegmentedTerms.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxSegmentedTerms.TabIndex = 14
        Me.PictureBoxSegmentedTerms.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBoxSegmentedTerms, "Click to hide")
        Me.PictureBoxSegmentedTerms.Visible = False
        '
        'QuickHelpRichLabel
        '
        Me.QuickHelpRichLabel.BackColor = System.Drawing.Color.LightYellow
        Me.QuickHelpRichLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.QuickHelpRichLabel.Location = New System.Drawing.Point(100, 200)
        Me.QuickHelpRichLabel.Name = "QuickHelpRichLabel"
        Me.QuickHelpRichLabel.Size = New System.Drawing.Size(600, 170)
        Me.QuickHelpRichLabel.TabIndex = 15
        Me.QuickHelpRichLabel.Visible = False
        '
        'ExportLabel
        '
        Me.ExportLabel.AutoSize = True
        Me.ExportLabel.ForeColor = System.Drawing.Color.Red
        Me.ExportLabel.Location = New System.Drawing.Point(460, 80)
        Me.ExportLabel.Name = "ExportLabel"
        Me.ExportLabel.Size = New System.Drawing.Size(0, 13)
        Me.ExportLabel.TabIndex = 16
        '
        'JdCalculator1
        '
        Me.JdCalculator1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.JdCalculator1.Location = New System.Drawing.Point(606, 32)
        Me.JdCalculator1.Name = "JdCalculator1"
        Me.JdCalculator1.Size = New System.Drawing.Size(30, 30)
        Me.JdCalculator1.TabIndex = 17
        Me.MoveAndResize.Init(Me.JdCalculator1)
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "Save Project"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "Open Project"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(800, 600)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Segmented Turning"
        '
        'SegmentedTurningForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1424, 760)
        Me.Controls.Add(Me.JdCalculator1)
        Me.Controls.Add(Me.QuickHelpRichLabel)
        Me.Controls.Add(Me.RichPanel2)
        Me.Controls.Add(Me.RichPanel1)
        Me.Controls.Add(Me.PictureBoxSegmentedTerms)
        Me.Controls.Add(Me.ExportLabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LineNumberButton)
        Me.Controls.Add(Me.PathLabel)
        Me.Controls.Add(Me.LabelCreator)
        Me.Controls.Add(Me.dimensionsInmmLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonAddRow)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "SegmentedTurningForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Segmented Turning"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.PictureBoxSegmentedTerms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonAddRow As System.Windows.Forms.Button
    Friend WithEvents dimensionsInmmLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBoxSegmentedTerms As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButtonIcon As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCalculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelCreator As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetColumValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonCalculator As System.Windows.Forms.ToolStripButton
    Friend WithEvents JdCalculator1 As Segmented_Turning_Helper.jdCalculator
    Friend WithEvents mnuNumberOfRings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowReferenceImage1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
