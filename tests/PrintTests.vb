Imports System.Drawing.Printing
Imports Segmented_Turning_Helper

Public Class PrintTests
    ''' <summary>
    ''' Runs Act, which prints through PrintDocument1, and returns the pages it drew, one pixel to the
    ''' hundredth of an inch. Mono's preview shrinks a landscape page, so the page is upright unless
    ''' asked for.
    ''' </summary>
    Private Function Pages(ByVal Act As Action, Optional ByVal Landscape As Boolean = False) As Bitmap()
        ' Collects each printed page as an image instead of sending it to a printer.
        Dim Controller As New PreviewPrintController
        Ui.Main.PrintDocument1.PrintController = Controller
        ' The orientation is set before Act so that the pages it draws use it.
        Ui.Main.PrintDocument1.DefaultPageSettings.Landscape = Landscape
        Try
            Act()
        Finally
            ' Whatever Act did or threw, the document goes back to a standard controller and
            ' landscape pages.
            Ui.Main.PrintDocument1.PrintController = New StandardPrintController
            Ui.Main.PrintDocument1.DefaultPageSettings.Landscape = True
        End Try
        ' Each page image is copied to a Bitmap so GetPixel can read it.
        Return Controller.GetPreviewPageInfo.Select(Function(P) New Bitmap(P.Image)).ToArray
    End Function

    ''' <summary>
    ''' Samples every second pixel in each direction, about a quarter of the page, so the counts the
    ''' tests expect are of samples, not pixels.
    ''' </summary>
    Private Function Count(ByVal Page As Bitmap, ByVal Test As Func(Of Color, Boolean)) As Integer
        For x As Integer = 0 To Page.Width - 1 Step 2
            For y As Integer = 0 To Page.Height - 1 Step 2
                ' Count is the function's own return variable and starts at 0.
                If Test(Page.GetPixel(x, y)) Then Count += 1
            Next
        Next
    End Function

    ''' <summary>The box around the dark pixels of the page.</summary>
    Private Function Ink(ByVal Page As Bitmap) As Rectangle
        Dim Xs As New List(Of Integer), Ys As New List(Of Integer)
        For x As Integer = 0 To Page.Width - 1
            For y As Integer = 0 To Page.Height - 1
                ' Every pixel darker than half brightness counts as ink.
                If Page.GetPixel(x, y).GetBrightness < 0.5 Then Xs.Add(x) : Ys.Add(y)
            Next
        Next
        ' Min and Max throw on an empty list, so this is used only on pages that carry some ink.
        Return Rectangle.FromLTRB(Xs.Min, Ys.Min, Xs.Max, Ys.Max)
    End Function

    <Fact>
    Public Sub ProjectPrintsTableProfileStockListAndPicture()
        Ui.Run(Sub()
                   ' Five rings on a base 150 mm across and 25 mm high.
                   Ui.NewProject(5, 150, 25)
                   Ui.Main.TitleTextBox.Text = "Two timbers"
                   For Ring As Integer = 1 To 5
                       ' Odd rings are walnut and even rings maple, giving two timbers for the
                       ' stock list.
                       Ui.Type(Ring, 1, If(IsEven(Ring), "maple", "walnut"))
                       Ui.Type(Ring, 2, "12")
                       Ui.Type(Ring, 4, "19")
                       Ui.Type(Ring, 5, "20")
                       ' Radii 90, 100, 110, 120 and 130.
                       Ui.Type(Ring, 6, CStr(80 + 10 * Ring))
                   Next
                   ' The star after ring 2's number marks that row, and the print shows it
                   ' highlighted in yellow.
                   Ui.Type(2, 0, "2*")
                   Ui.Main.mnuCalculateLength.PerformClick()
                   ' The shared alternate row colour is set to a value easy to pick out in the
                   ' pages.
                   RowAlternatingColor = Color.FromArgb(200, 220, 255)
                   Dim Picture As New Bitmap(300, 200)
                   Graphics.FromImage(Picture).Clear(Color.FromArgb(255, 0, 0))
                   Ui.Main.RichPanel1.BackgroundImage = Picture
                   Dim Printed = Pages(Sub() Ui.Main.PrintDocument1.Print())
                   ' One stock line for each timber.
                   Assert.Equal(2, StockList.Count)
                   ' Walnut rings 1, 3 and 5: 12 × 2 × r × tan 15° for r = 90, 110 and 130 gives
                   ' 578.8 + 707.4 + 836.0 = 2122 mm.
                   Assert.Equal("walnut, Thickness 19.00mm, Width 20mm : Total Length = 2122mm", StockList(0))
                   Assert.True(Printed.Sum(Function(P) Count(P, Function(C) C.ToArgb = Color.Yellow.ToArgb)) > 100, "highlighted ring 2*")
                   Assert.True(Printed.Sum(Function(P) Count(P, Function(C) C = RowAlternatingColor)) > 100, "shaded rows")
                   ' The profile is found by colour: dark pixels within 5 degrees of saddle
                   ' brown's hue.
                   Assert.True(Printed.Sum(Function(P) Count(P, Function(C) Math.Abs(C.GetHue - Color.SaddleBrown.GetHue) < 5 AndAlso C.GetBrightness < 0.5)) > 50, "profile")
                   ' The panel's red picture appears on a page.
                   Assert.True(Printed.Sum(Function(P) Count(P, Function(C) C = Color.FromArgb(255, 0, 0))) > 1000, "picture")
                   ' A second print starts again at the first row.
                   Assert.Equal(Printed.Length, Pages(Sub() Ui.Main.PrintDocument1.Print()).Length)
                   ' The picture is cleared so later tests print without it.
                   Ui.Main.RichPanel1.BackgroundImage = Nothing
               End Sub)
    End Sub

    <Fact>
    Public Sub ProfileNeedsAReadableBase()
        Ui.Run(Sub()
                   Ui.NewProject(2)
                   Ui.Type(1, 4, "19")
                   Ui.Type(1, 6, "90")
                   ' Ring 1 has a thickness and a radius, enough to draw the profile into the
                   ' terms picture box.
                   Ui.Main.ShowProjectDrawingToolStripMenuItem.PerformClick()
                   Assert.True(Ui.Main.PictureBoxSegmentedTerms.Visible)
                   Assert.NotNull(Ui.Main.PictureBoxSegmentedTerms.Image)
                   ' Written straight into the cell, so the base text holds no readable
                   ' dimensions.
                   Ui.Main.DataGridView1.Rows(0).Cells(0).Value = "Base abc"
                   Ui.Messages.Clear()
                   Ui.Main.ShowProjectDrawingToolStripMenuItem.PerformClick()
                   ' The shared DrawError flag records the failure, and a single message asks for
                   ' the base.
                   Assert.True(DrawError)
                   Assert.StartsWith("Please enter dimensions of base", Ui.Messages.Single)
                   ' Smoothing the outline averages without rounding each part.
                   Assert.Equal({1, 1, 1}, CalcMovingAverage({1, 1, 1}, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub IndexWheelPrintsAndGivesThePrintBack()
        Ui.Run(Sub()
                   Ui.OnDialog(Ui.OnForm(Of IndexWheelsForm)(Sub(F)
                                                                  ' The dialog picks a 24 segment wheel and prints it.
                                                                  F.RadioButton24Segment.Checked = True
                                                                  F.ButtonPrint.PerformClick()
                                                              End Sub))
                   Dim Printed = Pages(Sub() Ui.Main.IndexWheelToolStripButton.PerformClick())
                   ' The single page's inked area is the wheel with its numbers.
                   Dim Wheel As Rectangle = Ink(Printed.Single)
                   ' As large as the page allows: the wheel's numbers reach near both margins.
                   Assert.True(Wheel.Height > 0.9 * Math.Min(Printed(0).Width, Printed(0).Height) - 200, Wheel.ToString)
                   ' The segment count is cleared once the wheel is printed.
                   Assert.Equal(0, IndexWheelSegments)
                   Ui.OnDialog(Ui.OnForm(Of IndexWheelsForm)(Sub(F) F.ButtonClose.PerformClick()))
                   ' Closing the dialog without printing gives no pages at all.
                   Assert.Empty(Pages(Sub() Ui.Main.mnuIndexWheels.PerformClick()))
               End Sub)
    End Sub

    <Fact>
    Public Sub HexagonWith50mmSidesPrints50mmSides()
        Ui.Run(Sub()
                   Ui.OnDialog(Ui.OnForm(Of RegularFigureForm)(Sub(F)
                                                                    ' Six sides of 50 mm each.
                                                                    F.NumericUpDown1.Value = 6
                                                                    F.RegularFigureSizeTextBox.Text = "50"
                                                                    F.ButtonPrint.PerformClick()
                                                                End Sub))
                   Dim Hexagon As Rectangle = Ink(Pages(Sub() Ui.Main.RegularFigureToolStripButton.PerformClick()).Single)
                   ' Corner to corner is two sides: 100 mm, 393.7 hundredths of an inch.
                   Assert.InRange(Hexagon.Width, 390, 397)
                   ' Flat side to flat side is 50 × √3 = 86.6 mm, about 341 hundredths of an inch.
                   Assert.InRange(Hexagon.Height, 337, 344)
                   ' The side count is cleared once the figure is printed.
                   Assert.Equal(0, RegularFigureSides)
               End Sub)
    End Sub

    <Fact>
    Public Sub GridPrintsToSizeInsideTheMargins()
        Ui.Run(Sub()
                   ' Margins is changed in place on the document's settings, so the Finally puts
                   ' the left value back.
                   Dim Margins As Margins = Ui.Main.PrintDocument1.DefaultPageSettings.Margins
                   Dim Left As Integer = Margins.Left
                   Try
                       ' 200 hundredths of an inch is two inches.
                       Margins.Left = 200
                       ' Answers for the grid button's two questions, 10 then 50.
                       Ui.OnDialog(Ui.Answer("10", "OK"))
                       Ui.OnDialog(Ui.Answer("50", "OK"))
                       Dim Page As Bitmap = Pages(Sub() Ui.Main.GridToolStripButton.PerformClick()).Single
                       ' The first line sits on the left margin, within 2 hundredths.
                       Assert.InRange(Ink(Page).Left, 198, 200)
                       ' A line every 10 mm (39.37 hundredths of an inch), each fifth heavier.
                       Dim y As Integer = Page.Height \ 2
                       ' Dark x positions from 190 to 609, covering the margin and ten spacings
                       ' past it.
                       Dim Dark = Enumerable.Range(190, 420).Where(Function(x) Page.GetPixel(x, y).GetBrightness < 0.5).ToList
                       ' Runs of dark pixels: a line every 10 mm (39.37 hundredths of an inch), each fifth heavier.
                       Dim Lines = Dark.Where(Function(x) Not Dark.Contains(x - 1)).Select(Function(x) Dark.Where(Function(d) d >= x AndAlso d - x < 8).ToList).ToList
                       ' Eleven lines: the margin line and ten more, up to 200 + 10 × 39.37 =
                       ' 593.7.
                       Assert.Equal(11, Lines.Count)
                       For i As Integer = 0 To 10
                           Assert.InRange(Lines(i).Average, 200 + i * 39.37 - 1.5, 200 + i * 39.37 + 1.5)
                           If i Mod 5 = 0 Then Assert.True(Lines(i).Count > Lines(1).Count + 1)
                       Next
                   Finally
                       Margins.Left = Left
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LandscapePageKeepsUnequalMargins()
        Ui.Run(Sub()
                   Dim Settings As PageSettings = Ui.Main.PrintDocument1.DefaultPageSettings
                   ' The old margins are kept and put back in the Finally.
                   Dim Kept As Margins = Settings.Margins
                   Try
                       ' 40 mm on the left, 10 mm elsewhere.
                       Settings.Margins = New Margins(157, 39, 39, 39)
                       Ui.OnDialog(Ui.Answer("10", "OK"))
                       Ui.OnDialog(Ui.Answer("50", "OK"))
                       ' True asks Pages for a landscape page.
                       Dim Page As Bitmap = Pages(Sub() Ui.Main.GridToolStripButton.PerformClick(), True).Single
                       ' The grid fills the margins of the landscape sheet, shrunk into the preview's frame.
                       Dim Sheet As New Size(Settings.PaperSize.Height, Settings.PaperSize.Width)
                       ' Scale from sheet hundredths to preview pixels.
                       Dim Fit As Double = Page.Width / Sheet.Width
                       Dim Grid As Rectangle = Ink(Page)
                       ' Each inked edge must sit within 2 pixels of its scaled margin.
                       Assert.InRange(Grid.Left, 157 * Fit - 2, 157 * Fit + 2)
                       Assert.InRange(Grid.Right, (Sheet.Width - 39) * Fit - 2, (Sheet.Width - 39) * Fit + 2)
                       Assert.InRange(Grid.Top, 39 * Fit - 2, 39 * Fit + 2)
                       Assert.InRange(Grid.Bottom, (Sheet.Height - 39) * Fit - 2, (Sheet.Height - 39) * Fit + 2)
                   Finally
                       Settings.Margins = Kept
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintAndPreviewTakeTurns()
        ' The folder where the PDFs of real prints are counted.
        Dim Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' CUPS may number jobs again after a restart, so a new PDF can take an old one's name.
        Dim Since As Date = Now
        ' Counts PDFs written since the test began, so files from before it are left out even when
        ' a new one takes an old name.
        Dim Printed = Function() If(Directory.Exists(Folder), Directory.GetFiles(Folder, "*.pdf").Count(Function(F) File.GetLastWriteTime(F) >= Since), 0)
        ' lpstat -o lists the jobs still queued; empty output means none is left.
        Dim Queued = Function() Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd
        Ui.Run(Sub()
                   Ui.NewProject(1)
                   Dim Drawn As Integer = 0
                   ' Counts each print run that ends, preview or real.
                   Dim Count As PrintEventHandler = Sub() Drawn += 1
                   AddHandler Ui.Main.PrintDocument1.EndPrint, Count
                   Try
                       For Turn As Integer = 1 To 2
                           ' The preview closes once it has drawn the project, on a timer of its own, so that a
                           ' message box it shows meanwhile is answered.
                           Ui.OnDialog(Ui.OnForm(Of PrintPreviewDialog)(Sub(P)
                                                                             ' Drawn as it stood when the preview opened; the
                                                                             ' timer closes the preview once that has changed, or
                                                                             ' after 10 seconds.
                                                                             Dim Was As Integer = Drawn
                                                                             Dim Until As Date = Now.AddSeconds(10)
                                                                             ' Polls every 50 ms on the UI thread.
                                                                             Dim Wait As New Timer With {.Interval = 50, .Enabled = True}
                                                                             AddHandler Wait.Tick, Sub()
                                                                                                       If Drawn = Was AndAlso Now < Until Then Exit Sub
                                                                                                       Wait.Dispose()
                                                                                                       P.Close()
                                                                                                   End Sub
                                                                         End Sub))
                           Ui.Main.mnuPrintPreview.PerformClick()
                           ' The print dialog is answered OK.
                           Ui.OnDialog(Ui.Answer(Nothing, "OK"))
                           Ui.Main.mnuPrint.PerformClick()
                       Next
                   Finally
                       RemoveHandler Ui.Main.PrintDocument1.EndPrint, Count
                   End Try
                   ' Two previews and two prints each end a run.
                   Assert.Equal(4, Drawn)
                   ' Each print, and no preview, reaches the printer: a PDF each, once CUPS has no job left.
                   Dim Patience As Date = Now.AddSeconds(60)
                   ' Waits up to 60 seconds for the queue to drain.
                   Do While Queued() <> "" AndAlso Now < Patience
                       Threading.Thread.Sleep(200)
                   Loop
                   ' Only the two real prints produce PDFs.
                   Assert.Equal(2, Printed())
               End Sub)
    End Sub
End Class
