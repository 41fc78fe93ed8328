<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jdCalculator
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jdCalculator))
        Me.TextBoxResult = New System.Windows.Forms.TextBox()
        Me.TextBoxExpression = New System.Windows.Forms.TextBox()
        Me.ButtonEvaluate = New System.Windows.Forms.Button()
        Me.CheckBoxAngleMeasure = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonMinimize = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxResult
        '
        Me.TextBoxResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxResult.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxResult.Location = New System.Drawing.Point(3, 34)
        Me.TextBoxResult.Multiline = True
        Me.TextBoxResult.Name = "TextBoxResult"
        Me.TextBoxResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxResult.Size = New System.Drawing.Size(260, 101)
        Me.TextBoxResult.TabIndex = 1
        Me.TextBoxResult.Text = "Enter expression in box above. Results of calulations are written here"
        Me.ToolTip1.SetToolTip(Me.TextBoxResult, "Calculator")
        '
        'TextBoxExpression
        '
        Me.TextBoxExpression.Location = New System.Drawing.Point(35, 8)
        Me.TextBoxExpression.Name = "TextBoxExpression"
        Me.TextBoxExpression.Size = New System.Drawing.Size(208, 20)
        Me.TextBoxExpression.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TextBoxExpression, "Enter expression to evaluate here...")
        '
        'ButtonEvaluate
        '
        Me.ButtonEvaluate.Location = New System.Drawing.Point(3, 140)
        Me.ButtonEvaluate.Name = "ButtonEvaluate"
        Me.ButtonEvaluate.Size = New System.Drawing.Size(75, 23)
        Me.ButtonEvaluate.TabIndex = 2
        Me.ButtonEvaluate.Text = "Evaluate"
        Me.ToolTip1.SetToolTip(Me.ButtonEvaluate, "Click to evaluate expression")
        Me.ButtonEvaluate.UseVisualStyleBackColor = True
        '
        'CheckBoxAngleMeasure
        '
        Me.CheckBoxAngleMeasure.AutoSize = True
        Me.CheckBoxAngleMeasure.Font = New System.Drawing.Font("Calibri", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAngleMeasure.Location = New System.Drawing.Point(84, 148)
        Me.CheckBoxAngleMeasure.Name = "CheckBoxAngleMeasure"
        Me.CheckBoxAngleMeasure.Size = New System.Drawing.Size(46, 14)
        Me.CheckBoxAngleMeasure.TabIndex = 4
        Me.CheckBoxAngleMeasure.Text = "Radian"
        Me.CheckBoxAngleMeasure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CheckBoxAngleMeasure, "Check if angle measure is in Radians")
        Me.CheckBoxAngleMeasure.UseVisualStyleBackColor = True
        '
        'ButtonMinimize
        '
        Me.ButtonMinimize.Location = New System.Drawing.Point(248, 3)
        Me.ButtonMinimize.Name = "ButtonMinimize"
        Me.ButtonMinimize.Size = New System.Drawing.Size(18, 20)
        Me.ButtonMinimize.TabIndex = 6
        Me.ButtonMinimize.Text = "x"
        Me.ButtonMinimize.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.ButtonMinimize, "Minimize Calculator")
        Me.ButtonMinimize.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(26, 26)
        Me.Panel1.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClear})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(102, 26)
        '
        'mnuClear
        '
        Me.mnuClear.Name = "mnuClear"
        Me.mnuClear.Size = New System.Drawing.Size(101, 22)
        Me.mnuClear.Text = "Clear"
        '
        'jdCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ButtonMinimize)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonEvaluate)
        Me.Controls.Add(Me.CheckBoxAngleMeasure)
        Me.Controls.Add(Me.TextBoxExpression)
        Me.Controls.Add(Me.TextBoxResult)
        Me.Name = "jdCalculator"
        Me.Size = New System.Drawing.Size(268, 168)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxResult As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExpression As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEvaluate As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxAngleMeasure As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonMinimize As System.Windows.Forms.Button

End Class
