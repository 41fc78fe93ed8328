''' <summary>
''' Lets the user choose a side count and a size, previews the resulting regular polygon centred in
''' Panel1, and leaves the choice in the shared values RegularFigureSides, RegularFigureSize and
''' RegularFigureCancel. The side count comes from NumericUpDown1. The size comes either from one of
''' three radio buttons or from a typed edge length that is converted to a circumradius. Every
''' change invalidates Panel1 so that Panel1_Paint redraws from the shared values. The two size
''' sources exclude each other: checking a radio button resets the text box to "0", and typing other
''' text clears all radio buttons.
''' </summary>
Public Class RegularFigureForm

    Private Sub RegularFigureForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        ' Keeps the shared side count in step with the spin box's initial value before the first
        ' paint.
        RegularFigureSides = CInt(NumericUpDown1.Value)
        RegularFigureCancel = False
    End Sub

    Private Sub RegularFigureForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'force change to setup
        Panel1.Invalidate()
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Closing through Print keeps the chosen sides and size for the caller.
        RegularFigureCancel = False
        Me.Close()
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        RegularFigureCancel = True
        ' A side count of zero marks that no figure was chosen.
        RegularFigureSides = 0
        Me.Close()
    End Sub

    Friend Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim ptCircle As New List(Of PointF)
        Dim radius As Single = RegularFigureSize
        Dim NumberOfSides As Integer = RegularFigureSides

        Dim angle As Single
        Dim xsize As Integer
        Dim ysize As Integer
        Dim Indx As Integer
        ' For example, six sides give a 60 degree step, so phi runs 0, 60 … 360 and the last
        ' vertex repeats the first.
        angle = (360 / NumberOfSides)
        xsize = Panel1.Width \ 2
        ysize = Panel1.Height \ 2


        ' Screen y grows downward, so vertices are laid out clockwise around the panel centre.
        For phi As Single = 0 To 360.0! Step angle
            Dim x, y As Single
            Dim theta As Double = phi * Cvt2Radian
            x = radius * System.Math.Cos(theta)
            y = radius * System.Math.Sin(theta)

            'draw segmentation lines
            e.Graphics.DrawLine(Pens.Black, xsize, ysize, x + xsize, y + ysize)
            ' Point rounds each vertex to whole pixels before it is stored as a PointF.
            ptCircle.Add(New Point(x + xsize, y + ysize))
        Next

        'draw figure
        ptCircle.Add(ptCircle(0))
        For Indx = 0 To ptCircle.Count - 2
            e.Graphics.DrawLine(Pens.Black, ptCircle(Indx), ptCircle(Indx + 1))
        Next
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        RegularFigureSides = CInt(NumericUpDown1.Value)
        GetRegularPolygonSizeFromRadioButton()
        ' With no radio button checked, the size falls back to the typed edge length.
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        Panel1.Invalidate()
    End Sub
    Private Sub PanelTriangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelTriangle.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        ' Setting Value raises ValueChanged, which repaints, but only when the value actually
        ' changes.
        NumericUpDown1.Value = 3
    End Sub
    Private Sub PanelSquare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelSquare.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        NumericUpDown1.Value = 4
    End Sub

    Private Sub PanelPentagon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelPentagon.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        NumericUpDown1.Value = 5
    End Sub

    Private Sub PanelHexagon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelHexagon.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        NumericUpDown1.Value = 6
    End Sub

    Private Sub PanelHeptagon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelHeptagon.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        NumericUpDown1.Value = 7
    End Sub

    Private Sub PanelOctagon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelOctagon.Click
        GetRegularPolygonSizeFromRadioButton()
        If RegularFigureSize = 0 Then GetRegularPolygonSizeFromSpecifiedSize()
        NumericUpDown1.Value = 8
    End Sub


    Private Sub RadioButtonSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSmallSize.CheckedChanged, RadioButtonMediumSize.CheckedChanged, RadioButtonLargeSize.CheckedChanged
        ' CheckedChanged also fires on unchecking, so clearing all three buttons from TextChanged
        ' triggers no recalculation.
        If RadioButtonSmallSize.Checked = False And RadioButtonMediumSize.Checked = False And RadioButtonLargeSize.Checked = False Then Exit Sub
        GetRegularPolygonSizeFromRadioButton()
        ' "0" marks the radio buttons as the size source; TextChanged then exits at once.
        RegularFigureSizeTextBox.Text = "0"
        Panel1.Invalidate()
    End Sub
    Private Sub RegularFigureSizeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegularFigureSizeTextBox.TextChanged
        If RegularFigureSizeTextBox.Text = "0" Then Exit Sub
        RadioButtonSmallSize.Checked = False
        RadioButtonMediumSize.Checked = False
        RadioButtonLargeSize.Checked = False
        GetRegularPolygonSizeFromSpecifiedSize()
        Panel1.Invalidate()
    End Sub

    Private Sub GetRegularPolygonSizeFromRadioButton()
        RegularFigureSize = 0
        If RadioButtonLargeSize.Checked = True Then
            ' The large size fills half the panel height less a 10 pixel margin, so it follows the
            ' window size.
            RegularFigureSize = (Panel1.Height \ 2 - 10)               '200mm-190mm
            Exit Sub
        End If
        If RadioButtonMediumSize.Checked = True Then
            RegularFigureSize = 200                        '200mm
            Exit Sub
        End If
        If RadioButtonSmallSize.Checked = True Then
            RegularFigureSize = 100                        '100mm
            Exit Sub
        End If
    End Sub

    Private Sub GetRegularPolygonSizeFromSpecifiedSize()
        'sin(0.5*360/N)=0.5*h/R
        RegularFigureSides = CInt(NumericUpDown1.Value)
        ' Edge h = 2R·sin(180/N). For example, N=6 with 100 typed gives alpha 30 and sin 0.5, so
        ' HalfSize = 50/0.5 = 100. Non-numeric text makes Val return 0, which gives a size of 0.
        Dim alpha As Single = 180 / RegularFigureSides
        Dim HalfSize As Single = (0.5 * Val(RegularFigureSizeTextBox.Text)) / Math.Sin(alpha * Cvt2Radian)
        RegularFigureSize = cvtFactor * HalfSize
    End Sub
End Class
