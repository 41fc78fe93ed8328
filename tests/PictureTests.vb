Imports Segmented_Turning_Helper

Public Class PictureTests
    Private Function Picture() As String
        ' Writes a 40 × 30 solid green PNG to the path Ui.TempFile returns and hands that path
        ' back.
        Dim FileName As String = Ui.TempFile(".png")
        Dim B As New Bitmap(40, 30)
        Graphics.FromImage(B).Clear(Color.Green)
        B.Save(FileName, Imaging.ImageFormat.Png)
        Return FileName
    End Function

    <Fact>
    Public Sub PicturesAreSavedWithTheirSizesAndRemoved()
        ' The project file that Save As is answered with, and that the later Save and Open use.
        Dim Project As String = Ui.TempFile(".seg")
        Ui.Run(Sub()
                   Dim F = Ui.Main
                   Ui.NewProject(2)
                   Dim First As String = Picture(), Second As String = Picture()
                   ' The file dialog opened by the click below is answered with the first
                   ' picture's path.
                   Ui.OnDialog(Ui.Answer(First, "Open"))
                   F.AddImageContextMenu1.PerformClick()
                   Ui.OnDialog(Ui.Answer(Second, "Open"))
                   F.AddImageContextMenu2.PerformClick()
                   ' Loading a picture makes its panel visible.
                   Assert.True(F.RichPanel1.Visible AndAlso F.RichPanel2.Visible)
                   ' The sizes are set by hand so that the round trip below has to carry them
                   ' through the project file.
                   F.RichPanel1.Size = New Size(220, 160)
                   F.RichPanel2.Size = New Size(180, 250)
                   Ui.OnDialog(Ui.Answer(Project, "Save"))
                   F.mnuSaveAs.PerformClick()
                   ' A new project resets the panels, leaving panel 1's Tag as the text "no
                   ' image".
                   Ui.NewProject(1)
                   Assert.Equal("no image", F.RichPanel1.Tag)
                   Ui.OnDialog(Ui.Answer(Project, "Open"))
                   F.mnuOpen.PerformClick()
                   ' After reopening, each panel's Tag holds its picture's file path.
                   Assert.Equal({First, Second}, {F.RichPanel1.Tag, F.RichPanel2.Tag})
                   Assert.Equal({New Size(220, 160), New Size(180, 250)}, {F.RichPanel1.Size, F.RichPanel2.Size})
                   ' The picture itself is loaded again from its path, not just the path stored.
                   Assert.NotNull(F.RichPanel2.BackgroundImage)
                   ' Removing the picture clears panel 1's image.
                   F.RemoveImageContextMenu1.PerformClick()
                   Assert.Null(F.RichPanel1.BackgroundImage)
                   ' Save writes to the file already chosen, so no dialog is answered this time.
                   F.mnuSave.PerformClick()
                   ' The removed picture leaves no trace in the saved file.
                   Assert.DoesNotContain(First, File.ReadAllText(Project))
                   ' Each kept picture is saved as "image=", its path, a tilde and the panel's
                   ' width and height, here 180,250.
                   Assert.Contains("image=" & Second & "~180,250", File.ReadAllText(Project))
                   ' Cancel, or a file that is not a picture, changes nothing.
                   Dim NotAPicture As String = Ui.TempFile(".txt")
                   File.WriteAllText(NotAPicture, "text")
                   Ui.OnDialog(Ui.Answer(NotAPicture, "Open"))
                   ' A file that cannot be read as a picture is refused without changing panel 1.
                   F.AddImageContextMenu1.PerformClick()
                   ' A cancelled dialog gives no file name and also changes nothing.
                   Ui.OnDialog(Ui.Answer(Nothing, "Cancel"))
                   F.AddImageContextMenu1.PerformClick()
                   Assert.Equal("no image", F.RichPanel1.Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelsHelpTermsAndLabelsShowAndHide()
        Ui.Run(Sub()
                   Dim F = Ui.Main
                   ' The menu item toggles, so the test compares with whatever visibility the
                   ' panel starts with.
                   Dim Shown As Boolean = F.RichPanel1.Visible
                   F.ShowReferenceImage1ToolStripMenuItem.PerformClick()
                   Assert.NotEqual(Shown, F.RichPanel1.Visible)
                   F.ShowReferenceImage1ToolStripMenuItem.PerformClick()
                   Assert.Equal(Shown, F.RichPanel1.Visible)
                   F.RichPanel2.Visible = True
                   ' The context menu's Hide hides a panel that is shown.
                   F.HideImageContextMenu2.PerformClick()
                   Assert.False(F.RichPanel2.Visible)
                   F.ShowSegmentTermsToolStripMenuItem.PerformClick()
                   Assert.True(F.PictureBoxSegmentedTerms.Visible)
                   ' A click on the terms picture hides it.
                   Ui.Click(F.PictureBoxSegmentedTerms)
                   Assert.False(F.PictureBoxSegmentedTerms.Visible)
                   ' The creator and path labels share a spot and swap on a click.
                   F.LabelCreator.Visible = True
                   F.PathLabel.Visible = False
                   Ui.Click(F.LabelCreator)
                   Assert.True(F.PathLabel.Visible And Not F.LabelCreator.Visible)
                   ' Both labels stand at the same location, so swapping them keeps the text in
                   ' one place.
                   Assert.Equal(F.LabelCreator.Location, F.PathLabel.Location)
                   Ui.Click(F.PathLabel)
                   Assert.True(F.LabelCreator.Visible And Not F.PathLabel.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub RightClickShowsQuickHelpOverTheGrid()
        Ui.Run(Sub()
                   Dim F = Ui.Main, Grid = F.DataGridView1
                   Ui.NewProject(2)
                   Ui.Type(1, 5, "20")
                   ' The middle point of a cell's display rectangle, in the grid's client
                   ' coordinates.
                   Dim Middle = Function(R As Rectangle) New Point(R.X + R.Width \ 2, R.Y + R.Height \ 2)
                   ' Ring 1's width cell, which holds the typed 20.
                   Dim OnText As Point = Middle(Grid.GetCellDisplayRectangle(5, 1, False))
                   ' Ring 2's thickness cell, which is empty.
                   Dim OnEmpty As Point = Middle(Grid.GetCellDisplayRectangle(4, 2, False))
                   ' Mono raises CellContentClick from OnMouseClick, for either button, when the text is hit.
                   Dim Click = Sub(Button As MouseButtons, At As Point)
                                   ' The events are raised in the order a real click gives them.
                                   For Each Handler In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
                                       Ui.Mouse(Grid, Handler, Button, At)
                                   Next
                               End Sub
                   ' The right click is tried once on text and once on an empty cell.
                   For Each At As Point In {OnText, OnEmpty}
                       ' A left click on a cell's text brings the grid to the front.
                       Click(MouseButtons.Left, OnText)
                       ' Child index 0 is the front of the form's z-order.
                       Assert.Equal(0, F.Controls.GetChildIndex(Grid))
                       Click(MouseButtons.Right, At)
                       Assert.True(F.QuickHelpRichLabel.Visible)
                       ' A lower index than the grid's means the help is drawn on top of it.
                       Assert.True(F.Controls.GetChildIndex(F.QuickHelpRichLabel) < F.Controls.GetChildIndex(Grid), "help over the grid")
                       ' A click on the help hides it again.
                       Ui.Click(F.QuickHelpRichLabel)
                       Assert.False(F.QuickHelpRichLabel.Visible)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub CalculatorShowsHidesAndEvaluates()
        Ui.Run(Sub()
                   Dim F = Ui.Main
                   Dim Shown As Boolean = F.JdCalculator1.Visible
                   ' Each click of the button toggles the calculator.
                   F.ToolStripButtonCalculator.PerformClick()
                   Assert.NotEqual(Shown, F.JdCalculator1.Visible)
                   F.ToolStripButtonCalculator.PerformClick()
                   Assert.Equal(Shown, F.JdCalculator1.Visible)
                   ' Brackets come first: 3 + 4 = 7, then 2 × 7 = 14.
                   Assert.Equal("14", F.JdCalculator1.EvaluateExpression("2*(3+4)", False))
                   ' A doubled quote is one quote in a string, and input left over is an error.
                   Assert.Equal("it's", F.JdCalculator1.EvaluateExpression("'it''s'", False))
                   ' Errors come back as text starting with "? ", not as an exception.
                   Assert.StartsWith("? ", F.JdCalculator1.EvaluateExpression("2*3)", False))
                   ' A number is read with its point whatever the culture.
                   Ui.InCulture("de-DE", Sub() Assert.Equal("3", F.JdCalculator1.EvaluateExpression("1.5*2", False)))
               End Sub)
    End Sub

    <Fact>
    Public Sub MouseMovesAndResizesCalculatorAndQuickHelp()
        Ui.Run(Sub()
                   ' Sends the left button down at From, then move and up at To, all in the
                   ' control's own client coordinates.
                   Dim Drag = Sub(C As Control, From As Point, [To] As Point)
                                  For Each Handler In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
                                      Ui.Mouse(C, Handler, MouseButtons.Left, If(Handler = "OnMouseDown", From, [To]))
                                  Next
                              End Sub
                   Dim Calculator = Ui.Main.JdCalculator1
                   Calculator.Visible = True
                   Calculator.Bounds = New Rectangle(600, 300, 270, 170)
                   ' The middle moves it; the bottom right corner resizes it.
                   Drag(Calculator, New Point(135, 85), New Point(165, 105))
                   ' (135,85) is more than 10 pixels from every edge, so no edge is taken; the
                   ' 30,20 drag only offsets the bounds to 630,320.
                   Assert.Equal(New Rectangle(630, 320, 270, 170), Calculator.Bounds)
                   Drag(Calculator, New Point(268, 168), New Point(298, 178))
                   ' (268,168) lies past 260 and 160, within 10 of the right and bottom edges, so
                   ' the 30,10 drag makes it 300 wide and 180 high with the top left fixed.
                   Assert.Equal(New Rectangle(630, 320, 300, 180), Calculator.Bounds)
                   Dim Help = Ui.Main.QuickHelpRichLabel
                   Help.Bounds = New Rectangle(100, 200, 600, 170)
                   Drag(Help, New Point(2, 80), New Point(-48, 80))
                   ' (2,80) is near the left edge only; dragging 50 left moves X to 50 and adds 50
                   ' to the width, so the right edge stays at 700.
                   Assert.Equal(New Rectangle(50, 200, 650, 170), Help.Bounds)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsCreatorShowsAndIsKept()
        Ui.Run(Sub()
                   ' Tension is kept to show that the bad text leaves it alone.
                   Dim Failure As Exception = Nothing, WasTension As Single = Tension
                   Ui.OnDialog(Ui.OnForm(Of SettingsForm)(Sub(S)
                                                              S.TextBoxCreator.Text = "Alex"
                                                              ' A tension that is not a number is left as it was.
                                                              S.TensionComboBox.Text = "abc"
                                                              ' An exception from OK is caught and the dialog
                                                              ' closed by hand, so the test reports it through the
                                                              ' assertion below.
                                                              Try
                                                                  S.ButtonOK.PerformClick()
                                                              Catch ex As Exception
                                                                  Failure = ex
                                                                  S.Close()
                                                              End Try
                                                          End Sub))
                   Ui.Main.ToolStripButtonSettings.PerformClick()
                   Assert.Null(Failure)
                   Assert.Equal(WasTension, Tension)
                   ' The creator's name appears on the main form at once.
                   Assert.Equal("Alex", Ui.Main.LabelCreator.Text)
                   ' Reload reads the settings back from storage, so the check shows the name was
                   ' saved, not only held in memory.
                   Segmented_Turning_Helper.My.MySettings.Default.Reload()
                   Assert.Equal("Alex", Segmented_Turning_Helper.My.MySettings.Default.Creator)
               End Sub)
    End Sub

    <Fact>
    Public Sub IconIsKeptForTheNextStart()
        ' The chosen icon is copied into a Projects folder beside the program.
        Dim Icon As String = Path.Combine(Application.StartupPath, "Projects", "icon.png")
        Ui.Run(Sub()
                   ' Deleting first makes the size check below prove that this click wrote the
                   ' file.
                   File.Delete(Icon)
                   Ui.OnDialog(Ui.Answer(Picture(), "Open"))
                   Ui.Main.ToolStripButtonIcon.PerformClick()
                   Assert.NotNull(Ui.Main.ToolStripButtonIcon.Image)
                   ' The stored file has the chosen picture's 40 × 30 size.
                   Assert.Equal(New Size(40, 30), GetImage(Icon).Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpMenuOpensAboutAndDocumentationOrSaysWhyNot()
        Ui.Run(Sub()
                   Dim Opened As Boolean = False
                   Ui.OnDialog(Ui.OnForm(Of AboutBox1)(Sub(A)
                                                            ' Records that the About box was shown before
                                                            ' closing it with OK.
                                                            Opened = True
                                                            A.OKButton.PerformClick()
                                                        End Sub))
                   Ui.Main.mnuAbout.PerformClick()
                   Assert.True(Opened)
                   ' An opener that writes down what it is handed.
                   Dim Opener As String = Ui.TempFile("")
                   Directory.CreateDirectory(Opener)
                   Dim Handed As String = Path.Combine(Opener, "handed")
                   ' The script writes its first argument into the file "handed", so the test can
                   ' see which path the program passed.
                   File.WriteAllText(Path.Combine(Opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & Handed & vbLf)
                   ' The script must be executable to be run through PATH.
                   Process.Start("chmod", "+x " & Path.Combine(Opener, "xdg-open")).WaitForExit()
                   Dim SearchPath As String = Environment.GetEnvironmentVariable("PATH")
                   Try
                       ' With PATH holding only this folder, the documentation click can find no
                       ' other xdg-open.
                       Environment.SetEnvironmentVariable("PATH", Opener)
                       Ui.Main.mnuDocumentation.PerformClick()
                       ' With no opener on PATH the second click cannot start one.
                       Environment.SetEnvironmentVariable("PATH", "/nonexistent")
                       Ui.Main.mnuDocumentation.PerformClick()
                   Finally
                       ' PATH is restored whatever the clicks did.
                       Environment.SetEnvironmentVariable("PATH", SearchPath)
                   End Try
                   ' The script runs as its own process, so its output is waited for, up to 10
                   ' seconds.
                   Dim Until As Date = Now.AddSeconds(10)
                   Do Until (File.Exists(Handed) AndAlso File.ReadAllText(Handed) <> "") OrElse Now > Until
                       Threading.Thread.Sleep(50)
                   Loop
                   ' The path handed over is README.md in the program's folder.
                   Assert.Equal(Path.Combine(Application.StartupPath, "README.md"), File.ReadAllText(Handed).Trim)
                   ' Only the click without an opener says why.
                   Assert.StartsWith("The documentation could not be opened: ", Ui.Messages.Single)
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseButtonAsksAboutUnsavedWork()
        Ui.Run(Sub()
                   Ui.NewProject(1)
                   ' The question raised by closing is answered Cancel.
                   Ui.OnDialog(Function(M)
                                   M.DialogResult = DialogResult.Cancel
                                   Return True
                               End Function)
                   Ui.Main.ToolStripButtonClose.PerformClick()
                   ' Cancel keeps the form open.
                   Assert.True(Ui.Main.Visible)
                   Assert.StartsWith("The data in the project has changed", Ui.Messages.Last)
               End Sub)
    End Sub
End Class
