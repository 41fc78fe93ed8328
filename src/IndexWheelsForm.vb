''' <summary>
''' Shows an index wheel on Panel1 for the segment count chosen by radio buttons, and passes the
''' choice back through IndexWheelSegments and IndexWheelCancel, which are defined outside this
''' class. Resizing the form or changing most of the segment buttons invalidates the panel, and the
''' paint handler re-reads the checked button before drawing, so the picture follows the selection.
''' Print stores the selection and closes. Close raises the cancel flag, zeroes the count and
''' closes. Load clears the flag, so after the form shuts it is True only when Close was pressed.
''' </summary>
Public Class IndexWheelsForm

    Private Sub IndexWheelsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub IndexWheelsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.WindowState = FormWindowState.Maximized
        ' The cancel flag is reset on each load so that a Close from an earlier opening does not
        ' carry over.
        IndexWheelCancel = False
    End Sub

    Private Sub IndexWheelsForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Radii and center come from the panel's size, so the wheel must be redrawn to fit.
        Panel1.Invalidate()
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        IndexWheelCancel = True
        IndexWheelSegments = 0
        Close()
    End Sub

    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs) Handles ButtonPrint.Click
        ' The current selection is stored before closing so that it is the count left for the
        ' caller.
        Call GetIndexWheelSegments()
        Close()
    End Sub

    Friend Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' The count is re-read on every paint; if no segment button is checked, IndexWheelSegments
        ' keeps whatever value it already held.
        Call GetIndexWheelSegments()

        Dim SEGMENTS As Integer = IndexWheelSegments

        Dim x As Integer
        Dim y As Integer

        Dim segment_num As Integer
        Dim segment_font = New Font("Calibri", 12, FontStyle.Italic)
        Dim title_font = New Font("Calibri", 14, FontStyle.Bold)

        ' Calculate the angle for each segment
        Dim segment_angle As Single = CSng(360 / SEGMENTS)

        ' Calculate the radii.
        Dim radius1 As Single = Panel1.Height \ 2 - 20              ' wheel outer
        Dim radius2 As Single = radius1 - 10                        ' tick outer
        Dim radius3 As Single = radius1 - 30                        ' tick inner
        Dim radius4 As Single = 100                                 ' center

        ' Calculate the center.
        x = Panel1.Width \ 2
        y = Panel1.Height \ 2

        ' Make the bounding rectangles.
        Dim rect4 As RectangleF = New Rectangle(CInt(x - radius4), CInt(y - radius4), CInt(2 * radius4), CInt(2 * radius4))
        Dim rect3 As RectangleF = New Rectangle(CInt(x - radius3), CInt(y - radius3), CInt(2 * radius3), CInt(2 * radius3))
        Dim rect2 As RectangleF = New Rectangle(CInt(x - radius2), CInt(y - radius2), CInt(2 * radius2), CInt(2 * radius2))
        Dim rect1 As RectangleF = New Rectangle(CInt(x - radius1), CInt(y - radius1), CInt(2 * radius1), CInt(2 * radius1))

        ' Draw the circles.
        e.Graphics.DrawEllipse(Pens.Black, rect4)
        e.Graphics.DrawEllipse(Pens.Black, rect3)
        e.Graphics.DrawEllipse(Pens.Black, rect2)
        e.Graphics.DrawEllipse(Pens.Black, rect1)

        ' Draw the tick spokes
        Dim i As Integer
        Dim theta As Double
        Dim sx1 As Single
        Dim sy1 As Single
        Dim sx2 As Single
        Dim sy2 As Single
        ' Draws one gray tick per degree in the band between radius3 and radius2. Angle 0 points
        ' right, and because screen y grows downward, rising angles turn clockwise.
        For i = 0 To 359
            theta = i * Math.PI / 180

            sx1 = CSng(radius3 * Math.Cos(theta))
            sy1 = CSng(radius3 * Math.Sin(theta))

            sx2 = CSng(radius2 * Math.Cos(theta))
            sy2 = CSng(radius2 * Math.Sin(theta))

            e.Graphics.DrawLine(Pens.Gray, sx1 + x, sy1 + y, sx2 + x, sy2 + y)
        Next i

        ' Draw the radial spokes.
        Dim sngAngle As Single
        Dim dx As Single
        Dim dy As Single
        ' The upper bound of 359 stops a duplicate spoke at 360. For example, 48 segments step by
        ' 7.5 degrees from 0 to 352.5, which gives 48 spokes.
        For sngAngle = 0 To 359 Step segment_angle
            theta = sngAngle * Math.PI / 180

            dx = CSng(radius1 * Math.Cos(theta))
            dy = CSng(radius1 * Math.Sin(theta))

            e.Graphics.DrawLine(Pens.Black, x, y, dx + x, dy + y)
        Next sngAngle

        ' Draw the segment numbers

        segment_num = 0

        Dim j As Single
        Dim tx As Single
        Dim ty As Single
        Dim j_x As Integer
        Dim j_y As Integer

        ' Labels start at 1 on the rightmost spoke and count clockwise, just outside the outer
        ' circle at radius1 + 15. The 10 pixel shift up and left roughly centers each label's
        ' top-left anchor. With 8 segments, label 1 lands at (x + radius1 + 5, y - 10).
        For j = 0 To 359 Step segment_angle
            theta = j * Math.PI / 180
            segment_num += 1
            tx = CSng(((radius1 + 15) * Math.Cos(theta)))
            ty = CSng(((radius1 + 15) * Math.Sin(theta)))
            j_x = x - 10
            j_y = y - 10
            e.Graphics.DrawString(segment_num.ToString(), segment_font, Brushes.Black, tx + j_x, ty + j_y)
        Next j

        e.Graphics.DrawString(SEGMENTS.ToString & " " & "Segmented Index Wheel", title_font, Brushes.Black, 20, 20)
        ' Both fonts are created anew on each paint, so they are disposed here.
        segment_font.Dispose()
        title_font.Dispose()

    End Sub

    Private Sub RadioButtonAllSegment_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton8Segment.CheckedChanged, RadioButton10Segment.CheckedChanged, RadioButton15Segment.CheckedChanged, RadioButton18Segment.CheckedChanged, RadioButton20Segment.CheckedChanged, RadioButton24Segment.CheckedChanged, RadioButton30Segment.CheckedChanged, RadioButton36Segment.CheckedChanged, RadioButton40Segment.CheckedChanged, RadioButton48Segment.CheckedChanged, RadioButton60Segment.CheckedChanged, RadioButton72Segment.CheckedChanged
        Panel1.Invalidate()
    End Sub

    Private Sub GetIndexWheelSegments()

        ' Decide which radio button is selected and set IndexWheelSegments 
        If RadioButton8Segment.Checked = True Then IndexWheelSegments = 8
        If RadioButton10Segment.Checked = True Then IndexWheelSegments = 10
        If RadioButton12Segment.Checked = True Then IndexWheelSegments = 12
        If RadioButton15Segment.Checked = True Then IndexWheelSegments = 15
        If RadioButton18Segment.Checked = True Then IndexWheelSegments = 18
        If RadioButton20Segment.Checked = True Then IndexWheelSegments = 20
        If RadioButton24Segment.Checked = True Then IndexWheelSegments = 24
        If RadioButton30Segment.Checked = True Then IndexWheelSegments = 30
        If RadioButton36Segment.Checked = True Then IndexWheelSegments = 36
        If RadioButton40Segment.Checked = True Then IndexWheelSegments = 40
        If RadioButton48Segment.Checked = True Then IndexWheelSegments = 48
        If RadioButton60Segment.Checked = True Then IndexWheelSegments = 60
        If RadioButton72Segment.Checked = True Then IndexWheelSegments = 72

    End Sub

End Class
