' Holds application-wide settings and flags shared across the program's forms, along with helpers
' for loading images, choosing an image file, summarising stock, smoothing integer arrays and
' showing message boxes. GetStockList groups comma-separated rows by type, thickness and
' near-equal width, using WidthApproximatelyTheSame and GetGreaterWidth, and appends one summary
' line per group to StockList. It does not clear StockList itself. StockWidthVariance should be
' set before grouping, because it is the width tolerance. GetImageDialog records the chosen path
' in ImageFileName and reports unsupported extensions through AnyErrors.
Option Explicit On
Imports System.IO
Module GlobalsModule
    Public NewFormCancel As Boolean = False
    Public PrintTableFlag As Boolean = False
    Public PrintProjectProfile As Boolean = True
    Public DrawImageProfileFlag As Boolean = False
    Public DrawPhotoFlag As Boolean = False
    Public StockListFlag As Boolean = False
    Public OpeningfileFlag As Boolean = False
    Public PartImagePrinted As Integer = 0
    Public ImageFileName As String
    Public StockList As New List(Of String) ' Make a list of all stock lengths and sizes
    Public StockListString As String
    Public TotalNumberOfRings As Integer = 5
    Public LinkNumberOfSegmentsAndAngle As Boolean = True
    Public Creator As String = String.Empty
    Public CancelColumValue As Boolean = False
    Public DrawError As Boolean = False
    Public RowAlternatingColor As Color = Color.White
    Public IndexWheelCancel As Boolean = False
    Public RegularFigureCancel As Boolean = False
    Public IndexWheelSegments As Integer = 0
    Public RegularFigureSides As Integer = 0
    Public RegularFigureSize As Single = 0
    ''' <summary>
    ''' Multiplying a value in degrees gives radians, so 90 * Cvt2Radian is about 1.5708.
    ''' </summary>
    Public Cvt2Radian As Single = Math.PI / 180
    Public RowNumbersFlag As Boolean = False
    Public BaseText As String = String.Empty
    Public Tension As Single = 0.3 'Bezier tension
    Public DrawGridFlag As Boolean = False
    Public GridSize As Single
    Public HighlightGridSize As Single
    Public GridColor As Color = Color.Black
    Public bmpDrawingSurface As Bitmap
    Public cvtFactor As Double = 3.93700787
    Public InitDir As String
    Public ColumnName As String
    Public ColumnValue As String
    Public ObjectSize As Size
    ''' <summary>
    ''' This is the inclusive tolerance that WidthApproximatelyTheSame uses when comparing two
    ''' widths, in the same units as the width fields.
    ''' </summary>
    Public StockWidthVariance As Single

    ''' <summary>
    ''' Mod keeps the sign of the dividend, so -4 gives True and -3 gives -1 Mod 2, which is False.
    ''' </summary>
    Function IsEven(Number As Integer) As Boolean
        IsEven = (Number Mod 2 = 0)
    End Function
    Public Function GetImage(ImageName As String) As Image
        ' The picture keeps the stream it was read from for its lifetime, so it gets a copy of the
        ' file in memory; the file itself is closed at once.
        Dim fs As New MemoryStream(File.ReadAllBytes(ImageName))
        Dim Pic As Image = Image.FromStream(fs)
        GetImage = Pic
    End Function
    Function GetImageDialog() As String
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Title = "Open Image File"
        OpenFileDialog1.Filter = "All Files (*.*)|*.*|Bitmap Files|*.bmp|Enhanced Windows MetaFile|*.emf|Gif Files|*.gif|JPEG Files|*.jpg|PNG Files|*.png|TIFF Files|*.tif|Windows MetaFile|*.wmf"
        OpenFileDialog1.DefaultExt = "jpg"
        OpenFileDialog1.FilterIndex = 1
        ' InitDir is joined without a separator, so it must end in a path separator for the dialog
        ' to open in the Images subfolder.
        OpenFileDialog1.InitialDirectory = InitDir + "Images\"
        OpenFileDialog1.CheckPathExists = True
        ' Cancelling, or picking a file with an unlisted extension, falls through to the
        ' empty-string return; in the second case ImageFileName still holds the rejected path.
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ImageFileName = OpenFileDialog1.FileName
            Dim Extension As String = Path.GetExtension(ImageFileName)
            ' Extensions are compared in lower case, so ".JPG" is accepted, while ".jpeg" and
            ' ".tiff" are rejected.
            Select Case Extension.ToLower
                Case ".bmp", ".emf", ".gif", ".jpg", ".png", ".tif", ".wmf"
                    Return OpenFileDialog1.FileName
                Case Else
                    AnyErrors("Selected file is not a recognised image file.")
            End Select
        End If
        Return String.Empty
    End Function
    Sub GetStockList(ByVal a As Object())
        Dim RingTable As New List(Of String)
        Dim k As Integer
        ' Element 0 of the input is skipped. Each row is lowered through late binding, so every
        ' element must be a string.
        For k = 1 To a.Count - 1
            If Not ((a(k).ToLower.StartsWith("image")) Or (a(k).ToLower.StartsWith("base"))) Then
                RingTable.Add(a(k))
            End If
        Next k
        Dim i As Integer
        ' Each flag marks a row already counted in a group. With no rows the array is empty and
        ' the loop below ends on its first pass.
        Dim CheckStockItemsFlag(RingTable.Count - 1) As Boolean
        Dim FirstRowUnaccountedFor As Integer = -1
        For i = 0 To RingTable.Count - 1
            CheckStockItemsFlag(i) = False
        Next i
        ' Each pass seeds a group from the first uncounted row and sweeps the later rows into it,
        ' so every row joins exactly one group and the loop ends once all are flagged.
        Do
            FirstRowUnaccountedFor = -1
            For i = 0 To RingTable.Count - 1
                If CheckStockItemsFlag(i) = False Then
                    FirstRowUnaccountedFor = i
                    Exit For
                End If
            Next i
            If FirstRowUnaccountedFor = -1 Then
                Exit Do
            End If
            Dim Type As String = "*"
            Dim Thickness As String = "0"
            Dim Width As String = "0"
            Dim TotalLength As Single = 0
            Dim GreatestWidth As String = 0
            Dim j As Integer
            Dim StockTokens() As String
            For j = FirstRowUnaccountedFor To RingTable.Count - 1
                If CheckStockItemsFlag(j) = False Then
                    ' Fields 1, 4, 5 and 9 are type, thickness, width and length, so every row
                    ' needs at least ten comma-separated fields.
                    StockTokens = Split(RingTable(j), ",")
                    Type = StockTokens(1).ToLower.Trim
                    Thickness = StockTokens(4).Trim
                    Width = StockTokens(5).Trim
                    GreatestWidth = Width
                    TotalLength = Val(StockTokens(9))
                    CheckStockItemsFlag(j) = True
                    Exit For
                End If
            Next j
            Dim StockTokensB() As String
            For j = FirstRowUnaccountedFor To RingTable.Count - 1
                If CheckStockItemsFlag(j) = False Then
                    StockTokensB = Split(RingTable(j), ",")
                    ' Widths are compared against the seed's width, not the growing maximum. With
                    ' a variance of 2 and a seed of 50, a row of 51.5 joins the group but 53 does
                    ' not. Type matching ignores case, but thickness is an exact string match, so
                    ' "20" and "20.0" form separate groups.
                    If Type = StockTokensB(1).ToLower.Trim And Thickness = StockTokensB(4).Trim And WidthApproximatelyTheSame(Width, StockTokensB(5)) Then
                        ' Val reads only a leading number, so a non-numeric length adds 0.
                        TotalLength += Val(StockTokensB(9))
                        GreatestWidth = GetGreaterWidth(GreatestWidth, StockTokensB(5))
                        CheckStockItemsFlag(j) = True
                    End If
                End If
            Next j
            StockList.Add(Type & ", Thickness " & Thickness & "mm, Width " & GreatestWidth & "mm : Total Length = " & TotalLength.ToString & "mm")
        Loop
    End Sub
    Public Function GetGreaterWidth(width1 As String, width2 As String) As String
        Dim value1 As Single
        Dim value2 As Single
        Dim Result As Single
        Try
            value1 = Single.Parse(width1, Globalization.CultureInfo.InvariantCulture)
            value2 = Single.Parse(width2, Globalization.CultureInfo.InvariantCulture)
            If value1 > value2 Then
                Result = value1
            Else
                Result = value2
            End If
            Return Result.ToString
        Catch ex As Exception
            ' A width that cannot be parsed makes the result "0", which then takes part in later
            ' comparisons.
            Return 0
        End Try
    End Function
    Public Function WidthApproximatelyTheSame(Width1 As String, Width2 As String) As Boolean
        Dim value1 As Single
        Dim value2 As Single
        Try
            value1 = Single.Parse(Width1, Globalization.CultureInfo.InvariantCulture)
            value2 = Single.Parse(Width2, Globalization.CultureInfo.InvariantCulture)
            ' For 50 and 52 with a variance of 2, the difference equals the tolerance, so the
            ' result is True. A parse failure leaves the default False.
            If Math.Abs(value1 - value2) <= StockWidthVariance Then
                WidthApproximatelyTheSame = True
            Else
                WidthApproximatelyTheSame = False
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Each element becomes the mean of the elements up to Range positions either side, with the
    ''' window clipped at both ends. For {1,2,3} with Range 1, element 0 averages 1.5 and element 2
    ''' averages 2.5.
    ''' </summary>
    Public Function CalcMovingAverage(arr As Integer(), ByVal Range As Integer) As Integer()
        Dim i As Integer
        Dim Cnt As Double
        Dim e As Integer
        Dim s As Integer
        ' The result is a new array of the same length, and the input is left unchanged.
        Dim NewArray(UBound(arr)) As Integer
        For i = 0 To UBound(arr)
            If i < Range Then
                s = 0
            Else
                s = i - Range
            End If
            If (UBound(arr) - i) < Range Then
                e = UBound(arr)
            Else
                e = i + Range
            End If
            Cnt = 0
            For j As Integer = s To e
                ' The sum is rounded once, into the Integer result. For {1,2,3} with Range 1,
                ' element 1 gives 2.
                Cnt += (arr(j) / (e + 1 - s))
            Next j
            ' Assigning to Integer rounds halves to even, so the 1.5 and 2.5 above both become 2.
            NewArray(i) = Cnt
        Next i
        Return NewArray
    End Function
    Public Sub AnyErrors(ByVal Er As String)
        ' A blank or whitespace-only message shows nothing, so callers can pass accumulated error
        ' text without checking it first.
        If Er.Trim.Length > 0 Then
            Beep()
            MessageBox.Show(Er & vbCrLf, _
                 "Segmented Turning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Public Sub AnyMessage(ByVal Msg As String)
        ' Unlike AnyErrors, this shows the box even for an empty message and does not beep.
        MessageBox.Show(Msg, "Segmented Turning", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Module
