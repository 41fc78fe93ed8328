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
            ' A cancelled Save As leaves the project unsaved, and it stays.
            If isDirty Then Exit Sub
        ElseIf result = "cancel" Then 'exit now
            Exit Sub
        End If

        NewForm.ShowDialog()
        If NewFormCancel = True Then Exit Sub
        ' The pictures are cleared so a new project does not carry the previous project's pictures
        ' into its save.
        OpenFileName = String.Empty 'show dialog for new bowl
        RichPanel1.BackgroundImage = Nothing
        RichPanel1.Tag = "no image"
        RichPanel2.BackgroundImage = Nothing
        RichPanel2.Tag = "no image"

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
            If isDirty Then Exit Sub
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
                    ' isDirty stays set until the caller's save clears it, so a cancelled Save As
                    ' shows.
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

        Dim LineCount As Integer
        Dim DataLines As String() = Split(DataText, vbCrLf)
        ' Integer division: the count passes only with three or more lines. For example, 2 lines
        ' gives 2 \ 3 = 0 and is rejected before the grid is touched; OpenFile shows the message.
        If Not DataLines.Count \ 3 >= 1 Then ' at least a title line and the base number of segments and one ring value
            Throw New Exception(OpenFileName & " does not contain any data. Open another project or click New for a new project.")
        End If
        ' Clearing the columns also removes every row. The columns are then rebuilt in the fixed
        ' order.
        RemoveAllRowsFromDataGrid()
        AddDataGridViewColumns()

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
    Private Sub AddRowToGrid()
        ' The base is row 0, so the row count is the number of the new ring, e.g. "6,,,,,,,,,".
        Dim inits() As String = Split(DataGridView1.RowCount.ToString & ",,,,,,,,,", ",")
        DataGridView1.Rows.Add(inits)
        isDirty = True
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
            QuickHelpRichLabel.BringToFront()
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
        ' Mono raises this on a right click too, after CellMouseDown has shown the help.
        If QuickHelpRichLabel.Visible Then QuickHelpRichLabel.BringToFront()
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
        ' Cells hold numbers with a "." and no group separator, whatever the culture, since the
        ' saved file is comma separated and read back with Val. A typed number that does not read
        ' so is read in the user's culture, e.g. "1234,5" with a decimal comma.
        Dim Invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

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
                    SetCell(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex), tempInt.ToString("0"))
                    If LinkNumberOfSegmentsAndAngle Then
                        ' Mitre angle is 180 divided by the segment count. For example, 12
                        ' segments gives 15.00.
                        SetCell(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 1), _
                                           (180 / tempInt).ToString("0.00", Invariant))
                    End If

                Case 3 ' mitre angle
                    tempSingle = CellSingle(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex))
                    SetCell(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex), tempSingle.ToString("0.00", Invariant))
                    If LinkNumberOfSegmentsAndAngle Then
                        ' This is the inverse of the segment-count link. For example, an angle of
                        ' 15 gives 12 segments.
                        SetCell(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex - 1), _
                                           (180 / tempSingle).ToString("0"))
                    End If

                Case 4, 5, 6 ' Thickness,Width,Radius
                    singleResult = CellSingle(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex))
                    SetCell(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex), singleResult.ToString("0.00", Invariant))

            End Select
        Catch ex As Exception

        End Try

        ' Every edit path that gets past the Exit Sub ends here, marking the project modified and
        ' clearing ErrorValue. ErrorValue blocks New, Open and Save.
        isDirty = True
        ErrorValue = String.Empty

    End Sub
    ''' <summary>
    ''' Reads a cell's number as the grid writes it, with a "."; a typed number that does not read so
    ''' is read in the user's culture. Text that is no number throws.
    ''' </summary>
    Private Function CellSingle(ByVal Cell As DataGridViewCell) As Single
        If Single.TryParse(CStr(Cell.Value), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, CellSingle) Then Exit Function
        Return CSng(Cell.Value)
    End Function
    ''' <summary>
    ''' Writes the value only when it differs. Mono raises CellValueChanged whenever a Value is set,
    ''' .NET only on a change, so an equal write would call the handler again without end.
    ''' </summary>
    Private Sub SetCell(ByVal Cell As DataGridViewCell, ByVal Value As String)
        If CStr(Cell.Value) <> Value Then Cell.Value = Value
    End Sub
    Private Sub TitleTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles TitleTextBox.TextChanged
        ' The title is saved with the project.
        isDirty = True
    End Sub
    Private Sub TitleTextBox_Click(sender As Object, e As System.EventArgs) Handles TitleTextBox.Click
        TitleTextBox.SelectAll()
    End Sub
    Private Sub LineNumberButton_Click(sender As System.Object, e As System.EventArgs) Handles LineNumberButton.Click
        RowNumbersFlag = Not RowNumbersFlag
        For Each Row As DataGridViewRow In DataGridView1.Rows
            ' Row 0 is the base, so each ring's row number is its ring number.
            If RowNumbersFlag Then Row.HeaderCell.Value = Row.Index.ToString Else Row.HeaderCell.Value = Nothing
        Next
        ' Mono does not repaint a row header when its value changes.
        DataGridView1.Invalidate()
    End Sub
    Private Sub ToolStripButtonCalculate_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonCalculate.Click
        mnuCalculateLength.PerformClick()
    End Sub
    Private Sub RadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles TanRadioButton.CheckedChanged, SinRadioButton.CheckedChanged
        ' Both buttons raise this on a change; only the one now checked recomputes.
        If CType(sender, RadioButton).Checked Then mnuCalculateLength.PerformClick()
    End Sub
    ''' <summary>
    ''' For each ring: Seg. Length = 2 x Radius x tan(Mitre Angle), or x sin when SinRadioButton is
    ''' checked (the radius then reaches the segment's corner, not its flat); Vernier Length = Seg.
    ''' Length - 2 x Seg. Width x tan(Mitre Angle), the segment's inner side; Total Length = #
    ''' Segments x Seg. Length. For example 12 segments, 15 degrees, width 20 and radius 100 give
    ''' 53.59, 42.87 and 643.
    ''' </summary>
    Private Sub mnuCalculateLength_Click(sender As System.Object, e As System.EventArgs) Handles mnuCalculateLength.Click
        ' Writing the results raises CellValueChanged, which clears ErrorValue, so the error is kept
        ' here and set after the last write.
        Dim Errors As String = String.Empty
        For RowNumber As Integer = 1 To DataGridView1.RowCount - 1
            Dim Cells As DataGridViewCellCollection = DataGridView1.Rows(RowNumber).Cells
            Dim Values(6) As Double
            Dim Computed As Boolean = True
            For Each ColumnNumber As Integer In {2, 3, 5, 6}
                Dim s As String = Trim(CStr(Cells(ColumnNumber).Value))
                If s = String.Empty Then
                    ' An empty width counts as 0; without segments, angle or radius there is nothing to compute.
                    If ColumnNumber <> 5 Then Computed = False
                ElseIf IsNumeric(s) Then
                    Values(ColumnNumber) = Val(s)
                Else
                    Errors = "Ring " & CStr(Cells(0).Value) & ": " & DataGridView1.Columns(ColumnNumber).HeaderText & _
                        " '" & s & "' is not a number."
                    Computed = False
                End If
            Next
            If Computed Then
                Dim Angle As Double = Values(3) * Cvt2Radian
                Dim SegmentLength As Double = 2 * Values(6) * Tan(Angle)
                If SinRadioButton.Checked Then SegmentLength = 2 * Values(6) * Sin(Angle)
                ' A point and no group separator, whatever the culture: the saved file is comma separated
                ' and read back with Val.
                Cells(7).Value = SegmentLength.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                Cells(8).Value = (SegmentLength - 2 * Values(5) * Tan(Angle)).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                Cells(9).Value = (Values(2) * SegmentLength).ToString("0")
            Else
                Cells(7).Value = Nothing
                Cells(8).Value = Nothing
                Cells(9).Value = Nothing
            End If
        Next
        ErrorValue = Errors
        AnyErrors(ErrorValue)
    End Sub
    Private Sub mnuNumberOfRings_Click(sender As System.Object, e As System.EventArgs) Handles mnuNumberOfRings.Click
        Dim Answer As String = InputBox("Number of rings", "Segmented Turning", (DataGridView1.RowCount - 1).ToString)
        ' An empty or cancelled answer, or one below 1, changes nothing.
        If Not IsNumeric(Answer) OrElse CInt(Answer) < 1 Then Exit Sub
        TotalNumberOfRings = CInt(Answer)
        Do While DataGridView1.RowCount - 1 < TotalNumberOfRings
            AddRowToGrid()
        Loop
        Do While DataGridView1.RowCount - 1 > TotalNumberOfRings
            DataGridView1.Rows.RemoveAt(DataGridView1.RowCount - 1)
            isDirty = True
        Loop
    End Sub
    Private Sub mnuSetColumValue_Click(sender As System.Object, e As System.EventArgs) Handles mnuSetColumValue.Click
        SetColumnValueForm.ShowDialog()
        If CancelColumValue Then Exit Sub
        Dim Column As DataGridViewColumn = DataGridView1.Columns.Cast(Of DataGridViewColumn).First(Function(C) C.HeaderText = ColumnName)
        For RowNumber As Integer = 1 To DataGridView1.RowCount - 1
            ' Each write raises CellValueChanged, which formats the value and links segments and angle.
            DataGridView1.Rows(RowNumber).Cells(Column.Index).Value = ColumnValue
        Next
    End Sub
    Private Sub mnuPageSetup_Click(sender As System.Object, e As System.EventArgs) Handles mnuPageSetup.Click
        ' Load gave the dialog the print document's own PageSettings, so its margins apply to the print.
        PageSetupDialog1.ShowDialog()
    End Sub
    Private Sub mnuPrint_Click(sender As System.Object, e As System.EventArgs) Handles mnuPrint.Click
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then PrintDocument1.Print()
    End Sub
    Private Sub mnuPrintPreview_Click(sender As System.Object, e As System.EventArgs) Handles mnuPrintPreview.Click
        ' Mono's preview draws through a controller that the print dialog has left on the document,
        ' so to the printer, and leaves its own, into which the next Print would draw; the
        ' document has the standard one before and after.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        PrintPreviewDialog1.ShowDialog()
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
    End Sub
    Private Sub mnuIndexWheels_Click(sender As System.Object, e As System.EventArgs) Handles mnuIndexWheels.Click
        IndexWheelsForm.ShowDialog()
        If Not IndexWheelCancel Then PrintDocument1.Print()
        ' A zero count gives PrintDocument1 back to the project.
        IndexWheelSegments = 0
    End Sub
    Private Sub mnuDrawRegularFigure_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawRegularFigure.Click
        RegularFigureForm.ShowDialog()
        If Not RegularFigureCancel Then PrintDocument1.Print()
        RegularFigureSides = 0
    End Sub
    Private Sub mnuDrawGrid_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawGrid.Click
        ' An empty, cancelled or non-positive answer prints nothing.
        GridSize = Val(InputBox("Grid spacing in mm", "Draw Grid", "10"))
        If GridSize <= 0 Then Exit Sub
        HighlightGridSize = Val(InputBox("Highlight a line every ... mm", "Draw Grid", "50"))
        If HighlightGridSize <= 0 Then Exit Sub
        DrawGridFlag = True
        PrintDocument1.Print()
        DrawGridFlag = False
    End Sub
    Private Sub IndexWheelToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles IndexWheelToolStripButton.Click
        mnuIndexWheels.PerformClick()
    End Sub
    Private Sub RegularFigureToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RegularFigureToolStripButton.Click
        mnuDrawRegularFigure.PerformClick()
    End Sub
    Private Sub GridToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles GridToolStripButton.Click
        mnuDrawGrid.PerformClick()
    End Sub
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Every print or preview starts again at the first page and row.
        RowNum = 0
        PageNum = 1
        PartImagePrinted = 0
        PrintTableFlag = False
        DrawImageProfileFlag = False
        StockListFlag = False
        StockList.Clear()
    End Sub
    ''' <summary>
    ''' Mono's printer places text at 100/72 of its coordinates, while shapes and pictures land
    ''' right, so each page is drawn on a bitmap, three pixels to the hundredth of an inch that the
    ''' page counts in, and the bitmap printed over the page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Mono leaves PageBounds unturned in landscape and takes the margins off the wrong sides of
        ' MarginBounds, so the page and its margins come from the page settings.
        Dim Settings As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim PageSize As New Size(Settings.PaperSize.Width, Settings.PaperSize.Height)
        If Settings.Landscape Then PageSize = New Size(PageSize.Height, PageSize.Width)
        Dim MarginBounds As Rectangle = Rectangle.FromLTRB(Settings.Margins.Left, Settings.Margins.Top, _
            PageSize.Width - Settings.Margins.Right, PageSize.Height - Settings.Margins.Bottom)
        Using Page As New Bitmap(PageSize.Width * 3, PageSize.Height * 3, Imaging.PixelFormat.Format24bppRgb)
            Page.SetResolution(100, 100)
            Using PageGraphics As Graphics = Graphics.FromImage(Page)
                PageGraphics.Clear(Color.White)
                PageGraphics.ScaleTransform(3, 3)
                PageGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim PageArgs As New System.Drawing.Printing.PrintPageEventArgs(PageGraphics, MarginBounds, New Rectangle(Point.Empty, PageSize), e.PageSettings)
                DrawPage(PageArgs)
                e.HasMorePages = PageArgs.HasMorePages
            End Using
            ' Mono's preview keeps a landscape page in a portrait frame, so there the page shrinks to fit.
            Dim Frame As RectangleF = e.Graphics.VisibleClipBounds
            Dim Fit As Single = 1
            If Frame.Width > 0 Then Fit = Math.Min(1, Math.Min(Frame.Width / PageSize.Width, Frame.Height / PageSize.Height))
            e.Graphics.DrawImage(Page, 0, 0, PageSize.Width * Fit, PageSize.Height * Fit)
        End Using
    End Sub
    ''' <summary>
    ''' Draws an index wheel, a regular figure or a grid while one is chosen, else the project: the
    ''' header on every page, then the table, the profile, the stock list and the pictures, each
    ''' going on to the next page when the room left is short.
    ''' </summary>
    Private Sub DrawPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim M As Rectangle = e.MarginBounds
        If IndexWheelSegments > 0 Then
            Dim Side As Integer = Math.Min(M.Width, M.Height)
            PrintPanel(IndexWheelsForm.Panel1, New Size(Side, Side), e, AddressOf IndexWheelsForm.Panel1_Paint)
            Exit Sub
        End If
        If RegularFigureSides > 0 Then
            PrintPanel(RegularFigureForm.Panel1, M.Size, e, AddressOf RegularFigureForm.Panel1_Paint)
            Exit Sub
        End If
        If DrawGridFlag Then
            ' cvtFactor turns mm into hundredths of an inch, the page's unit, so the grid prints to size.
            Dim StepSize As Single = GridSize * cvtFactor
            Dim Every As Integer = Math.Max(1, CInt(HighlightGridSize / GridSize))
            Dim Light As New Pen(GridColor, 1), Heavy As New Pen(GridColor, 4)
            For i As Integer = 0 To CInt(Int(M.Width / StepSize))
                e.Graphics.DrawLine(If(i Mod Every = 0, Heavy, Light), M.Left + i * StepSize, M.Top, M.Left + i * StepSize, M.Bottom)
            Next
            For i As Integer = 0 To CInt(Int(M.Height / StepSize))
                e.Graphics.DrawLine(If(i Mod Every = 0, Heavy, Light), M.Left, M.Top + i * StepSize, M.Right, M.Top + i * StepSize)
            Next
            Exit Sub
        End If

        Dim TextFont As New Font("Calibri", 10)
        Dim LineHeight As Single = TextFont.GetHeight(e.Graphics) + 6
        Dim y As Single = M.Top
        e.Graphics.DrawString(TitleTextBox.Text, New Font("Calibri", 14, FontStyle.Bold), Brushes.Black, M.Left, y)
        y += 30
        e.Graphics.DrawString("by " & Creator & "    " & OpenFileName & "    " & Now.ToShortDateString & "    Page " & PageNum, _
                              TextFont, Brushes.Black, M.Left, y)
        y += 2 * LineHeight
        Dim Top As Single = y
        If Not PrintTableFlag Then
            ' The columns keep the grid's proportions across the page.
            Dim Scale As Single = M.Width / DataGridView1.Columns.Cast(Of DataGridViewColumn).Sum(Function(C) C.Width)
            PrintRow(e.Graphics, DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(C) C.HeaderText).ToArray, _
                     M.Left, y, LineHeight, Scale, Color.Gainsboro, TextFont)
            y += LineHeight
            Do While RowNum < DataGridView1.RowCount
                If y + LineHeight > M.Bottom Then
                    e.HasMorePages = True : PageNum += 1 : Exit Sub
                End If
                Dim Cells() As String = DataGridView1.Rows(RowNum).Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)).ToArray
                Dim Back As Color = Color.White
                If Not IsEven(RowNum) Then Back = RowAlternatingColor
                ' A ring number ending in * is highlighted, as the grid's quick help says.
                If Trim(Cells(0)).EndsWith("*") Then Back = Color.Yellow
                PrintRow(e.Graphics, Cells, M.Left, y, LineHeight, Scale, Back, TextFont)
                y += LineHeight
                RowNum += 1
            Loop
            PrintTableFlag = True
            y += LineHeight
        End If
        If PrintProjectProfile And Not DrawImageProfileFlag Then
            If M.Bottom - y < M.Height / 3 And y > Top Then
                e.HasMorePages = True : PageNum += 1 : Exit Sub
            End If
            DrawProjectProfile()
            If Not DrawError Then
                Dim k As Single = Math.Min((M.Bottom - y) / ObjectSize.Height, M.Width / ObjectSize.Width)
                e.Graphics.DrawImage(bmpDrawingSurface, New RectangleF(M.Left, y, ObjectSize.Width * k, ObjectSize.Height * k), _
                                     New RectangleF(0, 0, ObjectSize.Width, ObjectSize.Height), GraphicsUnit.Pixel)
                y += ObjectSize.Height * k + LineHeight
            End If
            DrawImageProfileFlag = True
        End If
        If Not StockListFlag Then
            If StockList.Count = 0 Then
                ' GetData writes the repaired base back into the grid; printing is no change.
                Dim WasDirty As Boolean = isDirty
                GetStockList(Split(GetData(), vbCrLf))
                isDirty = WasDirty
            End If
            If y + (StockList.Count + 1) * LineHeight > M.Bottom And y > Top Then
                e.HasMorePages = True : PageNum += 1 : Exit Sub
            End If
            e.Graphics.DrawString("Stock List", New Font(TextFont, FontStyle.Bold), Brushes.Black, M.Left, y)
            For Each Item As String In StockList
                y += LineHeight
                e.Graphics.DrawString(Item, TextFont, Brushes.Black, M.Left, y)
            Next
            y += 2 * LineHeight
            StockListFlag = True
        End If
        YposForImages = y
        Dim Panels() As RichPanel = {RichPanel1, RichPanel2}
        Do While PartImagePrinted < Panels.Length
            Dim Picture As Image = Panels(PartImagePrinted).BackgroundImage
            If Picture IsNot Nothing Then
                If M.Bottom - YposForImages < M.Height / 3 And YposForImages > Top Then
                    e.HasMorePages = True : PageNum += 1 : Exit Sub
                End If
                ' The picture keeps its proportions within the page's width and the room left.
                Dim k As Single = Math.Min((M.Bottom - YposForImages) / Picture.Height, M.Width / Picture.Width)
                e.Graphics.DrawImage(Picture, M.Left, YposForImages, Picture.Width * k, Picture.Height * k)
                YposForImages += Picture.Height * k + LineHeight
            End If
            PartImagePrinted += 1
        Loop
    End Sub
    Private Sub PrintRow(ByVal Gr As Graphics, ByVal Texts() As String, ByVal x As Single, ByVal y As Single, ByVal Height As Single, _
                         ByVal Scale As Single, ByVal Back As Color, ByVal TextFont As Font)
        For ColumnNumber As Integer = 0 To Texts.Length - 1
            Dim Width As Single = DataGridView1.Columns(ColumnNumber).Width * Scale
            Gr.FillRectangle(New SolidBrush(Back), x, y, Width, Height)
            Gr.DrawRectangle(Pens.Gray, x, y, Width, Height)
            Gr.DrawString(Texts(ColumnNumber), TextFont, Brushes.Black, New RectangleF(x + 2, y + 3, Width - 4, Height - 3))
            x += Width
        Next
    End Sub
    ''' <summary>
    ''' Prints a panel of IndexWheelsForm or RegularFigureForm as its own Paint handler draws it, at
    ''' the page's top left margin, one pixel to the hundredth of an inch that the page counts in.
    ''' </summary>
    Private Sub PrintPanel(ByVal P As Panel, ByVal Area As Size, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Paint As PaintEventHandler)
        Dim OldSize As Size = P.Size
        P.Size = Area
        Dim State As Drawing2D.GraphicsState = e.Graphics.Save()
        e.Graphics.TranslateTransform(e.MarginBounds.Left, e.MarginBounds.Top)
        Paint(P, New PaintEventArgs(e.Graphics, New Rectangle(Point.Empty, Area)))
        e.Graphics.Restore(State)
        P.Size = OldSize
    End Sub
    ''' <summary>
    ''' Draws a half section of the bowl to scale into bmpDrawingSurface, the centre line on the left:
    ''' the base from the base cell ("Base DxHmm") and each ring with a thickness and radius stacked
    ''' on it, its outline a curve of the CurveTension setting. ObjectSize is the part drawn on.
    ''' DrawError is set, and BaseFormatMessage shown, when the base can't be read.
    ''' </summary>
    Private Sub DrawProjectProfile()
        Const Margin As Integer = 20
        Dim Base() As String = Split(Mid(CStr(DataGridView1.Rows(0).Cells(0).Value) & "", 6), "x")
        DrawError = Base.Length <> 2 OrElse Val(Base(0)) <= 0 OrElse Val(Base(1)) <= 0
        If DrawError Then
            AnyMessage(BaseFormatMessage)
            Exit Sub
        End If
        ' Each part as outer radius, inner radius, bottom and top, in mm from the centre line and the foot.
        Dim Parts As New List(Of Single())
        Dim Height As Single = Val(Base(1))
        Dim Widest As Single = Val(Base(0)) / 2
        Parts.Add({Widest, 0, 0, Height})
        For RowNumber As Integer = 1 To DataGridView1.RowCount - 1
            Dim Thickness As Single = Val(CStr(DataGridView1.Rows(RowNumber).Cells(4).Value))
            Dim Width As Single = Val(CStr(DataGridView1.Rows(RowNumber).Cells(5).Value))
            Dim Radius As Single = Val(CStr(DataGridView1.Rows(RowNumber).Cells(6).Value))
            If Thickness <= 0 Or Radius <= 0 Then Continue For
            Parts.Add({Radius, Math.Max(0, Radius - Width), Height, Height + Thickness})
            Height += Thickness
            Widest = Math.Max(Widest, Radius)
        Next
        Dim s As Single = Math.Min((bmpDrawingSurface.Width - 2 * Margin) / Widest, (bmpDrawingSurface.Height - 2 * Margin) / Height)
        ObjectSize = New Size(CInt(Widest * s) + 2 * Margin, CInt(Height * s) + 2 * Margin)
        Dim Foot As Single = ObjectSize.Height - Margin
        G.Clear(Color.White)
        Dim Outer As New List(Of Point), Inner As New List(Of Point)
        For Each Part As Single() In Parts
            Dim Box As New RectangleF(Margin + Part(1) * s, Foot - Part(3) * s, (Part(0) - Part(1)) * s, (Part(3) - Part(2)) * s)
            G.FillRectangle(Brushes.Wheat, Box)
            G.DrawRectangle(Pens.Gray, Box.X, Box.Y, Box.Width, Box.Height)
            Outer.Add(New Point(CInt(Box.Right), CInt(Box.Y + Box.Height / 2)))
            If Part(2) > 0 Then Inner.Add(New Point(CInt(Box.Left), CInt(Box.Y + Box.Height / 2)))
        Next
        Dim Outline As New Pen(Color.SaddleBrown, 3)
        For Each Curve As List(Of Point) In {Outer, Inner}
            If SettingsForm.trySmoothingProjectProfileCheckBox.Checked Then
                Dim Xs() As Integer = CalcMovingAverage(Curve.Select(Function(P) P.X).ToArray, 1)
                For i As Integer = 0 To Curve.Count - 1
                    Curve(i) = New Point(Xs(i), Curve(i).Y)
                Next
            End If
            If Curve.Count > 1 Then G.DrawCurve(Outline, Curve.ToArray, Tension)
        Next
        G.DrawLine(New Pen(Color.Black) With {.DashStyle = Drawing2D.DashStyle.DashDot}, Margin, Margin, Margin, Foot)
    End Sub
    Private Sub ShowProjectDrawingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowProjectDrawingToolStripMenuItem.Click
        DrawProjectProfile()
        If DrawError Then Exit Sub
        PictureBoxSegmentedTerms.Image = bmpDrawingSurface.Clone(New Rectangle(Point.Empty, ObjectSize), bmpDrawingSurface.PixelFormat)
        PictureBoxSegmentedTerms.Visible = True
        PictureBoxSegmentedTerms.BringToFront()
    End Sub
    Private Sub mnuExportToExcel_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportToExcel.Click
        Dim xlApp As Object
        Try
            xlApp = CreateObject("Excel.Application")
        Catch ex As Exception
            AnyErrors("Excel could not be started: " & ex.Message)
            Exit Sub
        End Try
        ExportLabel.Text = "Exporting to Excel..."
        ExportLabel.Visible = True
        ExportLabel.Refresh()
        ' The title goes in the first row, the column headers in the second and the grid's rows below.
        Dim xlSheet As Object = xlApp.Workbooks.Add().Worksheets(1)
        xlSheet.Cells(1, 1) = TitleTextBox.Text
        For ColumnNumber As Integer = 0 To DataGridView1.ColumnCount - 1
            xlSheet.Cells(2, ColumnNumber + 1) = DataGridView1.Columns(ColumnNumber).HeaderText
            For RowNumber As Integer = 0 To DataGridView1.RowCount - 1
                xlSheet.Cells(RowNumber + 3, ColumnNumber + 1) = DataGridView1.Rows(RowNumber).Cells(ColumnNumber).Value
            Next
        Next
        xlApp.Visible = True
        ExportLabel.Text = "Exported to Excel"
    End Sub
    Private Sub mnuExport_Click(sender As System.Object, e As System.EventArgs) Handles mnuExport.Click
        ExportLabel.Visible = False
    End Sub
    Private Sub AddImageContextMenu_Click(sender As System.Object, e As System.EventArgs) Handles AddImageContextMenu1.Click, AddImageContextMenu2.Click
        Dim Panel As RichPanel = RichPanel1
        If sender Is AddImageContextMenu2 Then Panel = RichPanel2
        Dim FileName As String = GetImageDialog()
        ' Cancel, or a file that is not a picture, changes nothing.
        If FileName = String.Empty Then Exit Sub
        Try
            Panel.BackgroundImage = GetImage(FileName)
        Catch ex As Exception
            AnyErrors(FileName & " is not a picture. " & ex.Message)
            Exit Sub
        End Try
        ' The path in Tag is saved with the project.
        Panel.Tag = FileName
        Panel.Visible = True
        Panel.BringToFront()
        isDirty = True
    End Sub
    Private Sub RemoveImageContextMenu_Click(sender As System.Object, e As System.EventArgs) Handles RemoveImageContextMenu1.Click, RemoveImageContextMenu2.Click
        Dim Panel As RichPanel = RichPanel1
        If sender Is RemoveImageContextMenu2 Then Panel = RichPanel2
        Panel.BackgroundImage = Nothing
        Panel.Tag = "no image"
        Panel.Visible = False
        isDirty = True
    End Sub
    Private Sub HideImageContextMenu1_Click(sender As System.Object, e As System.EventArgs) Handles HideImageContextMenu1.Click
        RichPanel1.Visible = False
    End Sub
    Private Sub HideImageContextMenu2_Click(sender As System.Object, e As System.EventArgs) Handles HideImageContextMenu2.Click
        RichPanel2.Visible = False
    End Sub
    Private Sub ShowReferenceImage1ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowReferenceImage1ToolStripMenuItem.Click
        ' Odd clicks show the panel, even ones hide it; an empty panel shows to take a picture.
        ShowReferenceImage1Counter += 1
        RichPanel1.Visible = Not IsEven(ShowReferenceImage1Counter)
        RichPanel1.BringToFront()
    End Sub
    Private Sub ShowReferenceImage2ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowReferenceImage2ToolStripMenuItem.Click
        ShowReferenceImage2Counter += 1
        RichPanel2.Visible = Not IsEven(ShowReferenceImage2Counter)
        RichPanel2.BringToFront()
    End Sub
    Private Sub RichPanel_Click(sender As Object, e As System.EventArgs) Handles RichPanel1.Click, RichPanel2.Click
        CType(sender, RichPanel).BringToFront()
    End Sub
    Private Sub RichPanel_Resize(sender As Object, e As System.EventArgs) Handles RichPanel1.Resize, RichPanel2.Resize
        ' The picture is stretched over the panel, and the size is saved with the project.
        CType(sender, RichPanel).Invalidate()
        isDirty = True
    End Sub
    Private Sub ShowSegmentTermsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowSegmentTermsToolStripMenuItem.Click
        ' Clearing a project drawing lets the terms picture, the background, show.
        PictureBoxSegmentedTerms.Image = Nothing
        PictureBoxSegmentedTerms.Visible = True
        PictureBoxSegmentedTerms.BringToFront()
    End Sub
    Private Sub PictureBoxSegmentedTerms_Click(sender As Object, e As System.EventArgs) Handles PictureBoxSegmentedTerms.Click
        PictureBoxSegmentedTerms.Visible = False
    End Sub
    Private Sub QuickHelpRichLabel_Click(sender As Object, e As System.EventArgs) Handles QuickHelpRichLabel.Click
        QuickHelpRichLabel.Visible = False
    End Sub
    Private Sub LabelCreator_Click(sender As Object, e As System.EventArgs) Handles LabelCreator.Click, PathLabel.Click
        ' The two labels share one spot; a click on one shows the other.
        LabelCreator.Visible = Not LabelCreator.Visible
        PathLabel.Visible = Not LabelCreator.Visible
    End Sub
    Private Sub JdCalculator1_Click(sender As Object, e As System.EventArgs) Handles JdCalculator1.Click
        JdCalculator1.BringToFront()
    End Sub
    Private Sub ToolStripButtonCalculator_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonCalculator.Click
        JdCalculator1.Visible = Not JdCalculator1.Visible
        JdCalculator1.BringToFront()
    End Sub
    Private Sub ToolStripButtonSettings_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonSettings.Click
        SettingsForm.ShowDialog()
    End Sub
    Private Sub ToolStripButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonClose.Click
        mnuExit.PerformClick()
    End Sub
    Private Sub ToolStripButtonIcon_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonIcon.Click
        Dim FileName As String = GetImageDialog()
        If FileName = String.Empty Then Exit Sub
        Try
            Me.ToolStripButtonIcon.Image = GetImage(FileName)
            ' Load reads the icon from the startup Projects folder at the next start.
            File.Copy(FileName, Application.StartupPath + "\Projects\icon.png", True)
        Catch ex As Exception
            AnyErrors(ex.Message)
        End Try
    End Sub
    Private Sub mnuAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuAbout.Click
        AboutBox1.ShowDialog()
    End Sub
    Private Sub mnuDocumentation_Click(sender As System.Object, e As System.EventArgs) Handles mnuDocumentation.Click
        ' The build copies the README beside the program; the desktop's opener shows it. Mono's
        ' Process.Start hands no document to an opener, so there xdg-open is started itself.
        Dim Readme As String = Path.Combine(Application.StartupPath, "README.md")
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & Readme & """") Else Process.Start(Readme)
        Catch ex As Exception
            AnyErrors("The documentation could not be opened: " & ex.Message)
        End Try
    End Sub
End Class
