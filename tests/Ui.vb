Imports System.Collections.Concurrent
Imports System.Threading
Imports Segmented_Turning_Helper

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one long-lived thread, as the program runs on one: the program's default
''' form instances (My.Forms) belong to the thread that made them. While an action runs, a timer
''' hands each form that opens to the first handler that takes it; a message box that none takes is
''' answered No (or closed), and every message box's text is kept in Messages.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private Worker As Thread
    Private WithEvents DialogTimer As System.Windows.Forms.Timer
    Private ReadOnly Handlers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly Seen As New HashSet(Of Form)
    Friend App As TestApplication
    Public ReadOnly Messages As New List(Of String)
    Private TempFolderMade As Boolean

    Public Sub Run(ByVal A As Action)
        If Worker Is Nothing Then
            Worker = New Thread(Sub()
                                    DialogTimer = New System.Windows.Forms.Timer With {.Interval = 50}
                                    DialogTimer.Start()
                                    For Each Job In Work.GetConsumingEnumerable()
                                        Job()
                                    Next
                                End Sub)
            Worker.SetApartmentState(ApartmentState.STA)
            Worker.IsBackground = True
            Worker.Start()
        End If
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEvent(False)
        Work.Add(Sub()
                     Try
                         Messages.Clear()
                         A()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         Handlers.Clear()
                         Done.Set()
                     End Try
                 End Sub)
        Done.WaitOne()
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString, Failure)
    End Sub

    ''' <summary>The main form, made as My.Application makes it and shown, once for all tests.</summary>
    Public Function Main() As SegmentedTurningForm
        If App Is Nothing Then
            Segmented_Turning_Helper.My.MySettings.Default.LastProject = String.Empty
            App = New TestApplication
        End If
        Return App.Form
    End Function

    Public Sub OnDialog(ByVal Handler As Func(Of Form, Boolean))
        Handlers.Add(Handler)
    End Sub

    ''' <summary>Types Value into the form's first text or combo box, then clicks the button of that text.</summary>
    Public Function Answer(ByVal Value As String, ByVal ButtonText As String) As Func(Of Form, Boolean)
        Return Function(F)
                   Dim Button = F.Controls.OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = ButtonText)
                   If Button Is Nothing Then Return False
                   Dim Box = F.Controls.Cast(Of Control).FirstOrDefault(Function(C) TypeOf C Is TextBox OrElse
                       (TypeOf C Is ComboBox AndAlso CType(C, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   If Value IsNot Nothing Then Box.Text = Value
                   ' Mono's file dialog deadlocks when it closes while still making its thumbnails.
                   Dim Settled As Date = Now.AddMilliseconds(300)
                   Do While Now < Settled
                       Application.DoEvents()
                       Thread.Sleep(10)
                   Loop
                   Button.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Runs Act on the dialog of type T when it shows, then closes it through Act's own button.</summary>
    Public Function OnForm(Of T As Form)(ByVal Act As Action(Of T)) As Func(Of Form, Boolean)
        Return Function(F)
                   If Not TypeOf F Is T Then Return False
                   Act(CType(F, T))
                   Return True
               End Function
    End Function

    Private Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If Seen.Contains(F) OrElse Not F.Visible OrElse F Is App?.Form Then Continue For
            Seen.Add(F)
            Dim Shown As Form = F
            AddHandler F.VisibleChanged, Sub() If Not Shown.Visible Then Seen.Remove(Shown)
            AddHandler F.FormClosed, Sub() Seen.Remove(Shown)
            Dim IsMessage As Boolean = F.GetType.Name = "MessageBoxForm"
            If IsMessage Then Messages.Add(CStr(F.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F)))
            Dim Taken As Func(Of Form, Boolean) = Handlers.FirstOrDefault(Function(H) H(F))
            If Taken IsNot Nothing Then
                Handlers.Remove(Taken)
            ElseIf IsMessage Then
                F.DialogResult = DialogResult.No
            End If
        Next
    End Sub

    ''' <summary>File > New with the number of rings and the base, the save question answered No.</summary>
    Public Sub NewProject(ByVal Rings As Integer, Optional ByVal Diameter As Integer = 150, Optional ByVal Height As Integer = 25)
        OnDialog(OnForm(Of NewForm)(Sub(F)
                                        F.NumericUpDown1.Value = Rings
                                        F.NumericUpDownDiameter.Value = Diameter
                                        F.NumericUpDownHeight.Value = Height
                                        F.ButtonOK.PerformClick()
                                    End Sub))
        Main.mnuNew.PerformClick()
    End Sub

    ''' <summary>Types Value into a cell of the main grid as a user does: edit, type, leave.</summary>
    Public Sub Type(ByVal Row As Integer, ByVal Column As Integer, ByVal Value As String)
        With Main.DataGridView1
            .CurrentCell = .Rows(Row).Cells(Column)
            .BeginEdit(True)
            .EditingControl.Text = Value
            .EndEdit()
        End With
    End Sub

    ''' <summary>Raises the control's Click as a mouse click does.</summary>
    Public Sub Click(ByVal C As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    ''' <summary>Raises the control's mouse event of that name (OnMouseDown, OnMouseClick, ...) as the mouse does.</summary>
    Public Sub Mouse(ByVal C As Control, ByVal Handler As String, ByVal Button As MouseButtons, ByVal At As Point)
        GetType(Control).GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C,
            {New MouseEventArgs(Button, 1, At.X, At.Y, 0)})
    End Sub

    ''' <summary>Runs Act under the culture of that name, as a user's settings set it, then sets it back.</summary>
    Public Sub InCulture(ByVal Name As String, ByVal Act As Action)
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Name)
        Try
            Act()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As String
        Return CStr(Main.DataGridView1.Rows(Row).Cells(Column).Value)
    End Function

    ''' <summary>A new file name in a folder of the tests' own, which the file dialogs list quickly.</summary>
    Public Function TempFile(ByVal Extension As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "SegmentedTurningTests")
        If Not TempFolderMade AndAlso Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        TempFolderMade = True
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, Guid.NewGuid.ToString("N") & Extension)
    End Function
End Module

''' <summary>Starts the program's main form as My.Application does when the program runs.</summary>
Friend Class TestApplication
    Inherits Segmented_Turning_Helper.My.MyApplication

    Friend ReadOnly Form As SegmentedTurningForm
    ''' <summary>The first cell of each row, as Load left the grid.</summary>
    Friend ReadOnly StartRows As List(Of String)

    Sub New()
        OnCreateMainForm()
        Form = CType(MainForm, SegmentedTurningForm)
        Form.Show()
        Application.DoEvents()
        StartRows = Form.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(0).Value)).ToList
    End Sub
End Class
