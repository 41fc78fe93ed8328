Imports Segmented_Turning_Helper

Public Class CalculationTests
    ''' <summary>Ring 1: 12 segments, 15 degrees, width 20, radius 100; ring 2 empty; ring 3 a typo.</summary>
    Private Sub FillRings()
        Ui.NewProject(3)
        Ui.Main.TanRadioButton.Checked = True
        Ui.Type(1, 2, "12")
        Ui.Type(1, 5, "20")
        Ui.Type(1, 6, "100")
        Ui.Type(3, 2, "8")
        Ui.Type(3, 6, "1OO")
    End Sub

    <Fact>
    Public Sub CalculateLengthComputesRingsAndNamesTheTypo()
        Ui.Run(Sub()
                   FillRings()
                   Ui.Messages.Clear()
                   Ui.Main.ToolStripButtonCalculate.PerformClick()
                   ' With ring 1 at 15 degrees, radius 100 and width 20: length 2 × 100 × tan 15°
                   ' = 53.59, vernier 53.59 − 2 × 20 × tan 15° = 42.87, and total 12 × 53.59 =
                   ' 643.08, shown as 643.
                   Assert.Equal({"53.59", "42.87", "643"}, {Ui.Cell(1, 7), Ui.Cell(1, 8), Ui.Cell(1, 9)})
                   ' Ring 2 has no input, so its result cells stay empty instead of holding zero
                   ' or an error.
                   Assert.Equal({Nothing, Nothing, Nothing}, {Ui.Cell(2, 7), Ui.Cell(2, 8), Ui.Cell(2, 9)})
                   ' Only the bad ring is reported, and the message quotes the text as it was
                   ' typed.
                   Assert.Equal("Ring 3: Radius '1OO' is not a number." & vbCrLf, Ui.Messages.Single)
                   ' The error blocks Save until the next edit.
                   Ui.Main.mnuSave.PerformClick()
                   Assert.Equal("Please Fix error in data table first", Ui.Messages.Last)
                   Ui.Type(3, 6, "100")
                   Ui.Main.mnuCalculateLength.PerformClick()
                   ' Ring 3 with 8 segments has a 22.5 degree angle: 2 × 100 × tan 22.5° = 82.84.
                   Assert.Equal("82.84", Ui.Cell(3, 7))
                   ' Two messages are the error and the refused Save; the recalculation without an
                   ' error adds none.
                   Assert.Equal(2, Ui.Messages.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub SinRecomputesFromTheCorner()
        Ui.Run(Sub()
                   FillRings()
                   Ui.Main.SinRadioButton.Checked = True
                   ' Switching to sine recalculates without pressing Calculate: 2 × 100 × sin 15°
                   ' = 51.76, minus the same 2 × 20 × tan 15° = 10.72 gives 41.05, and 12 × 51.76
                   ' = 621.
                   Assert.Equal({"51.76", "41.05", "621"}, {Ui.Cell(1, 7), Ui.Cell(1, 8), Ui.Cell(1, 9)})
                   Ui.Main.TanRadioButton.Checked = True
                   ' Switching back gives the tangent figure again.
                   Assert.Equal("53.59", Ui.Cell(1, 7))
               End Sub)
    End Sub

    <Fact>
    Public Sub NumberOfRingsGrowsShrinksAndIgnoresAnEmptyAnswer()
        Ui.Run(Sub()
                   Ui.NewProject(3)
                   Ui.OnDialog(Ui.Answer("6", "OK"))
                   Ui.Main.mnuNumberOfRings.PerformClick()
                   ' Row 6 gets its ring number in column 0, and the 7 rows are the base row plus
                   ' six rings.
                   Assert.Equal("6", Ui.Cell(6, 0))
                   Assert.Equal(7, Ui.Main.DataGridView1.RowCount)
                   Ui.OnDialog(Ui.Answer("2", "OK"))
                   Ui.Main.mnuNumberOfRings.PerformClick()
                   Assert.Equal(3, Ui.Main.DataGridView1.RowCount)
                   ' The shared TotalNumberOfRings follows the grid when it shrinks.
                   Assert.Equal(2, TotalNumberOfRings)
                   ' An empty answer, zero and text that is not a number each leave the grid at
                   ' three rows.
                   For Each Reply In {"", "0", "x"}
                       Ui.OnDialog(Ui.Answer(Reply, "OK"))
                       Ui.Main.mnuNumberOfRings.PerformClick()
                       Assert.Equal(3, Ui.Main.DataGridView1.RowCount)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SetColumnValueFillsEveryRingAndLinksTheAngle()
        Ui.Run(Sub()
                   Ui.NewProject(3)
                   Ui.OnDialog(Ui.OnForm(Of SetColumnValueForm)(Sub(F)
                                                                     F.ColumnComboBox.Text = "# Segments"
                                                                     F.ValueTextBox.Text = "16"
                                                                     F.ButtonOK.PerformClick()
                                                                 End Sub))
                   Ui.Main.mnuSetColumValue.PerformClick()
                   ' Setting the segment count for every ring also sets each ring's angle: 180 /
                   ' 16 = 11.25.
                   Assert.Equal({"11.25", "11.25", "11.25"}, {Ui.Cell(1, 3), Ui.Cell(2, 3), Ui.Cell(3, 3)})
                   Assert.Equal("16", Ui.Cell(3, 2))
                   Ui.OnDialog(Ui.OnForm(Of SetColumnValueForm)(Sub(F) F.ButtonCancel.PerformClick()))
                   Ui.Main.mnuSetColumValue.PerformClick()
                   ' Cancel leaves the shared flag True, as the form also sets it when it loads.
                   Assert.True(CancelColumValue)
               End Sub)
    End Sub

    <Fact>
    Public Sub LineNumbersShowAndGo()
        Ui.Run(Sub()
                   Dim Grid = Ui.Main.DataGridView1
                   Ui.NewProject(2)
                   Grid.BringToFront()
                   ' The dark pixels on the screen in ring 2's row header, once the grid has painted.
                   Dim OnScreen = Function() As Integer
                                      ' Pumps the message loop for 300 ms so that any pending
                                      ' repaint reaches the screen before it is sampled.
                                      Dim Settled As Date = Now.AddMilliseconds(300)
                                      Do While Now < Settled
                                          Application.DoEvents()
                                          Threading.Thread.Sleep(10)
                                      Loop
                                      ' Column index −1 asks for the row header cell, and the
                                      ' rectangle is turned into screen coordinates for
                                      ' CopyFromScreen.
                                      Dim Header As Rectangle = Grid.RectangleToScreen(Grid.GetCellDisplayRectangle(-1, 2, False))
                                      Dim Shot As New Bitmap(Header.Width, Header.Height)
                                      Graphics.FromImage(Shot).CopyFromScreen(Header.Location, Point.Empty, Header.Size)
                                      ' Counts the pixels darker than half brightness in the
                                      ' header; a drawn number gives some, an empty header none.
                                      Return Enumerable.Range(0, Header.Width * Header.Height).Count(Function(i) Shot.GetPixel(i Mod Header.Width, i \ Header.Width).GetBrightness < 0.5)
                                  End Function
                   Assert.Equal(0, OnScreen())
                   Ui.Main.LineNumberButton.PerformClick()
                   Assert.Equal("2", CStr(Grid.Rows(2).HeaderCell.Value))
                   ' The number must reach the screen without any further event, so the button
                   ' itself has to get the grid repainted.
                   Assert.True(OnScreen() > 0, "2 shows at once")
                   Ui.Main.LineNumberButton.PerformClick()
                   ' Turning the numbers off clears the header value, and the header is blank on
                   ' screen again.
                   Assert.Null(Grid.Rows(2).HeaderCell.Value)
                   Assert.Equal(0, OnScreen())
               End Sub)
    End Sub
End Class

Public Class GridEditTests
    <Fact>
    Public Sub TypedValuesAreFormattedAndLinked()
        Ui.Run(Sub()
                   Ui.NewProject(3)
                   Ui.Type(1, 2, "12")
                   ' The linked angle is 180 divided by the count: 180 / 12 = 15.00.
                   Assert.Equal({"12", "15.00"}, {Ui.Cell(1, 2), Ui.Cell(1, 3)})
                   Ui.Type(2, 3, "11.25")
                   ' Typing an angle sets the count the other way: 180 / 11.25 = 16.
                   Assert.Equal({"16", "11.25"}, {Ui.Cell(2, 2), Ui.Cell(2, 3)})
                   Ui.Type(3, 3, "7")
                   ' 180 / 7 = 25.7 rounds to 26 segments, and the angle is then recomputed from
                   ' that count: 180 / 26 = 6.92.
                   Assert.Equal({"26", "6.92"}, {Ui.Cell(3, 2), Ui.Cell(3, 3)})
                   Ui.Type(1, 4, "19")
                   Assert.Equal("19.00", Ui.Cell(1, 4))
                   ' Spacing and case in the base row are brought to the "Base 120x20mm" form that
                   ' NewForm also writes.
                   Ui.Type(0, 0, " base 120 x 20 mm ")
                   Assert.Equal("Base 120x20mm", Ui.Cell(0, 0))
                   Ui.Type(2, 5, "abc")
                   ' Text that is not a number is kept as typed, not cleared.
                   Assert.Equal("abc", Ui.Cell(2, 5))
                   ' With a decimal comma the cell still holds a point and no group separator, as
                   ' the comma separated file needs.
                   Ui.InCulture("de-DE", Sub() Ui.Type(3, 6, "1234,5"))
                   ' "1234,5" is read in the German culture as 1234.5 and stored with two decimals
                   ' and a point.
                   Assert.Equal("1234.50", Ui.Cell(3, 6))
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutTheLinkOnlyTheEditedCellIsFormatted()
        Ui.Run(Sub()
                   Ui.NewProject(1)
                   ' LinkNumberOfSegmentsAndAngle is shared state, so the Finally puts it back for
                   ' the tests that follow.
                   LinkNumberOfSegmentsAndAngle = False
                   Try
                       Ui.Type(1, 2, "12")
                       Ui.Type(1, 6, "95.5")
                       ' Without the link the angle stays empty, while the edited radius still
                       ' gets two decimals.
                       Assert.Equal({"12", "", "95.50"}, {Ui.Cell(1, 2), Ui.Cell(1, 3), Ui.Cell(1, 6)})
                   Finally
                       LinkNumberOfSegmentsAndAngle = True
                   End Try
               End Sub)
    End Sub
End Class
