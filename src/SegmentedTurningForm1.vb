' Designer-generated part of the form that declares its shared state: drawing surface, open-file
' name, page margins and paging counters, unit conversion and a base-size prompt, plus the
' constructor and disposal.
Imports System.Drawing
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SegmentedTurningForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim G As Graphics
    Dim OpenFileName As String
    Dim isDirty As Boolean = False
    Dim MoveAndResize As New MoveAndResizeVBcontrol
    Dim ShowReferenceImage1Counter As Integer = 0
    Dim ShowReferenceImage2Counter As Integer = 0
    Dim MarginLeft As Single = 10
    Dim MarginRight As Single = 10
    Dim MarginTop As Single = 10
    Dim MarginBottom As Single = 10
    Dim Landscape As Boolean = False
    Private RowNum As Integer = 0
    Dim PageNum As Integer = 1
    Dim YposForImages As Single = 0
    ''' <summary>
    ''' Multiplying millimetres by this gives hundredths of an inch, e.g. 25.4 mm × 3.937008 = 100.
    ''' </summary>
    Const CvtTo100thInch As Single = 3.937008
    Const BaseFormatMessage As String = "Please enter dimensions of base (in mm) in first cell of first row, in the format 'Base Diameter x Height'"
    Private PicMaximised As Boolean = False
    Private ErrorValue As String = String.Empty

    ''' <summary>
    ''' InitializeComponent must run first so the designer's controls exist before anything uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' The components are released only during explicit disposal, not finalization, and
            ' only if a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
