''' <summary>
''' Lets the mouse move a control of the form by dragging it, and resize it by dragging its edges
''' or corners. Init joins the control's mouse events to this object; one object can serve several
''' controls, since only one is dragged at a time.
''' </summary>
Public Class MoveAndResizeVBcontrol
    'thickness of area considered to be border
    Private Const BorderWidth As Integer = 10
    'is mouse button down
    Private MouseDownFlag As Boolean
    'edges being dragged; None means the control is being moved
    Private Edges As AnchorStyles
    'screen position of the mouse and bounds of the control when the button was pressed
    Private InitialMouse As Point
    Private InitialBounds As Rectangle

    Public Sub Init(ByVal C As Control)
        AddHandler C.MouseDown, AddressOf Control_MouseDown
        AddHandler C.MouseMove, AddressOf Control_MouseMove
        AddHandler C.MouseUp, AddressOf Control_MouseUp
    End Sub

    Private Sub Control_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim C As Control = CType(sender, Control)
        MouseDownFlag = True
        Edges = GetEdges(C, e.X, e.Y)
        If Edges = AnchorStyles.None Then C.Cursor = Cursors.SizeAll
        InitialMouse = C.PointToScreen(e.Location)
        InitialBounds = C.Bounds
    End Sub

    ''' <summary>
    ''' While no button is held this only sets the cursor; after a left press it moves or resizes
    ''' the control until MouseUp. Screen positions are used, so moving the control does not change
    ''' the distance dragged.
    ''' </summary>
    Private Sub Control_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim C As Control = CType(sender, Control)
        If MouseDownFlag = False Then
            C.Cursor = GetCursor(GetEdges(C, e.X, e.Y))
            Exit Sub
        End If
        Dim diffX As Integer = C.PointToScreen(e.Location).X - InitialMouse.X
        Dim diffY As Integer = C.PointToScreen(e.Location).Y - InitialMouse.Y
        Dim R As Rectangle = InitialBounds
        If Edges = AnchorStyles.None Then
            R.Offset(diffX, diffY)
        Else
            If (Edges And AnchorStyles.Left) <> 0 Then R.X += diffX : R.Width -= diffX
            If (Edges And AnchorStyles.Right) <> 0 Then R.Width += diffX
            If (Edges And AnchorStyles.Top) <> 0 Then R.Y += diffY : R.Height -= diffY
            If (Edges And AnchorStyles.Bottom) <> 0 Then R.Height += diffY
        End If
        ' The size is kept at 1 or more each way.
        If R.Width > 0 And R.Height > 0 Then C.Bounds = R
    End Sub

    Private Sub Control_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        MouseDownFlag = False
        CType(sender, Control).Cursor = Cursors.Default
    End Sub

    Private Function GetEdges(ByVal C As Control, ByVal x As Integer, ByVal y As Integer) As AnchorStyles
        GetEdges = AnchorStyles.None
        If x < BorderWidth Then GetEdges = GetEdges Or AnchorStyles.Left
        If x > C.Width - BorderWidth Then GetEdges = GetEdges Or AnchorStyles.Right
        If y < BorderWidth Then GetEdges = GetEdges Or AnchorStyles.Top
        If y > C.Height - BorderWidth Then GetEdges = GetEdges Or AnchorStyles.Bottom
    End Function

    Private Function GetCursor(ByVal E As AnchorStyles) As Cursor
        Select Case E
            Case AnchorStyles.Left, AnchorStyles.Right
                Return Cursors.SizeWE
            Case AnchorStyles.Top, AnchorStyles.Bottom
                Return Cursors.SizeNS
            Case AnchorStyles.Left Or AnchorStyles.Top, AnchorStyles.Right Or AnchorStyles.Bottom
                Return Cursors.SizeNWSE
            Case AnchorStyles.None
                Return Cursors.Default
            Case Else
                Return Cursors.SizeNESW
        End Select
    End Function
End Class
