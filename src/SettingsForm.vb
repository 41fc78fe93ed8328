''' <summary>
''' Loads the shared option values and saved settings into editable controls when the form opens. On
''' OK it copies the edited values into the shared variables, the main form's creator label and
''' My.Settings, saves, then closes. Cancel closes without copying anything, so changes take effect
''' only through OK.
''' </summary>
Public Class SettingsForm

    Private Sub SettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxCreator.Text = My.Settings.Creator
        LinkNumberOfSegmentsAndAngleCheckBox.Checked = LinkNumberOfSegmentsAndAngle
        StockListParameterTextBox.Text = StockWidthVariance.ToString
        ColorPicker1.SelectedColor = RowAlternatingColor
        TensionComboBox.Text = My.Settings.CurveTension.ToString
        PrintProjectProfileCheckBox.Checked = My.Settings.PrintProjectProfile
        ' Offers tensions from 0 to 1 in steps of 0.1, but typed text is also accepted on OK,
        ' since that path only checks that it is numeric.
        With TensionComboBox
            .Items.Clear()
            .Items.Add(0)
            .Items.Add(0.1)
            .Items.Add(0.2)
            .Items.Add(0.3)
            .Items.Add(0.4)
            .Items.Add(0.5)
            .Items.Add(0.6)
            .Items.Add(0.7)
            .Items.Add(0.8)
            .Items.Add(0.9)
            .Items.Add(1)

        End With

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        RowAlternatingColor = ColorPicker1.SelectedColor
        LinkNumberOfSegmentsAndAngle = LinkNumberOfSegmentsAndAngleCheckBox.Checked
        PrintProjectProfile = PrintProjectProfileCheckBox.Checked
        SegmentedTurningForm.LabelCreator.Text = TextBoxCreator.Text.Trim
        ' Val reads only the leading number, so "abc" gives 0 and is kept, while "12" is out of
        ' range and becomes 5.
        StockWidthVariance = Val(StockListParameterTextBox.Text)
        If StockWidthVariance < 0 Or StockWidthVariance > 10 Then
            StockWidthVariance = 5
        End If
        ' Text that is not a number keeps the tension as it was.
        If IsNumeric(TensionComboBox.Text) Then Tension = CSng(TensionComboBox.Text)
        My.Settings.Creator = TextBoxCreator.Text.Trim
        Creator = TextBoxCreator.Text.Trim
        My.Settings.RowAlternatingColor = RowAlternatingColor
        My.Settings.LinkNumberOfSegmentsAndAngle = LinkNumberOfSegmentsAndAngle
        My.Settings.PrintProjectProfile = PrintProjectProfile
        My.Settings.StockWidthVariance = StockWidthVariance
        My.Settings.CurveTension = Tension
        ' Persists the settings so the next launch loads these values.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
