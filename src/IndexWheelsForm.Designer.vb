<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IndexWheelsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IndexWheelsForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton20Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton72Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton60Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton48Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton40Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton8Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton10Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton30Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton36Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton12Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton18Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton24Segment = New System.Windows.Forms.RadioButton()
        Me.RadioButton15Segment = New System.Windows.Forms.RadioButton()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonShow = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.RadioButton20Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton72Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton60Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton48Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton40Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton8Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton10Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton30Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton36Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton12Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton18Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton24Segment)
        Me.GroupBox1.Controls.Add(Me.RadioButton15Segment)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(159, 381)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select Required Index Wheel"
        '
        'RadioButton20Segment
        '
        Me.RadioButton20Segment.AutoSize = True
        Me.RadioButton20Segment.Location = New System.Drawing.Point(18, 173)
        Me.RadioButton20Segment.Name = "RadioButton20Segment"
        Me.RadioButton20Segment.Size = New System.Drawing.Size(87, 19)
        Me.RadioButton20Segment.TabIndex = 12
        Me.RadioButton20Segment.Text = "20 Segment"
        Me.RadioButton20Segment.UseVisualStyleBackColor = True
        '
        'RadioButton72Segment
        '
        Me.RadioButton72Segment.AutoSize = True
        Me.RadioButton72Segment.Location = New System.Drawing.Point(18, 350)
        Me.RadioButton72Segment.Name = "RadioButton72Segment"
        Me.RadioButton72Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton72Segment.TabIndex = 11
        Me.RadioButton72Segment.Text = "72 Segments"
        Me.RadioButton72Segment.UseVisualStyleBackColor = True
        '
        'RadioButton60Segment
        '
        Me.RadioButton60Segment.AutoSize = True
        Me.RadioButton60Segment.Location = New System.Drawing.Point(18, 325)
        Me.RadioButton60Segment.Name = "RadioButton60Segment"
        Me.RadioButton60Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton60Segment.TabIndex = 10
        Me.RadioButton60Segment.Text = "60 Segments"
        Me.RadioButton60Segment.UseVisualStyleBackColor = True
        '
        'RadioButton48Segment
        '
        Me.RadioButton48Segment.AutoSize = True
        Me.RadioButton48Segment.Location = New System.Drawing.Point(18, 298)
        Me.RadioButton48Segment.Name = "RadioButton48Segment"
        Me.RadioButton48Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton48Segment.TabIndex = 9
        Me.RadioButton48Segment.Text = "48 Segments"
        Me.RadioButton48Segment.UseVisualStyleBackColor = True
        '
        'RadioButton40Segment
        '
        Me.RadioButton40Segment.AutoSize = True
        Me.RadioButton40Segment.Location = New System.Drawing.Point(18, 273)
        Me.RadioButton40Segment.Name = "RadioButton40Segment"
        Me.RadioButton40Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton40Segment.TabIndex = 8
        Me.RadioButton40Segment.Text = "40 Segments"
        Me.RadioButton40Segment.UseVisualStyleBackColor = True
        '
        'RadioButton8Segment
        '
        Me.RadioButton8Segment.AutoSize = True
        Me.RadioButton8Segment.Location = New System.Drawing.Point(18, 46)
        Me.RadioButton8Segment.Name = "RadioButton8Segment"
        Me.RadioButton8Segment.Size = New System.Drawing.Size(86, 19)
        Me.RadioButton8Segment.TabIndex = 7
        Me.RadioButton8Segment.Text = "8 Segments"
        Me.RadioButton8Segment.UseVisualStyleBackColor = True
        '
        'RadioButton10Segment
        '
        Me.RadioButton10Segment.AutoSize = True
        Me.RadioButton10Segment.Location = New System.Drawing.Point(18, 71)
        Me.RadioButton10Segment.Name = "RadioButton10Segment"
        Me.RadioButton10Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton10Segment.TabIndex = 6
        Me.RadioButton10Segment.Text = "10 Segments"
        Me.RadioButton10Segment.UseVisualStyleBackColor = True
        '
        'RadioButton30Segment
        '
        Me.RadioButton30Segment.AutoSize = True
        Me.RadioButton30Segment.Location = New System.Drawing.Point(18, 223)
        Me.RadioButton30Segment.Name = "RadioButton30Segment"
        Me.RadioButton30Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton30Segment.TabIndex = 5
        Me.RadioButton30Segment.Text = "30 Segments"
        Me.RadioButton30Segment.UseVisualStyleBackColor = True
        '
        'RadioButton36Segment
        '
        Me.RadioButton36Segment.AutoSize = True
        Me.RadioButton36Segment.Location = New System.Drawing.Point(18, 248)
        Me.RadioButton36Segment.Name = "RadioButton36Segment"
        Me.RadioButton36Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton36Segment.TabIndex = 4
        Me.RadioButton36Segment.Text = "36 Segments"
        Me.RadioButton36Segment.UseVisualStyleBackColor = True
        '
        'RadioButton12Segment
        '
        Me.RadioButton12Segment.AutoSize = True
        Me.RadioButton12Segment.Location = New System.Drawing.Point(18, 96)
        Me.RadioButton12Segment.Name = "RadioButton12Segment"
        Me.RadioButton12Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton12Segment.TabIndex = 3
        Me.RadioButton12Segment.Text = "12 Segments"
        Me.RadioButton12Segment.UseVisualStyleBackColor = True
        '
        'RadioButton18Segment
        '
        Me.RadioButton18Segment.AutoSize = True
        Me.RadioButton18Segment.Location = New System.Drawing.Point(18, 149)
        Me.RadioButton18Segment.Name = "RadioButton18Segment"
        Me.RadioButton18Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton18Segment.TabIndex = 2
        Me.RadioButton18Segment.Text = "18 Segments"
        Me.RadioButton18Segment.UseVisualStyleBackColor = True
        '
        'RadioButton24Segment
        '
        Me.RadioButton24Segment.AutoSize = True
        Me.RadioButton24Segment.Location = New System.Drawing.Point(18, 198)
        Me.RadioButton24Segment.Name = "RadioButton24Segment"
        Me.RadioButton24Segment.Size = New System.Drawing.Size(87, 19)
        Me.RadioButton24Segment.TabIndex = 1
        Me.RadioButton24Segment.Text = "24 Segment"
        Me.RadioButton24Segment.UseVisualStyleBackColor = True
        '
        'RadioButton15Segment
        '
        Me.RadioButton15Segment.AutoSize = True
        Me.RadioButton15Segment.Checked = True
        Me.RadioButton15Segment.Location = New System.Drawing.Point(18, 121)
        Me.RadioButton15Segment.Name = "RadioButton15Segment"
        Me.RadioButton15Segment.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton15Segment.TabIndex = 0
        Me.RadioButton15Segment.TabStop = True
        Me.RadioButton15Segment.Text = "15 Segments"
        Me.RadioButton15Segment.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPrint.Location = New System.Drawing.Point(177, 24)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPrint.TabIndex = 4
        Me.ButtonPrint.Text = "Print"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(177, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(737, 602)
        Me.Panel1.TabIndex = 6
        '
        'ButtonShow
        '
        Me.ButtonShow.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonShow.Location = New System.Drawing.Point(839, 24)
        Me.ButtonShow.Name = "ButtonShow"
        Me.ButtonShow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonShow.TabIndex = 7
        Me.ButtonShow.Text = "Show"
        Me.ButtonShow.UseVisualStyleBackColor = True
        Me.ButtonShow.Visible = False
        '
        'ButtonClose
        '
        Me.ButtonClose.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(258, 24)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 8
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'IndexWheelsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 679)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonShow)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IndexWheelsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Index Wheel Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton30Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15Segment As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents RadioButton8Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton72Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton60Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton48Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40Segment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20Segment As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonShow As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
