Option Explicit On
Imports System.Math
Imports System.IO
Partial Public Class SegmentedTurningForm
    Inherits System.Windows.Forms.Form

    Private Sub mnuNew_Click(sender As System.Object, e As System.EventArgs) Handles mnuNew.Click
        If ErrorValue <> String.Empty Then
            AnyMessage("Please Fix error in data table first")
            Exit Sub
        End If
        Dim result As String = checkUnSavedData() 'prompt to save modifications
        If result = "save" Then
            mnuSave.PerformClick()
        ElseIf result = "cancel" Then 'exit now
            Exit Sub
        End If

        ' The pictures are cleared so a new project does not carry the previous project's pictures
        ' into its save.
        OpenFileName = String.Empty 'show dialog for new bowl
        RichPanel1.BackgroundImage = Nothing
        RichPanel1.Tag = "no image"
        RichPanel2.BackgroundImage = Nothing
        RichPanel2.Tag = "no image"

        NewForm.ShowDialog()
        If NewFormCancel = True Then Exit Sub
        Dim s As String 'build personal data string from run-time default values
        s = "New Bowl # " & vbCrLf & _
            BaseText
        For i As Integer = 1 To CInt(NewForm.NumericUpDown1.Value)
            ' Each ring line has nine commas, giving ten fields to match the ten grid columns,
            ' with the ring number in the first.
            s = s & vbCrLf & i.ToString & ",,,,,,,,,"
        Next
        DisplayData(s) 'use data string to add content to grid
        ' A new project counts as unsaved, so closing or opening another prompts first.
        isDirty = True
        Me.Text = "Segmented Turning - Untitled"
        ' "Untitled.seg" makes mnuSave route to Save As and pre-fills the Save As dialog with that
        ' name.
        OpenFileName = "Untitled.seg"
    End Sub
    Private Sub mnuOpen_Click(sender As System.Object, e As System.EventArgs) Handles mnuOpen.Click
        If ErrorValue <> String.Empty Then
            AnyMessage("Please Fix error in data table first")
            Exit Sub
        End If
        Dim result As String = checkUnSavedData() 'prompt to save modifications
        If result = "save" Then
            mnuSave.PerformClick()
        ElseIf result = "cancel" Then 'exit now
            Exit Sub
        End If

        With OpenFileDialog1
            .InitialDirectory = InitDir
            .Filter = "Segmented Project Files (*.seg)|*.seg|All Files |*.*"
            .FilterIndex = 0
            .FileName = String.Empty
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                OpenFileName = OpenFileDialog1.FileName
                ' Remembering the folder makes the next Open or Save As dialog start where this
                ' file was.
                InitDir = System.IO.Path.GetDirectoryName(OpenFileName)
                PathLabel.Text = OpenFileName
                OpenFile(OpenFileName)
                My.Settings.LastProject = OpenFileName
                My.Settings.Save()
            End If
        End With
    End Sub
    Private Sub mnuSave_Click(sender As System.Object, e As System.EventArgs) Handles mnuSave.Click
        If ErrorValue <> String.Empty Then
            AnyMessage("Please Fix error in data table first")
            Exit Sub
        End If
        ' Saving directly needs a real path. An empty name or Untitled.seg goes through Save As to
        ' get one.
        If OpenFileName <> String.Empty And Path.GetFileName(OpenFileName).ToLower <> "untitled.seg" Then
            SaveFile(OpenFileName)
        Else
            mnuSaveAs.PerformClick()
        End If
    End Sub
    Private Sub mnuSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles mnuSaveAs.Click
        Try
            With SaveFileDialog1
                ' AddExtension with DefaultExt appends ".seg" when the user types a name without
                ' an extension.
                .AddExtension = True
                .DefaultExt = "seg"
                .InitialDirectory = InitDir
                .CheckPathExists = True
                .OverwritePrompt = True
                .ValidateNames = True
                .ShowHelp = False
                .FileName = Path.GetFileName(OpenFileName)
                .Filter = "Segmented Project Files (*.seg)|*.seg|All Files |*.*"
                .FilterIndex = 0
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    OpenFileName = SaveFileDialog1.FileName
                    InitDir = System.IO.Path.GetDirectoryName(OpenFileName)
                    PathLabel.Text = OpenFileName
                    SaveFile(OpenFileName)
                    Me.Text = "Segmented Turning - " & System.IO.Path.GetFileName(OpenFileName)
                End If
            End With
        Catch ex As Exception
            AnyErrors(ex.Message)
        End Try
    End Sub
    Private Sub mnuExit_Click(sender As System.Object, e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns "save", "donotsave" or "cancel". With no unsaved changes it returns "donotsave"
    ''' without asking.
    ''' </summary>
    Private Function checkUnSavedData() As String
        If isDirty = True Then
            Select Case MessageBox.Show("The data in the project has changed. Do you want to save changes?", _
                                    "Segmented Turning", MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    ' isDirty is cleared before the caller runs the save.
                    isDirty = False
                    Return "save"
                Case Windows.Forms.DialogResult.No
                    isDirty = False
                    Return "donotsave"
                Case Windows.Forms.DialogResult.Cancel
                    Return "cancel"
            End Select
        End If
        Return "donotsave"
    End Function
    Private Sub SaveFile(ByVal FileName As String)
        Dim data As String
        If FileName <> String.Empty Then
            data = GetData() 'build data string to save
            ' The file is overwritten, not appended. The path written is OpenFileName, so callers
            ' keep FileName equal to it.
            Call My.Computer.FileSystem.WriteAllText(OpenFileName, data, False)

            ' The last project path is stored so it can be found at next start.
            My.Settings.LastProject = OpenFileName
            My.Settings.Save()

            isDirty = False
        End If
    End Sub
    Private Sub OpenFile(ByVal FileName As String)
        Dim DataText As String = String.Empty

        OpeningfileFlag = True
        Try
            If File.Exists(FileName) Then
                ' The whole file is read as one string and split into lines by DisplayData.
                Dim SR As StreamReader = File.OpenText(FileName) 'extract data string from file
                DataText = SR.ReadToEnd
                SR.Close()
                DisplayData(DataText) 'update grid with data
            Else
                ' A missing file leaves the title, OpenFileName and isDirty unchanged.
                Beep()
                AnyErrors(FileName & " not found. File has been deleted or removed.  Unable to open.")
                Exit Sub
            End If
            Me.Text = "Segmented Turning - " & System.IO.Path.GetFileName(FileName)
            ' Filling the grid in DisplayData raises CellValueChanged, which sets isDirty. It is
            ' cleared here, after loading, so a freshly opened file does not prompt to save.
            isDirty = False
            OpenFileName = FileName
        Catch ex As Exception
            AnyErrors(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' File layout: the title line, then up to two "image=path~width,height" lines, then the base
    ''' line, then one line per ring with one comma-separated field per grid column.
    ''' </summary>
    Private Function GetData()
        Dim RowNumber As Integer
        Dim ColumnNumber As Integer
        Dim result As String = TitleTextBox.Text & vbCrLf 'must contain a title but could be 'untitled' or null string
        ' Tag is the record of the picture path. The "no image" marker means the panel writes no
        ' line.
        If Not RichPanel1.Tag = "no image" Then
            Dim imageFileName As String = CStr(RichPanel1.Tag)
            result = result & "image=" & imageFileName & "~" & _
                RichPanel1.Width.ToString & "," & RichPanel1.Height.ToString & vbCrLf
        End If
        If Not RichPanel2.Tag = "no image" Then
            Dim imageFileName As String = CStr(RichPanel2.Tag)
            result = result & "image=" & imageFileName & "~" & _
                RichPanel2.Width.ToString & "," & RichPanel2.Height.ToString & vbCrLf
        End If

        Dim aBase As String
        Dim LineText As String

        aBase = ""
        ' An empty base cell gets a default before repair, so the base line is never blank in the
        ' file.
        If DataGridView1.Rows(0).Cells(0).Value = Nothing Then
            aBase = "Base 120x20mm"
        Else
            aBase = CStr(DataGridView1.Rows(0).Cells(0).Value)
        End If
        ' Writing the repaired base back into the grid raises CellValueChanged, which sets
        ' isDirty. SaveFile clears isDirty only after GetData returns, so that order must be kept.
        DataGridView1.Rows(0).Cells(0).Value = RepairBaseValue(aBase)

        For RowNumber = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(RowNumber).IsNewRow Then Continue For
            LineText = String.Empty
            For ColumnNumber = 0 To DataGridView1.ColumnCount - 1
                If ColumnNumber = DataGridView1.ColumnCount - 1 Then
                    LineText = LineText & DataGridView1.Rows(RowNumber).Cells(ColumnNumber).Value
                Else
                    LineText = LineText & DataGridView1.Rows(RowNumber).Cells(ColumnNumber).Value & ","
                End If
            Next
            ' Cells are joined with commas and not escaped. DisplayData splits on commas, so a
            ' comma typed inside a cell shifts every later cell one column right on reopen.
            result = result & LineText & vbCrLf
        Next

        ' Dropping the last two characters removes the trailing vbCrLf. Without it, reopening
        ' would split off an empty final line, and DisplayData would add it as an extra blank row.
        Return result.Substring(0, result.Length - 2)

    End Function
    Private Sub DisplayData(ByVal DataText As String)

        ' Clearing the columns also removes every row. The columns are then rebuilt in the fixed
        ' order.
        RemoveAllRowsFromDataGrid()
        AddDataGridViewColumns()

        Dim LineCount As Integer
        Dim DataLines As String() = Split(DataText, vbCrLf)
        ' Integer division: the count passes only with three or more lines. For example, 2 lines
        ' gives 2 \ 3 = 0 and is rejected.
        If Not DataLines.Count \ 3 >= 1 Then ' at least a title line and the base number of segments and one ring value
            AnyErrors(OpenFileName & " does not contain any data. Open another project or click New for a new project.")
            Exit Sub
        End If
        LineCount = 1
        TitleTextBox.Text = DataLines(0)

        RichPanel1.BackgroundImage = Nothing
        RichPanel1.Tag = "no image"
        RichPanel2.BackgroundImage = Nothing
        RichPanel2.Tag = "no image"

        If DataLines(1).ToLower.StartsWith("image=") Then
            LineCount = 2
            ' Substring(6) strips the six characters of "image=".
            ImageFileName = DataLines(1).Substring(6)
            If ImageFileName.Contains("~") Then
                Dim s As String = DataLines(1).Substring(6)
                Dim ar1() As String
                ar1 = Split(s, "~")
                ImageFileName = ar1(0)
                Dim vals() As String
                vals = Split(ar1(1), ",")
                RichPanel1.Width = CInt(Val(vals(0)))
                RichPanel1.Height = CInt(Val(vals(1)))
            Else
                RichPanel1.Width = 200
                RichPanel1.Height = 200
            End If
            If File.Exists(ImageFileName) Then
                RichPanel1.BackgroundImage = GetImage(ImageFileName)
                RichPanel1.Tag = ImageFileName
            Else
                RichPanel1.Tag = "no image"
            End If
        End If
        ' The second picture is looked for only at line index 2. The first is looked for only at
        ' index 1.
        If DataLines(2).ToLower.StartsWith("image=") Then
            LineCount = 3
            ImageFileName = DataLines(2).Substring(6)
            If ImageFileName.Contains("~") Then
                Dim s As String = DataLines(2).Substring(6)
                Dim ar1() As String
                ar1 = Split(s, "~")
                ImageFileName = ar1(0)
                Dim vals() As String
                vals = Split(ar1(1), ",")
                RichPanel2.Width = CInt(Val(vals(0)))
                RichPanel2.Height = CInt(Val(vals(1)))
            Else
                RichPanel2.Width = 200
                RichPanel2.Height = 200
            End If
            ' The second panel is placed 10 pixels down and right of the first so both stay
            ' visible.
            RichPanel2.Top = RichPanel1.Top + 10
            RichPanel2.Left = RichPanel1.Left + 10
            If File.Exists(ImageFileName) Then
                RichPanel2.BackgroundImage = GetImage(ImageFileName)
                RichPanel2.Tag = ImageFileName
            Else
                RichPanel2.Tag = "no image"
            End If
        End If

        For i As Integer = LineCount To DataLines.Count - 1
            ' The first line after the title and image lines always becomes row 0, the base row. A
            ' missing "Base" prefix is added so it still reads as the base.
            If i = LineCount Then 'first non title or base line
                Dim s As String = DataLines(i)
                If Not s.ToLower.StartsWith("base") Then
                    DataLines(i) = "Base " & DataLines(i)
                End If
            End If
            Dim ar() As String = Split(DataLines(i), ",")
            DataGridView1.Rows.Add(ar)
        Next
        ' Row 0 holds only the base description and timber. Its segment, size and computed cells
        ' are locked.
        DataGridView1.Rows(0).Cells(2).ReadOnly = True
        DataGridView1.Rows(0).Cells(3).ReadOnly = True
        DataGridView1.Rows(0).Cells(4).ReadOnly = True
        DataGridView1.Rows(0).Cells(5).ReadOnly = True
        DataGridView1.Rows(0).Cells(6).ReadOnly = True
        DataGridView1.Rows(0).Cells(7).ReadOnly = True
        DataGridView1.Rows(0).Cells(8).ReadOnly = True
        DataGridView1.Rows(0).Cells(9).ReadOnly = True

    End Sub
    Private Sub RemoveAllRowsFromDataGrid()
        Try
            DataGridView1.Columns.Clear()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AddDataGridViewColumns()

        Dim NumberOfSegmentsColumn As New DataGridViewTextBoxColumn()
        Dim SegmentAngleColumn As New DataGridViewTextBoxColumn()
        Dim RadiusColumn As New DataGridViewTextBoxColumn()
        Dim SegmentThicknessColumn As New DataGridViewTextBoxColumn()
        Dim SegmentLengthColumn As New DataGridViewTextBoxColumn()
        Dim SegmentWidthColumn As New DataGridViewTextBoxColumn()
        Dim TimberNameColumn As New DataGridViewTextBoxColumn()
        Dim RingNumberColumn As New DataGridViewTextBoxColumn()
        Dim TotalsColumn As New DataGridViewTextBoxColumn()
        Dim VernierLengthColumn As New DataGridViewTextBoxColumn()

        'RingNumber Column
        With RingNumberColumn
            .Name = "RingNumber"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DataPropertyName = "RingNumber"
            .HeaderText = "Ring Number"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 120
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Format = "##"
            .ValueType = GetType(String)
        End With

        'TimberName Column
        With TimberNameColumn
            .Name = "TimberName"
            .DataPropertyName = "Timber"
            .HeaderText = "Timber Name/Color"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 120
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ValueType = GetType(String)
        End With

        'NumberOfSegments Column
        With NumberOfSegmentsColumn
            .Name = "NumSegments"
            .DataPropertyName = "NumSegments"
            .HeaderText = "# Segments"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Format = "##"
            .ValueType = GetType(Decimal)
        End With

        'SegmentAngle Column
        With SegmentAngleColumn
            .Name = "SegmentAngle"
            .DataPropertyName = "SegmentAngle"
            .HeaderText = "Mitre Angle"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'Radius Column
        With RadiusColumn
            .Name = "Radius"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DataPropertyName = "Radius"
            .HeaderText = "Radius"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'SegmentThickness Column
        With SegmentThicknessColumn
            .Name = "SegmentThickness"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DataPropertyName = "SegmentThickness"
            .HeaderText = "Seg. Thickness"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'SegmentWidth Column
        With SegmentWidthColumn
            .Name = "SegmentWidth"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DataPropertyName = "SegmentWidth"
            .HeaderText = "Seg. Width"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = False
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'SegmentLength Column
        With SegmentLengthColumn
            .Name = "SegmentLength"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DataPropertyName = "SegmentLength"
            .HeaderText = "Seg. Length"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'VernierLength Column
        With VernierLengthColumn
            .Name = "VernierLength"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DataPropertyName = "VernierLength"
            .HeaderText = "Vernier Length"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 100
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "##.00"
            .ValueType = GetType(Decimal)
        End With

        'Totals Column
        With TotalsColumn
            .Name = "Totals"
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DataPropertyName = "Totals"
            .HeaderText = "Total Length"
            .Resizable = Windows.Forms.DataGridViewTriState.True
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 80
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "###"
            .ValueType = GetType(Decimal)
        End With

        ' The insertion order fixes the column indexes. CellValueChanged relies on them (2
        ' segments, 3 angle, 4 to 6 thickness, width, radius), as do the read-only cells of row 0
        ' and the field order in the saved file.
        DataGridView1.Columns.Insert(0, RingNumberColumn)
        DataGridView1.Columns.Insert(1, TimberNameColumn)
        DataGridView1.Columns.Insert(2, NumberOfSegmentsColumn)
        DataGridView1.Columns.Insert(3, SegmentAngleColumn)
        DataGridView1.Columns.Insert(4, SegmentThicknessColumn)
        DataGridView1.Columns.Insert(5, SegmentWidthColumn)
        DataGridView1.Columns.Insert(6, RadiusColumn)
        DataGridView1.Columns.Insert(7, SegmentLengthColumn)
        DataGridView1.Columns.Insert(8, VernierLengthColumn)
        DataGridView1.Columns.Insert(9, TotalsColumn)

    End Sub
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' A right-click on any cell shows the entry help at a fixed place on the form.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            QuickHelpRichLabel.Visible = True
            QuickHelpRichLabel.Location = New Point(100, 200)
            QuickHelpRichLabel.Size = New Size(600, 170)
            QuickHelpRichLabel.Text = "Enter value of base as; 'Base Diameter x Height mm' eg. Base 120x20 mm" & _
                ControlChars.CrLf & ControlChars.CrLf
            QuickHelpRichLabel.Text = QuickHelpRichLabel.Text & _
                "Use the asterisk character * after the ring number to highlight that ring in the printout. " + _
                "eg. 2* will highlight ring 2 in the printout." & ControlChars.CrLf & ControlChars.CrLf
            QuickHelpRichLabel.Text = QuickHelpRichLabel.Text & ControlChars.CrLf & ControlChars.CrLf & _
                                ControlChars.CrLf & ControlChars.CrLf & _
                                ControlChars.CrLf & ControlChars.CrLf
            QuickHelpRichLabel.Text = QuickHelpRichLabel.Text + "Click to hide this window."
        End If

    End Sub
    Private Sub DataGridView1_SizeChanged(sender As Object, e As System.EventArgs) Handles DataGridView1.SizeChanged
        ' Keeps the terms picture 10 pixels to the right of the grid whenever the grid resizes.
        PictureBoxSegmentedTerms.Location = New Point(DataGridView1.Left + DataGridView1.Width + 10, 100)
        PictureBoxSegmentedTerms.Size = New Size(300, 300)
    End Sub
    Private Sub DataGridView1_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        DataGridView1.BringToFront()
    End Sub
    Function RepairBaseValue(ByVal base As String) As String
        ' Only the letter x and digits survive, wrapped as "Base ...mm". For example, " base 120 x
        ' 20 mm " becomes "Base 120x20mm", and an empty value becomes "Base 120x20mm".
        Dim s As String = base.Trim.ToLower
        If s = String.Empty Then s = "120x20mm"
        Dim ar As Char() = s.ToCharArray
        s = String.Empty
        For i As Integer = 0 To ar.Length - 1
            Dim c As String = ar(i).ToString.ToLower
            If c = "x" Or IsNumeric(c) Then s = s & c
        Next
        s = "Base " & s.Trim & "mm"
        Return s
    End Function
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        isDirty = True
        Dim tempBase As String
        Dim tempString As String

        Dim tempInt As Integer
        Dim tempSingle, singleResult As Single

        Try
            Select Case e.ColumnIndex
                Case 0 ' BASE values as entered on row 0 col 0
                    If e.RowIndex = 0 Then
                        tempBase = CStr(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                        tempString = RepairBaseValue(tempBase)
                        ' Stops the re-entry caused by writing the cell below: the second pass
                        ' sees an already repaired value and exits. RepairBaseValue is idempotent,
                        ' so "Base 120x20mm" maps to itself.
                        If tempString = tempBase Then Exit Sub
                        DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = RepairBaseValue(tempBase)
                    End If

                Case 1 ' Timber Name value
                Case 2 ' number segments

                    ' If the value does not convert, CInt throws. The catch below swallows the
                    ' exception and leaves the cell as typed.
                    tempInt = CInt(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = tempInt.ToString("N0")
                    If LinkNumberOfSegmentsAndAngle Then
                        ' Mitre angle is 180 divided by the segment count. For example, 12
                        ' segments gives 15.00.
                        DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value = _
                                           (180 / tempInt).ToString("N2")
                    End If

                Case 3 ' mitre angle
                    tempSingle = CSng(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = tempSingle.ToString("N2")
                    If LinkNumberOfSegmentsAndAngle Then
                        ' This is the inverse of the segment-count link. For example, an angle of
                        ' 15 gives 12 segments.
                        DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value = _
                                           (180 / tempSingle).ToString("N0")
                    End If

                Case 4, 5, 6 ' Thickness,Width,Radius
                    singleResult = CSng(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = singleResult.ToString("N2")

            End Select
        Catch ex As Exception

        End Try

        ' Every edit path that gets past the Exit Sub ends here, marking the project modified and
        ' clearing ErrorValue. ErrorValue blocks New, Open and Save.
        isDirty = True
        ErrorValue = String.Empty

    End Sub
End Class
