Imports Segmented_Turning_Helper

Public Class ExportTests
    <Fact>
    Public Sub ExportWritesTitleHeadersAndEveryRow()
        Dim Csv As String = Path.Combine(Path.GetTempPath(), "Book1.csv")
        Ui.Run(Sub()
                   Ui.NewProject(3, 120, 20)
                   Ui.Main.TitleTextBox.Text = "Oak, ash"
                   Ui.Type(1, 1, "oak")
                   Ui.Type(1, 2, "12")
                   ' Book1.csv is removed first, so the lines read next can only come from this
                   ' export's write.
                   File.Delete(Csv)
                   Ui.Main.mnuExportToExcel.PerformClick()
                   Dim Lines = File.ReadAllLines(Csv)
                   ' The title holds a comma, so it is quoted; the row still has ten fields
                   ' because the CSV runs to the widest column used, here the ten headers.
                   Assert.Equal("""Oak, ash"",,,,,,,,,", Lines(0))
                   Assert.Equal("Ring Number,Timber Name/Color,# Segments,Mitre Angle,Seg. Thickness,Seg. Width,Radius,Seg. Length,Vernier Length,Total Length", Lines(1))
                   ' 15.00 follows from the 12 segments typed in ring 1; every other ring cell
                   ' stays empty.
                   Assert.Equal({"Base 120x20mm,,,,,,,,,", "1,oak,12,15.00,,,,,,", "2,,,,,,,,,", "3,,,,,,,,,"}, Lines.Skip(2))
                   ' The export shows its note label on the main form.
                   Assert.True(Ui.Main.ExportLabel.Visible)
                   ' A second export after an edit has the edited value; opening the Export menu hides the note.
                   Ui.Type(2, 1, "ash")
                   Ui.Main.mnuExportToExcel.PerformClick()
                   Assert.Equal("2,ash,,,,,,,,", File.ReadAllLines(Csv)(4))
                   Ui.Main.mnuExport.PerformClick()
                   Assert.False(Ui.Main.ExportLabel.Visible)
               End Sub)
    End Sub
End Class
