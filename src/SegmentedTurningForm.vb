' Sets up the segmented-turning main form, guards its closing and maps its toolbar buttons onto
' the menu. Load prepares the projects folder, the two image panels, landscape page settings and
' the data grid with six seed rows. It then reads user settings, creates the off-screen drawing
' bitmap, reopens the last project and finally clears isDirty. Closing asks checkUnSavedData for a
' decision string and can cancel the close. Each toolbar button only calls PerformClick on its
' menu item, so the menu handlers hold the real logic.
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class SegmentedTurningForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ShowReferenceImage2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowSegmentTermsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowProjectDrawingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents RichPanel1 As Segmented_Turning_Helper.RichPanel
    Friend WithEvents RichPanel2 As Segmented_Turning_Helper.RichPanel
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalculateLength As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddImageContextMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveImageContextMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideImageContextMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddImageContextMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveImageContextMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideImageContextMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndexWheels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawRegularFigure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PathLabel As System.Windows.Forms.Label
    Friend WithEvents LineNumberButton As System.Windows.Forms.Button
    Friend WithEvents mnuDrawGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickHelpRichLabel As Segmented_Turning_Helper.RichLabel
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents ExportLabel As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IndexWheelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RegularFigureToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TanRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SinRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Private Sub SegmentedTurningForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only "save" and "cancel" are handled; any other return value falls through and the form
        ' closes without saving.
        Select Case checkUnSavedData()
            ' Saving goes through the menu item so closing uses the same save path as the menu and
            ' toolbar; a cancelled Save As keeps the form open.
            Case "save" : mnuSave.PerformClick() : e.Cancel = isDirty
            Case "cancel" : e.Cancel = True : Exit Sub
        End Select
    End Sub

    Private Sub SegmentedTurningForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ExportLabel.Visible = False
        ' InitDir keeps a trailing backslash so that "Images\" and "icon.png" can be appended by
        ' plain concatenation.
        InitDir = Application.StartupPath + "\Projects\"
        ' The Images subfolder is created only together with a missing Projects folder; if
        ' Projects already exists, Images is not checked.
        If Not Directory.Exists(InitDir) Then
            Directory.CreateDirectory(InitDir)
            Directory.CreateDirectory(InitDir + "Images\")
        End If

        PathLabel.Visible = False
        PathLabel.Text = ""
        ' PathLabel starts hidden and empty, placed exactly where LabelCreator sits.
        PathLabel.Location = LabelCreator.Location
        'Load starting positions
        Me.RichPanel1.Visible = False
        Me.RichPanel1.Stretch = True
        ' 100x100 acts as a marker size: if the panel is still 100x100 after the last project is
        ' opened, the end of this handler enlarges it to 300x300.
        RichPanel1.Size = New Size(100, 100)
        ' The Tag string marks the panel as holding no image.
        Me.RichPanel1.Tag = "no image"
        Me.RichPanel2.Visible = False
        Me.RichPanel2.Stretch = True
        RichPanel2.Size = New Size(100, 100)
        Me.RichPanel2.Tag = "no image"
        'CREATE PAGE SETUP
        Dim PS As New PageSettings
        ' Margins are in hundredths of an inch, so each margin setting is scaled by CvtTo100thInch
        ' before it is stored as an integer.
        PS.Margins.Left = MarginLeft * CvtTo100thInch
        PS.Margins.Top = MarginTop * CvtTo100thInch
        PS.Margins.Right = MarginRight * CvtTo100thInch
        PS.Margins.Bottom = MarginBottom * CvtTo100thInch
        PS.Landscape = True
        ' The page setup dialog and the print document both start from the same landscape settings
        ' built here.
        PageSetupDialog1.PageSettings = PS
        PrintDocument1.DefaultPageSettings = PS
        If File.Exists(InitDir + "icon.png") Then
            Me.ToolStripButtonIcon.Image = GetImage(InitDir + "icon.png")
        End If
        With Me.DataGridView1.DefaultCellStyle
            .Font = New Font("Tahoma", 11, FontStyle.Regular)
            .ForeColor = Color.Blue
            .BackColor = Color.Beige
            .SelectionForeColor = Color.Yellow
            .SelectionBackColor = Color.Brown
        End With
        ' Columns must exist before Rows.Add, because the added values are placed into the columns
        ' by position.
        AddDataGridViewColumns()
        Dim CS = New DataGridViewCellStyle
        CS.BackColor = Color.Aqua
        CS.Font = New Font("Calibri", 9, FontStyle.Regular)
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = CS
        ' rowInit(5) declares six elements, indices 0 to 5: one base row and rows 1 to 5.
        Dim rowInit(5)
        rowInit(0) = "Base ??x??mm ,,,,,,,,,"
        rowInit(1) = "1,,,,,,,,,"
        rowInit(2) = "2,,,,,,,,,"
        rowInit(3) = "3,,,,,,,,,"
        rowInit(4) = "4,,,,,,,,,"
        rowInit(5) = "5,,,,,,,,,"
        For X = 0 To rowInit.Count - 1
            ' Each string has nine commas, so Split gives ten values; for example "1,,,,,,,,,"
            ' becomes "1" followed by nine empty strings, filling cells 0 to 9.
            Dim inits() As String = Split(rowInit(X), ",")
            Me.DataGridView1.Rows.Add(inits)
        Next
        ' On the base row only cells 0 and 1 stay editable; cells 2 through 9 are locked.
        Me.DataGridView1.Rows(0).Cells(2).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(3).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(4).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(5).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(6).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(7).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(8).ReadOnly = True
        Me.DataGridView1.Rows(0).Cells(9).ReadOnly = True
        ' The grid is a fixed 990 pixels wide and leaves 120 pixels of client height for the
        ' controls above it. The segment-terms picture sits 10 pixels to its right, at the same
        ' height.
        DataGridView1.Size = New Size(990, Me.ClientSize.Height - 120)
        PictureBoxSegmentedTerms.Location = New Point(DataGridView1.Left + DataGridView1.Width + 10, 100)
        PictureBoxSegmentedTerms.Size = New Size(400, DataGridView1.Height)
        PictureBoxSegmentedTerms.BringToFront()

        ' An exception while reading any setting skips the settings after it, and they keep their
        ' current values; the empty Catch lets loading go on.
        Try
            Creator = My.Settings.Creator.Trim
            ' The "by " caption is set only when the trimmed creator name is not empty.
            If Creator <> "" Then Me.LabelCreator.Text = "by " + Creator
            LinkNumberOfSegmentsAndAngle = My.Settings.LinkNumberOfSegmentsAndAngle
            StockWidthVariance = My.Settings.StockWidthVariance
            PrintProjectProfile = My.Settings.PrintProjectProfile
            RowAlternatingColor = My.Settings.RowAlternatingColor
            Tension = My.Settings.CurveTension
        Catch ex As Exception

        End Try
        Me.JdCalculator1.Location = New Point(606, 32)
        Me.JdCalculator1.BringToFront()
        Me.JdCalculator1.Visible = True
        ' A fixed 840x1200 24-bit bitmap serves as the drawing surface, and G draws into it. It is
        ' cleared to white because a new bitmap starts out black.
        bmpDrawingSurface = New Bitmap(840, 1200, Imaging.PixelFormat.Format24bppRgb)
        G = Graphics.FromImage(bmpDrawingSurface)
        G.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        G.Clear(Color.White)
        OpenFileName = My.Settings.LastProject
        ' When a last project is recorded, it is reopened. InitDir then becomes that project's
        ' folder, taken from GetDirectoryName without a trailing backslash.
        If OpenFileName.Trim <> "" Then
            OpenFile(OpenFileName)
            InitDir = Path.GetDirectoryName(OpenFileName)
            Me.Text = "Segmented Turning - " + Path.GetFileName(OpenFileName)
            PathLabel.Text = OpenFileName
        End If
        If Me.RichPanel1.Size = New Size(100, 100) Then RichPanel1.Size = New Size(300, 300)
        If Me.RichPanel2.Size = New Size(100, 100) Then RichPanel2.Size = New Size(300, 300)
        ' Cleared last, so any dirty flag set during setup or while reopening the project is not
        ' counted as an unsaved change.
        isDirty = False
    End Sub

    Private Sub SegmentedTurningForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub ButtonAddRow_Click(sender As System.Object, e As System.EventArgs) _
        Handles ButtonAddRow.Click
        ' Appending rows is left entirely to AddRowToGrid.
        AddRowToGrid()
    End Sub

#Region "Toolbar Buttons"

    ''' <summary>
    ''' Each toolbar button raises its menu item's click, so menu and toolbar run the same handler.
    ''' </summary>
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles NewToolStripButton.Click
        mnuNew.PerformClick()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles OpenToolStripButton.Click
        mnuOpen.PerformClick()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles SaveToolStripButton.Click
        mnuSave.PerformClick()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles PrintToolStripButton.Click
        mnuPrint.PerformClick()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles PrintPreviewToolStripButton.Click
        mnuPrintPreview.PerformClick()
    End Sub

    Private Sub HelpToolStripButton_Click(sender As System.Object, e As System.EventArgs) _
        Handles HelpToolStripButton.Click
        ' The about box is shown modally, so the main form waits until it is closed.
        AboutBox1.ShowDialog()
    End Sub

#End Region
End Class
