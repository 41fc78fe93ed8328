<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.TextBoxCreator = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LinkNumberOfSegmentsAndAngleCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StockListParameterTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PrintProjectProfileCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.trySmoothingProjectProfileCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TensionComboBox = New System.Windows.Forms.ComboBox()
        Me.ColorPicker1 = New Segmented_Turning_Helper.ColorPicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxCreator
        '
        Me.TextBoxCreator.Location = New System.Drawing.Point(114, 21)
        Me.TextBoxCreator.Name = "TextBoxCreator"
        Me.TextBoxCreator.Size = New System.Drawing.Size(317, 20)
        Me.TextBoxCreator.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name of Creator"
        '
        'ButtonOK
        '
        Me.ButtonOK.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(408, 503)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(315, 503)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LinkNumberOfSegmentsAndAngleCheckBox
        '
        Me.LinkNumberOfSegmentsAndAngleCheckBox.AutoSize = True
        Me.LinkNumberOfSegmentsAndAngleCheckBox.Checked = True
        Me.LinkNumberOfSegmentsAndAngleCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LinkNumberOfSegmentsAndAngleCheckBox.Location = New System.Drawing.Point(142, 77)
        Me.LinkNumberOfSegmentsAndAngleCheckBox.Name = "LinkNumberOfSegmentsAndAngleCheckBox"
        Me.LinkNumberOfSegmentsAndAngleCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.LinkNumberOfSegmentsAndAngleCheckBox.TabIndex = 4
        Me.LinkNumberOfSegmentsAndAngleCheckBox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 36)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Link Number of Segments and Angle"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Group ring widths within"
        '
        'StockListParameterTextBox
        '
        Me.StockListParameterTextBox.Location = New System.Drawing.Point(142, 115)
        Me.StockListParameterTextBox.Name = "StockListParameterTextBox"
        Me.StockListParameterTextBox.Size = New System.Drawing.Size(25, 20)
        Me.StockListParameterTextBox.TabIndex = 7
        Me.StockListParameterTextBox.Text = "5"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(173, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(302, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "mm of each other to be cut from the same stock width."
        '
        'PrintProjectProfileCheckBox
        '
        Me.PrintProjectProfileCheckBox.AutoSize = True
        Me.PrintProjectProfileCheckBox.Checked = True
        Me.PrintProjectProfileCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintProjectProfileCheckBox.Location = New System.Drawing.Point(6, 25)
        Me.PrintProjectProfileCheckBox.Name = "PrintProjectProfileCheckBox"
        Me.PrintProjectProfileCheckBox.Size = New System.Drawing.Size(184, 19)
        Me.PrintProjectProfileCheckBox.TabIndex = 10
        Me.PrintProjectProfileCheckBox.Text = "Print Image of Project Profile"
        Me.PrintProjectProfileCheckBox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 281)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(239, 19)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Alternating Row Color for Printout"
        '
        'trySmoothingProjectProfileCheckBox
        '
        Me.trySmoothingProjectProfileCheckBox.AutoSize = True
        Me.trySmoothingProjectProfileCheckBox.Location = New System.Drawing.Point(289, 173)
        Me.trySmoothingProjectProfileCheckBox.Name = "trySmoothingProjectProfileCheckBox"
        Me.trySmoothingProjectProfileCheckBox.Size = New System.Drawing.Size(160, 17)
        Me.trySmoothingProjectProfileCheckBox.TabIndex = 13
        Me.trySmoothingProjectProfileCheckBox.Text = "Try smoothing Project Profile"
        Me.trySmoothingProjectProfileCheckBox.UseVisualStyleBackColor = True
        Me.trySmoothingProjectProfileCheckBox.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TensionComboBox)
        Me.GroupBox1.Controls.Add(Me.PrintProjectProfileCheckBox)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(267, 107)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Profile"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 24)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Tension on Curve"
        '
        'TensionComboBox
        '
        Me.TensionComboBox.FormattingEnabled = True
        Me.TensionComboBox.Location = New System.Drawing.Point(126, 61)
        Me.TensionComboBox.Name = "TensionComboBox"
        Me.TensionComboBox.Size = New System.Drawing.Size(48, 23)
        Me.TensionComboBox.TabIndex = 14
        Me.TensionComboBox.Text = "0"
        '
        'ColorPicker1
        '
        Me.ColorPicker1.Location = New System.Drawing.Point(16, 303)
        Me.ColorPicker1.Name = "ColorPicker1"
        Me.ColorPicker1.SelectedColor = System.Drawing.Color.NavajoWhite
        Me.ColorPicker1.Size = New System.Drawing.Size(236, 199)
        Me.ColorPicker1.TabIndex = 12
        Me.ColorPicker1.Title = "Color"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label7.Location = New System.Drawing.Point(111, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(133, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Enter your name above." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ColorPicker1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.trySmoothingProjectProfileCheckBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.StockListParameterTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkNumberOfSegmentsAndAngleCheckBox)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxCreator)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxCreator As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LinkNumberOfSegmentsAndAngleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StockListParameterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PrintProjectProfileCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColorPicker1 As Segmented_Turning_Helper.ColorPicker
    Friend WithEvents trySmoothingProjectProfileCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TensionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
