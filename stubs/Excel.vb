' Stand-in for Microsoft Excel's automation server ("Excel.Application"), which can't be had here:
' there is no Excel and no COM. CreateObject("Excel.Application") makes this class through its
' ProgId. It holds only what the program's export calls: a new workbook, its first sheet and that
' sheet's cells. Made visible, it writes each sheet as a CSV file in the system's temp folder
' (Book1.csv, ...) and prints the file's path, where Excel would show the workbook.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Excel

    <ComVisible(True), ProgId("Excel.Application")> _
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public WriteOnly Property Visible As Boolean
            Set(ByVal value As Boolean)
                If Not value Then Exit Property
                For BookNumber As Integer = 1 To Workbooks.Items.Count
                    Dim FileName As String = Path.Combine(Path.GetTempPath(), "Book" & BookNumber & ".csv")
                    File.WriteAllText(FileName, Workbooks.Items(BookNumber - 1).Worksheets(1).ToCsv())
                    Console.WriteLine(FileName)
                Next
            End Set
        End Property
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)

        Public Function Add() As Workbook
            Items.Add(New Workbook)
            Return Items(Items.Count - 1)
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Sheets As Worksheet() = {New Worksheet}

        ' Excel counts sheets from 1.
        Public ReadOnly Property Worksheets(ByVal Index As Integer) As Worksheet
            Get
                Return Sheets(Index - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly Values As New Dictionary(Of Point, Object)

        ' Rows and columns count from 1, as in Excel.
        Public Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
            Get
                Dim Value As Object = Nothing
                Values.TryGetValue(New Point(Column, Row), Value)
                Return Value
            End Get
            Set(ByVal value As Object)
                Values(New Point(Column, Row)) = value
            End Set
        End Property

        ''' <summary>
        ''' One line a row, up to the last row and column used; a value holding a comma, a quote or a
        ''' line break is quoted, its quotes doubled.
        ''' </summary>
        Friend Function ToCsv() As String
            Dim LastRow As Integer = Values.Keys.Select(Function(P) P.Y).DefaultIfEmpty(0).Max()
            Dim LastColumn As Integer = Values.Keys.Select(Function(P) P.X).DefaultIfEmpty(0).Max()
            Dim Lines As New List(Of String)
            For Row As Integer = 1 To LastRow
                Dim Fields As New List(Of String)
                For Column As Integer = 1 To LastColumn
                    Dim Text As String = CStr(Cells(Row, Column))
                    If Text Is Nothing Then Text = String.Empty
                    If Text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                        Text = """" & Text.Replace("""", """""") & """"
                    End If
                    Fields.Add(Text)
                Next
                Lines.Add(String.Join(",", Fields))
            Next
            Return String.Join(Environment.NewLine, Lines) & Environment.NewLine
        End Function
    End Class
End Namespace
