<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegularFigureForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegularFigureForm))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButtonMediumSize = New System.Windows.Forms.RadioButton()
        Me.RegularFigureSizeTextBox = New System.Windows.Forms.TextBox()
        Me.RadioButtonSmallSize = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonLargeSize = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelHeptagon = New System.Windows.Forms.Panel()
        Me.PanelPentagon = New System.Windows.Forms.Panel()
        Me.PanelOctagon = New System.Windows.Forms.Panel()
        Me.PanelHexagon = New System.Windows.Forms.Panel()
        Me.PanelSquare = New System.Windows.Forms.Panel()
        Me.PanelTriangle = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.RadioButtonMediumSize)
        Me.GroupBox2.Controls.Add(Me.RegularFigureSizeTextBox)
        Me.GroupBox2.Controls.Add(Me.RadioButtonSmallSize)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.RadioButtonLargeSize)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.PanelHeptagon)
        Me.GroupBox2.Controls.Add(Me.PanelPentagon)
        Me.GroupBox2.Controls.Add(Me.PanelOctagon)
        Me.GroupBox2.Controls.Add(Me.PanelHexagon)
        Me.GroupBox2.Controls.Add(Me.PanelSquare)
        Me.GroupBox2.Controls.Add(Me.PanelTriangle)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(159, 399)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(70, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 14)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "mm"
        '
        'RadioButtonMediumSize
        '
        Me.RadioButtonMediumSize.AutoSize = True
        Me.RadioButtonMediumSize.Location = New System.Drawing.Point(6, 283)
        Me.RadioButtonMediumSize.Name = "RadioButtonMediumSize"
        Me.RadioButtonMediumSize.Size = New System.Drawing.Size(70, 19)
        Me.RadioButtonMediumSize.TabIndex = 27
        Me.RadioButtonMediumSize.TabStop = True
        Me.RadioButtonMediumSize.Text = "Medium"
        Me.RadioButtonMediumSize.UseVisualStyleBackColor = True
        '
        'RegularFigureSizeTextBox
        '
        Me.RegularFigureSizeTextBox.BackColor = System.Drawing.Color.Yellow
        Me.RegularFigureSizeTextBox.Location = New System.Drawing.Point(15, 362)
        Me.RegularFigureSizeTextBox.Name = "RegularFigureSizeTextBox"
        Me.RegularFigureSizeTextBox.Size = New System.Drawing.Size(47, 23)
        Me.RegularFigureSizeTextBox.TabIndex = 0
        Me.RegularFigureSizeTextBox.Text = "0"
        '
        'RadioButtonSmallSize
        '
        Me.RadioButtonSmallSize.AutoSize = True
        Me.RadioButtonSmallSize.Location = New System.Drawing.Point(6, 308)
        Me.RadioButtonSmallSize.Name = "RadioButtonSmallSize"
        Me.RadioButtonSmallSize.Size = New System.Drawing.Size(56, 19)
        Me.RadioButtonSmallSize.TabIndex = 26
        Me.RadioButtonSmallSize.TabStop = True
        Me.RadioButtonSmallSize.Text = "Small"
        Me.RadioButtonSmallSize.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(-9, 345)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 14)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Size of Polygon Side"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RadioButtonLargeSize
        '
        Me.RadioButtonLargeSize.AutoSize = True
        Me.RadioButtonLargeSize.Location = New System.Drawing.Point(6, 258)
        Me.RadioButtonLargeSize.Name = "RadioButtonLargeSize"
        Me.RadioButtonLargeSize.Size = New System.Drawing.Size(54, 19)
        Me.RadioButtonLargeSize.TabIndex = 0
        Me.RadioButtonLargeSize.TabStop = True
        Me.RadioButtonLargeSize.Text = "Large"
        Me.RadioButtonLargeSize.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Size"
        '
        'PanelHeptagon
        '
        Me.PanelHeptagon.BackgroundImage = CType(resources.GetObject("PanelHeptagon.BackgroundImage"), System.Drawing.Image)
        Me.PanelHeptagon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelHeptagon.Location = New System.Drawing.Point(61, 163)
        Me.PanelHeptagon.Name = "PanelHeptagon"
        Me.PanelHeptagon.Size = New System.Drawing.Size(42, 45)
        Me.PanelHeptagon.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.PanelHeptagon, "Heptagon")
        '
        'PanelPentagon
        '
        Me.PanelPentagon.BackgroundImage = CType(resources.GetObject("PanelPentagon.BackgroundImage"), System.Drawing.Image)
        Me.PanelPentagon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelPentagon.Location = New System.Drawing.Point(111, 112)
        Me.PanelPentagon.Name = "PanelPentagon"
        Me.PanelPentagon.Size = New System.Drawing.Size(42, 45)
        Me.PanelPentagon.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.PanelPentagon, "Pentagon")
        '
        'PanelOctagon
        '
        Me.PanelOctagon.BackgroundImage = CType(resources.GetObject("PanelOctagon.BackgroundImage"), System.Drawing.Image)
        Me.PanelOctagon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelOctagon.Location = New System.Drawing.Point(111, 163)
        Me.PanelOctagon.Name = "PanelOctagon"
        Me.PanelOctagon.Size = New System.Drawing.Size(42, 45)
        Me.PanelOctagon.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.PanelOctagon, "Octagon")
        '
        'PanelHexagon
        '
        Me.PanelHexagon.BackgroundImage = CType(resources.GetObject("PanelHexagon.BackgroundImage"), System.Drawing.Image)
        Me.PanelHexagon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelHexagon.Location = New System.Drawing.Point(6, 163)
        Me.PanelHexagon.Name = "PanelHexagon"
        Me.PanelHexagon.Size = New System.Drawing.Size(42, 45)
        Me.PanelHexagon.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.PanelHexagon, "Hexagon")
        '
        'PanelSquare
        '
        Me.PanelSquare.BackgroundImage = CType(resources.GetObject("PanelSquare.BackgroundImage"), System.Drawing.Image)
        Me.PanelSquare.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelSquare.Location = New System.Drawing.Point(58, 112)
        Me.PanelSquare.Name = "PanelSquare"
        Me.PanelSquare.Size = New System.Drawing.Size(42, 45)
        Me.PanelSquare.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.PanelSquare, "Square")
        '
        'PanelTriangle
        '
        Me.PanelTriangle.BackgroundImage = CType(resources.GetObject("PanelTriangle.BackgroundImage"), System.Drawing.Image)
        Me.PanelTriangle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelTriangle.Location = New System.Drawing.Point(6, 112)
        Me.PanelTriangle.Name = "PanelTriangle"
        Me.PanelTriangle.Size = New System.Drawing.Size(42, 45)
        Me.PanelTriangle.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.PanelTriangle, "Triangle")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 14)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Number of Sides"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(70, 69)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {96, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 23)
        Me.NumericUpDown1.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "Enter number of sides for polygon, max=96")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Select Regular Figure"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(177, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(681, 498)
        Me.Panel1.TabIndex = 15
        '
        'ButtonClose
        '
        Me.ButtonClose.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(258, 22)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 18
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPrint.Location = New System.Drawing.Point(177, 22)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPrint.TabIndex = 16
        Me.ButtonPrint.Text = "Print"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'RegularFigureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "RegularFigureForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Regular Figure"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents PanelTriangle As System.Windows.Forms.Panel
    Friend WithEvents PanelSquare As System.Windows.Forms.Panel
    Friend WithEvents PanelPentagon As System.Windows.Forms.Panel
    Friend WithEvents PanelHeptagon As System.Windows.Forms.Panel
    Friend WithEvents PanelOctagon As System.Windows.Forms.Panel
    Friend WithEvents PanelHexagon As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RadioButtonMediumSize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSmallSize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLargeSize As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RegularFigureSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
