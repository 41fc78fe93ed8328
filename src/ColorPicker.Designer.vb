<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorPicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.ColorPickerComboBox = New System.Windows.Forms.ComboBox()
        Me.ColorTextBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PanelColor
        '
        Me.PanelColor.BackColor = System.Drawing.Color.Black
        Me.PanelColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelColor.Location = New System.Drawing.Point(21, 20)
        Me.PanelColor.Name = "PanelColor"
        Me.PanelColor.Size = New System.Drawing.Size(169, 19)
        Me.PanelColor.TabIndex = 70
        Me.PanelColor.TabStop = True
        '
        'ColorPickerComboBox
        '
        Me.ColorPickerComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorPickerComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorPickerComboBox.FormattingEnabled = True
        Me.ColorPickerComboBox.Location = New System.Drawing.Point(18, 18)
        Me.ColorPickerComboBox.Name = "ColorPickerComboBox"
        Me.ColorPickerComboBox.Size = New System.Drawing.Size(193, 23)
        Me.ColorPickerComboBox.TabIndex = 69
        '
        'ColorTextBox
        '
        Me.ColorTextBox.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ColorTextBox.Location = New System.Drawing.Point(11, 45)
        Me.ColorTextBox.Name = "ColorTextBox"
        Me.ColorTextBox.Size = New System.Drawing.Size(25, 20)
        Me.ColorTextBox.TabIndex = 68
        Me.ColorTextBox.Visible = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(18, 4)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(31, 13)
        Me.TitleLabel.TabIndex = 67
        Me.TitleLabel.Text = "Color"
        '
        'ColorPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelColor)
        Me.Controls.Add(Me.ColorPickerComboBox)
        Me.Controls.Add(Me.ColorTextBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Name = "ColorPicker"
        Me.Size = New System.Drawing.Size(234, 203)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelColor As System.Windows.Forms.Panel
    Friend WithEvents ColorPickerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ColorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
End Class
