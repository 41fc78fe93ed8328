''' <summary>
''' Lets the user pick a colour in two ways: from a 7-by-9 grid of clickable swatch labels built
''' when the class loads, or from an owner-drawn drop-down listing every non-system KnownColor. Both
''' paths store the choice in SelColor and then assign SelectedColor, whose setter paints PanelColor
''' and raises ColorChanged. They then call ShowColorTextBox, which lays a text box over PanelColor
''' showing the colour's name. Setting SelectedColor from outside repaints the panel and raises the
''' event but does not show that text box. Title keeps TitleText and TitleLabel in step.
''' </summary>
Public Class ColorPicker

    Public Event ColorChanged(ByVal newColor As Color)
    Private TitleText As String = "Color"
    Private SelColor As Color

    Private Sub ColorPicker_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Filling the combo box first means its items exist before the user can open it.
        InitCombobox()

        'Create Color Swatches
        Dim ArSwatch(,) As Color
        Dim intSwatchRow As Integer = 7
        Dim intSwatchColumn As Integer = 9
        ' ReDim with upper bounds 7 and 9 makes indices 0..7 and 0..9. The loops below start at 1,
        ' so row 0 and column 0 are never read.
        ReDim ArSwatch(intSwatchRow, intSwatchColumn)

        'Create and add the swatch panel
        Dim SwatchPanel As New Panel
        Me.Controls.Add(SwatchPanel)
        With SwatchPanel
            ' The size fits the grid exactly. Nine 16-pixel cells on a 20-pixel pitch starting at
            ' 4 end at 4+8*20+16 = 180, within the width of 186. Seven rows end at 4+6*20+16 =
            ' 140, within the height of 146.
            .Size = New System.Drawing.Size(186, 146)
            .Location = New System.Drawing.Point(20, 44)
        End With
        SwatchPanel.BackColor = SystemColors.Control
        SwatchPanel.BorderStyle = BorderStyle.FixedSingle

        'build the color array
        ArSwatch(1, 1) = Color.White
        ArSwatch(1, 2) = Color.WhiteSmoke
        ArSwatch(1, 3) = Color.Gainsboro
        ArSwatch(1, 4) = Color.LightGray
        ArSwatch(1, 5) = Color.Silver
        ArSwatch(1, 6) = Color.DarkGray
        ArSwatch(1, 7) = Color.Gray
        ArSwatch(1, 8) = Color.DimGray
        ArSwatch(1, 9) = Color.Black

        ArSwatch(2, 1) = Color.SeaShell
        ArSwatch(2, 2) = Color.MistyRose
        ArSwatch(2, 3) = Color.Salmon
        ArSwatch(2, 4) = Color.DarkSalmon
        ArSwatch(2, 5) = Color.Coral
        ArSwatch(2, 6) = Color.OrangeRed
        ArSwatch(2, 7) = Color.Red
        ArSwatch(2, 8) = Color.Firebrick
        ArSwatch(2, 9) = Color.DarkRed

        ArSwatch(3, 1) = Color.Wheat
        ArSwatch(3, 2) = Color.Moccasin
        ArSwatch(3, 3) = Color.Cornsilk
        ArSwatch(3, 4) = Color.LemonChiffon
        ArSwatch(3, 5) = Color.Khaki
        ArSwatch(3, 6) = Color.PaleGoldenrod
        ArSwatch(3, 7) = Color.Yellow
        ArSwatch(3, 8) = Color.Gold
        ArSwatch(3, 9) = Color.Goldenrod

        ArSwatch(4, 1) = Color.GreenYellow
        ArSwatch(4, 2) = Color.LawnGreen
        ArSwatch(4, 3) = Color.LightGreen
        ArSwatch(4, 4) = Color.PaleGreen
        ArSwatch(4, 5) = Color.LimeGreen
        ArSwatch(4, 6) = Color.DarkSeaGreen
        ArSwatch(4, 7) = Color.Green
        ArSwatch(4, 8) = Color.ForestGreen
        ArSwatch(4, 9) = Color.DarkGreen

        ArSwatch(5, 1) = Color.LightCyan
        ArSwatch(5, 2) = Color.PaleTurquoise
        ArSwatch(5, 3) = Color.Turquoise
        ArSwatch(5, 4) = Color.MediumTurquoise
        ArSwatch(5, 5) = Color.Aqua
        ArSwatch(5, 6) = Color.Cyan
        ArSwatch(5, 7) = Color.LightSeaGreen
        ArSwatch(5, 8) = Color.Teal
        ArSwatch(5, 9) = Color.DarkCyan

        ArSwatch(6, 1) = Color.PowderBlue
        ArSwatch(6, 2) = Color.LightBlue
        ArSwatch(6, 3) = Color.SkyBlue
        ArSwatch(6, 4) = Color.LightSkyBlue
        ArSwatch(6, 5) = Color.DeepSkyBlue
        ArSwatch(6, 6) = Color.DodgerBlue
        ArSwatch(6, 7) = Color.CornflowerBlue
        ArSwatch(6, 8) = Color.RoyalBlue
        ArSwatch(6, 9) = Color.Blue

        ArSwatch(7, 1) = Color.Thistle
        ArSwatch(7, 2) = Color.Plum
        ArSwatch(7, 3) = Color.Violet
        ArSwatch(7, 4) = Color.MediumOrchid
        ArSwatch(7, 5) = Color.DarkOrchid
        ArSwatch(7, 6) = Color.DarkViolet
        ArSwatch(7, 7) = Color.BlueViolet
        ArSwatch(7, 8) = Color.MediumSlateBlue
        ArSwatch(7, 9) = Color.DarkSlateBlue

        'Create the Swatch Labels
        Dim indX As Integer = 0
        Dim indy As Integer = 0

        Dim s As System.Drawing.Size
        s.Width = 16
        s.Height = 16

        Dim X1 As Integer = 4
        Dim y1 As Integer = 4

        Dim strName As String
        Dim nameInt As Integer = 0

        Dim x As Integer
        Dim y As Integer
        ' The outer counter x walks array rows and moves indy down. The inner counter y walks
        ' columns and moves indX right, so ArSwatch(x, y) lands at column y-1, row x-1.
        For x = 1 To intSwatchRow
            indX = 0
            For y = 1 To intSwatchColumn

                Dim CurrentLabel As New Label

                ' Every swatch shares one handler, which reads the colour back from the clicked
                ' label's BackColor.
                AddHandler CurrentLabel.Click, AddressOf ColorSelect

                nameInt = nameInt + 1
                ' nameInt keeps counting across rows, so the labels are named Label1 through
                ' Label63 with no repeats.
                strName = "Label" + nameInt.ToString
                CurrentLabel.Name = strName
                CurrentLabel.Location = New Point(indX + X1, indy + y1)
                CurrentLabel.Text = ""
                CurrentLabel.Size = s
                CurrentLabel.BorderStyle = BorderStyle.FixedSingle
                CurrentLabel.BackColor = ArSwatch(x, y)

                SwatchPanel.Controls.Add(CurrentLabel)

                indX = indX + 20
            Next
            indy = indy + 20
        Next
    End Sub

    Private Sub ColorSelect(ByVal sender As Object, ByVal e As EventArgs)

        ' This is a late-bound property read on Object, so it relies on the sender being a control
        ' with a BackColor.
        SelColor = sender.backcolor
        SelectedColor = SelColor

        ShowColorTextBox(SelColor)
    End Sub

    Public Property SelectedColor As Color
        Get
            Return SelColor
        End Get
        Set(value As Color)

            SelColor = value
            PanelColor.BackColor = SelColor
            ' The event fires on every assignment, even when the value has not changed.
            RaiseEvent ColorChanged(SelectedColor)
        End Set
    End Property

    Public Property Title As String
        Get
            Return TitleText
        End Get
        Set(value As String)
            TitleText = value
            TitleLabel.Text = value
        End Set
    End Property

    Private Sub InitCombobox()

        ' Owner drawing hands all item painting to ColorPickerComboBox_DrawItem. The items are
        ' Color values, not strings.
        ColorPickerComboBox.DrawMode = DrawMode.OwnerDrawVariable

        Dim kc As String
        Dim c As Color

        For Each kc In System.Enum.GetNames(GetType(KnownColor))
            c = System.Drawing.Color.FromName(kc)

            ' Skipping system colours drops theme entries such as Control and Window, leaving only
            ' the fixed named colours.
            If Not c.IsSystemColor Then
                ColorPickerComboBox.Items.Add(c)
            End If
        Next
    End Sub

    Private Sub ColorPickerComboBox_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ColorPickerComboBox.DrawItem

        '  Draw the focus rectangle if appropriate
        Dim rectFocus As Rectangle
        Dim br As Brush
        Dim c1 As Color

        ' An index of -1 comes with no item to paint, for example an empty edit area.
        If e.Index < 0 Then
            Return
        End If

        c1 = CType(CType(sender, ComboBox).Items(e.Index), Color)

        rectFocus = New Rectangle(1, e.Bounds.Top + 1, e.Bounds.Width - 3, e.Bounds.Height)
        br = System.Drawing.Brushes.White
        e.DrawBackground()
        e.DrawFocusRectangle()

        ' White text is chosen for the highlighted item and for the edit portion, and black text
        ' is used elsewhere.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected OrElse e.State = DrawItemState.ComboBoxEdit Then
            br = System.Drawing.Brushes.White
        Else
            br = System.Drawing.Brushes.Black
        End If

        Using p As New Pen(c1), b As New SolidBrush(c1)
            e.Graphics.DrawRectangle(p, rectFocus)
            e.Graphics.FillRectangle(b, rectFocus)
        End Using
        ' Inflate(1, 1) grows the rectangle by one pixel on every side, so the black outline sits
        ' just outside the colour fill.
        rectFocus.Inflate(1, 1)
        e.Graphics.DrawRectangle(Pens.Black, rectFocus)
        ' The text starts Bounds.Height+5 pixels from the left and is centred vertically. For
        ' example, a 15-pixel row with a 13-pixel font gives (15-13)\2 = 1 pixel below the top.
        e.Graphics.DrawString(c1.Name, (CType(sender, ComboBox)).Font, br, e.Bounds.Height + 5, (e.Bounds.Height - (CType(sender, ComboBox)).Font.Height) \ 2 + e.Bounds.Top)

    End Sub

    Private Sub ColorPickerComboBox_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ColorPickerComboBox.SelectedIndexChanged
        ' SelectedIndex is taken to be a valid item index here.
        SelColor = CType(ColorPickerComboBox.Items(ColorPickerComboBox.SelectedIndex), Color)
        SelectedColor = SelColor

        ShowColorTextBox(SelColor)
    End Sub

    Private Sub ShowColorTextBox(C As Color)

        ' The text box copies PanelColor's location and size so that it covers that panel exactly.
        ColorTextBox.Location = PanelColor.Location
        ColorTextBox.Size = PanelColor.Size
        ColorTextBox.BackColor = C

        ' GetBrightness is the HSL lightness, (max+min)/2 of the RGB channels on a 0 to 1 scale.
        ' Red (255,0,0) gives 0.5 and gets black text, while DarkRed (139,0,0) gives about 0.27
        ' and gets white text.
        If C.GetBrightness > 0.42 Then
            ColorTextBox.ForeColor = Color.Black
        Else
            ColorTextBox.ForeColor = Color.White
        End If


        ColorTextBox.Text = C.Name

        ' BringToFront keeps the text box above PanelColor, which shares its bounds.
        ColorTextBox.BringToFront()
        ColorTextBox.Visible = True

    End Sub
End Class
