Imports Segmented_Turning_Helper

''' <summary>
''' Checks the state the program starts in. Ui.Main builds and shows the main form, and StartRows
''' holds the first-column values as Load left them, so later edits to the grid do not affect this
''' test.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub ProgramStartsWithBaseRowAndFiveRings()
        Ui.Run(Sub()
                   Dim F = Ui.Main
                   Assert.True(F.Visible)
                   ' There are six rows: one base row followed by five rings.
                   Assert.Equal(6, Ui.App.StartRows.Count)
                   Assert.StartsWith("Base", Ui.App.StartRows(0))
                   ' Assert.Equal compares the sequences item by item, in order, so the rings must
                   ' be numbered 1 to 5 with no gaps.
                   Assert.Equal({"1", "2", "3", "4", "5"}, Ui.App.StartRows.Skip(1))
                   ' The menu texts keep their & access-key markers, so the expected strings
                   ' include them.
                   Assert.Equal({"&File", "&View", "&Tools", "&Export", "&Help"}, F.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(I) I.Text))
               End Sub)
    End Sub
End Class

''' <summary>
''' The tests share one main form, so most of them first call Ui.NewProject to put the grid into a
''' known state.
''' </summary>
Public Class ProjectTests
    <Fact>
    Public Sub NewProjectWritesBaseAndRingsAndCancelKeepsGrid()
        Ui.Run(Sub()
                   Ui.NewProject(3, 150, 25)
                   ' The base row's label is built from the diameter and height, 150 and 25 here,
                   ' and the rings are numbered from 1.
                   Assert.Equal({"Base 150x25mm", "1", "2", "3"}, Enumerable.Range(0, 4).Select(Function(R) Ui.Cell(R, 0)))
                   Assert.Equal(4, Ui.Main.DataGridView1.RowCount)
                   ' The picture is set after the project is made, so the assertions below can
                   ' show that cancelling New leaves it alone.
                   Ui.Main.RichPanel1.BackgroundImage = New Bitmap(4, 4)
                   Ui.Main.RichPanel1.Tag = "kept.png"
                   ' The handler must be registered before the click, because the dialog timer
                   ' only offers a newly shown form to handlers already in the list.
                   Ui.OnDialog(Ui.OnForm(Of NewForm)(Sub(F) F.ButtonCancel.PerformClick()))
                   Ui.Main.mnuNew.PerformClick()
                   Assert.True(NewFormCancel)
                   Assert.Equal(4, Ui.Main.DataGridView1.RowCount)
                   Assert.Equal("Base 150x25mm", Ui.Cell(0, 0))
                   ' The project keeps its picture too.
                   Assert.Equal("kept.png", Ui.Main.RichPanel1.Tag)
                   Assert.NotNull(Ui.Main.RichPanel1.BackgroundImage)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveChosenAtTheQuestionThenCancelledKeepsTheProject()
        Ui.Run(Sub()
                   Dim F = Ui.Main
                   Ui.NewProject(2)
                   Ui.Type(1, 1, "oak")
                   Dim NewShown As Boolean = False
                   ' One NewForm handler covers all three actions. If New ever reached its dialog,
                   ' NewShown would become True.
                   Ui.OnDialog(Ui.OnForm(Of NewForm)(Sub(N)
                                                          NewShown = True
                                                          N.ButtonOK.PerformClick()
                                                      End Sub))
                   ' New, Close and Open each ask; Yes goes to Save As, which is cancelled.
                   Dim Acts() As Action = {Sub() F.mnuNew.PerformClick(), Sub() F.ToolStripButtonClose.PerformClick(), Sub() F.mnuOpen.PerformClick()}
                   For Each Act As Action In Acts
                       ' A handler is removed once it takes a form, so both answers are registered
                       ' again for each action. Returning False for other forms leaves them for
                       ' later handlers.
                       Ui.OnDialog(Function(M)
                                       If M.GetType.Name <> "MessageBoxForm" Then Return False
                                       M.DialogResult = DialogResult.Yes
                                       Return True
                                   End Function)
                       ' Passing Nothing types no file name; the handler only clicks Cancel on the
                       ' Save As dialog.
                       Ui.OnDialog(Ui.Answer(Nothing, "Cancel"))
                       ' Should Open go on, its own dialog is cancelled too.
                       If Act Is Acts.Last Then Ui.OnDialog(Ui.Answer(Nothing, "Cancel"))
                       Act()
                       ' After each action the form is still shown and the typed cell is
                       ' unchanged.
                       Assert.True(F.Visible)
                       Assert.Equal("oak", Ui.Cell(1, 1))
                   Next
                   Assert.False(NewShown)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddRowAddsTheNextRing()
        Ui.Run(Sub()
                   Ui.NewProject(3)
                   Ui.Main.ButtonAddRow.PerformClick()
                   ' Three rings give four rows, so Add Row makes row index 4, labelled "4".
                   Assert.Equal(5, Ui.Main.DataGridView1.RowCount)
                   Assert.Equal("4", Ui.Cell(4, 0))
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpButtonOpensAboutBox()
        ' Shown is kept outside Run so the assertion can run after Run returns; any failure inside
        ' the action is rethrown by Run.
        Dim Shown As String = Nothing
        Ui.Run(Sub()
                   Ui.OnDialog(Ui.OnForm(Of AboutBox1)(Sub(F)
                                                            Shown = F.LabelProductName.Text & "|" & F.LabelVersion.Text
                                                            F.OKButton.PerformClick()
                                                        End Sub))
                   Ui.Main.HelpToolStripButton.PerformClick()
               End Sub)
        Assert.Equal("Segmented Turning Helper|Version 1.0.0.0", Shown)
    End Sub

    <Fact>
    Public Sub SavedProjectReopensTheSame()
        ' Each test gets a fresh file name, so a file left by an earlier run cannot satisfy
        ' File.Exists.
        Dim FileName As String = Ui.TempFile(".seg")
        Ui.Run(Sub()
                   Ui.NewProject(2)
                   Ui.Main.TitleTextBox.Text = "Walnut bowl"
                   Ui.Type(1, 1, "walnut")
                   Ui.Type(1, 2, "12")
                   Ui.Type(1, 6, "80")
                   ' The expected values at the end come from these three inputs through Calculate
                   ' Length.
                   Ui.Main.mnuCalculateLength.PerformClick()
                   ' Answer types FileName into the dialog's text box and clicks Save.
                   Ui.OnDialog(Ui.Answer(FileName, "Save"))
                   Ui.Main.mnuSave.PerformClick()
                   Assert.True(File.Exists(FileName))
                   ' Each row is recorded as its cell values joined by commas, to compare with the
                   ' reopened grid.
                   Dim Saved = Ui.Main.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(R) String.Join(",", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)))).ToList
                   ' Five rings replace the saved grid, so the comparison after Open only passes
                   ' if the file's content is restored.
                   Ui.NewProject(5)
                   Ui.OnDialog(Ui.Answer(FileName, "Open"))
                   Ui.Main.mnuOpen.PerformClick()
                   Assert.Equal("Walnut bowl", Ui.Main.TitleTextBox.Text)
                   Assert.Equal(Saved, Ui.Main.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(R) String.Join(",", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)))).ToList)
                   Assert.Equal("walnut", Ui.Cell(1, 1))
                   ' The calculated cells must come back as the same formatted text.
                   Assert.Equal({"15.00", "42.87", "514"}, {Ui.Cell(1, 3), Ui.Cell(1, 7), Ui.Cell(1, 9)})
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsSaveAndLoad()
        ' This test touches only the settings, so it runs without Ui.Run and its worker thread.
        Dim S = Segmented_Turning_Helper.My.MySettings.Default
        S.Creator = "Jo"
        S.RowAlternatingColor = Color.Khaki
        S.CurveTension = 0.5
        S.Save()
        S.Creator = "changed"
        ' Reload throws away the unsaved "changed" value, which shows the asserted values were
        ' read back from storage.
        S.Reload()
        Assert.Equal("Jo", S.Creator)
        Assert.Equal(Color.Khaki, S.RowAlternatingColor)
        Assert.Equal(0.5F, S.CurveTension)
    End Sub
End Class
