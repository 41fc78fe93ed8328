Imports System.Drawing
Imports System.Windows.Forms

Public Class RichPanel
    Inherits Panel

    'will store current cursor
    Private CurrentCursor As Cursor
    'is control being moved
    Private MoveFlag As Boolean
    'is mouse button down
    Private MouseDownFlag As Boolean
    'mouse coordinates when the button was pressed
    Private InitialMouseX As Integer
    Private InitialMouseY As Integer
    'width and height when the button was pressed
    Private InitialWidth As Integer
    Private InitialHeight As Integer
    'what type of stretching is being done
    Private Enum Borders
        Left
        Right
        Top
        Bottom
        None
        LeftAndTopDiagonal
        LeftAndBottomDiagonal
        RightAndTopDiagonal
        RightAndBottomDiagonal
    End Enum
    Private ResizeType As Borders
    Private _Stretch As Boolean

    Property Stretch() As Boolean
        Get
            Return _Stretch
        End Get
        Set(ByVal value As Boolean)
            _Stretch = value
        End Set
    End Property

    Private Sub RichPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'mouse is down
            MouseDownFlag = True
            'not moving yet
            MoveFlag = False
            ' Only the left button starts a drag, but MouseUp clears the flags for any button.
            ResizeType = GetBorder(Me, e.X, e.Y)
            'set cursor icon
            Select Case ResizeType
                Case Borders.Left
                    Me.Cursor = Cursors.SizeWE
                Case Borders.Top
                    Me.Cursor = Cursors.SizeNS
                Case Borders.Right
                    Me.Cursor = Cursors.SizeWE
                Case Borders.Bottom
                    Me.Cursor = Cursors.SizeNS
                Case Borders.RightAndTopDiagonal
                    Me.Cursor = Cursors.SizeNESW
                Case Borders.RightAndBottomDiagonal
                    Me.Cursor = Cursors.SizeNWSE
                Case Borders.LeftAndTopDiagonal
                    Me.Cursor = Cursors.SizeNWSE
                Case Borders.LeftAndBottomDiagonal
                    Me.Cursor = Cursors.SizeNESW
                Case Else
                    'if it's not a resize
                    MoveFlag = True
                    ' The cursor is saved only when a move starts. Hovering outside the borders
                    ' and MouseUp both restore this saved value.
                    CurrentCursor = Me.Cursor
                    Me.Cursor = Cursors.SizeAll
            End Select
            InitialMouseX = e.X
            InitialMouseY = e.Y
            InitialWidth = Me.Width
            InitialHeight = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' While no button is held this only updates the cursor; after a left press it moves or resizes
    ''' the panel until MouseUp.
    ''' </summary>
    Private Sub RichPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim diffX As Integer
        Dim diffY As Integer

        If MouseDownFlag = False Then
            'if mouse is just being moved
            ResizeType = GetBorder(Me, e.X, e.Y)
            Select Case ResizeType
                Case Borders.Left
                    Me.Cursor = Cursors.SizeWE
                Case Borders.Top
                    Me.Cursor = Cursors.SizeNS
                Case Borders.Right
                    Me.Cursor = Cursors.SizeWE
                Case Borders.Bottom
                    Me.Cursor = Cursors.SizeNS
                Case Borders.RightAndTopDiagonal
                    Me.Cursor = Cursors.SizeNESW
                Case Borders.RightAndBottomDiagonal
                    Me.Cursor = Cursors.SizeNWSE
                Case Borders.LeftAndTopDiagonal
                    Me.Cursor = Cursors.SizeNWSE
                Case Borders.LeftAndBottomDiagonal
                    Me.Cursor = Cursors.SizeNESW
                Case Else
                    Me.Cursor = CurrentCursor
            End Select
        Else
            'mouse was pressed and is being moved
            diffX = e.X - InitialMouseX
            diffY = e.Y - InitialMouseY
            If ResizeType = Borders.None Then
                'moving
                If MoveFlag = True Then
                    ' For example, pressed at x 30, the pointer moves 5 right, so e.X is 35 and
                    ' Left grows by 5; the pointer is then at local x 30 again.
                    Me.Left = Me.Left + diffX
                    Me.Top = Me.Top + diffY
                End If
            Else
                'resizing
                Select Case ResizeType

                    Case Borders.Left
                        ' The left edge follows the pointer, so the step is applied to the current
                        ' Width, not InitialWidth. For example, with width 100 and a press at x 3,
                        ' moving 4 left gives e.X -1, so Left drops by 4 and Width becomes 104.
                        If Me.Width - diffX > 0 Then
                            Me.Left = Me.Left + diffX
                            Me.Width = Me.Width - diffX
                        End If
                    Case Borders.Right
                        ' The panel origin stays put here, so diffX accumulates from the press and
                        ' is added to InitialWidth. The check keeps the width at 1 or more.
                        If InitialWidth + diffX > 0 Then
                            Me.Width = InitialWidth + diffX
                        End If
                    Case Borders.Top
                        ' Same as the left edge, applied to Top and Height.
                        If Me.Height - diffY > 0 Then
                            Me.Top = Me.Top + diffY
                            Me.Height = Me.Height - diffY
                        End If
                    Case Borders.Bottom
                        If InitialHeight + diffY > 0 Then
                            Me.Height = InitialHeight + diffY
                        End If
                    Case Borders.RightAndTopDiagonal
                        If InitialWidth + diffX > 0 Then
                            Me.Width = InitialWidth + diffX
                        End If
                        If Me.Height - diffY > 0 Then
                            Me.Top = Me.Top + diffY
                            Me.Height = Me.Height - diffY
                        End If
                    Case Borders.RightAndBottomDiagonal
                        If InitialWidth + diffX > 0 Then
                            Me.Width = InitialWidth + diffX
                        End If
                        If InitialHeight + diffY > 0 Then
                            Me.Height = InitialHeight + diffY
                        End If
                    Case Borders.LeftAndTopDiagonal
                        If Me.Width - diffX > 0 Then
                            Me.Left = Me.Left + diffX
                            Me.Width = Me.Width - diffX
                        End If
                        If Me.Height - diffY > 0 Then
                            Me.Top = Me.Top + diffY
                            Me.Height = Me.Height - diffY
                        End If
                    Case Borders.LeftAndBottomDiagonal
                        If Me.Width - diffX > 0 Then
                            Me.Left = Me.Left + diffX
                            Me.Width = Me.Width - diffX
                        End If
                        If InitialHeight + diffY > 0 Then
                            Me.Height = InitialHeight + diffY
                        End If
                End Select
            End If

        End If

    End Sub

    Private Sub RichPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        'not moving
        MoveFlag = False
        'mouse is no longer down
        MouseDownFlag = False
        Me.Cursor = CurrentCursor
    End Sub

    Private Function GetBorder(ByVal C As Control, ByVal x As Integer, ByVal y As Integer) As Borders
        'if resizing is disabled
        If Not _Stretch Then
            Return Borders.None
        End If

        'thickness of area considered to be border
        Dim borderWidth As Integer = 10


        ' Corners are tested before edges, so a point in both zones counts as a diagonal resize.
        Dim cornerWidth As Integer = 20
        'rectangle that holds the bottom right side of the control
        Dim br As New Rectangle(C.Width - (cornerWidth \ 2), C.Height - (cornerWidth \ 2), cornerWidth, cornerWidth)
        'rectangle that holds the top left corner of the control
        Dim tl As New Rectangle(0, 0, cornerWidth, cornerWidth)
        'rectangle that holds the top right corner of the control
        Dim tr As New Rectangle(C.Width - (cornerWidth \ 2), 0, cornerWidth, cornerWidth)
        'rectangle that holds the bottom left corner of the control
        Dim bl As New Rectangle(0, C.Height - (cornerWidth \ 2), cornerWidth, cornerWidth)

        'is mouse in bottom right corner?
        If br.Contains(New Point(x, y)) Then
            Return Borders.RightAndBottomDiagonal
        End If
        'is mouse in top left corner
        If tl.Contains(New Point(x, y)) Then
            Return Borders.LeftAndTopDiagonal
        End If
        'is mouse in top right corner
        If tr.Contains(New Point(x, y)) Then
            Return Borders.RightAndTopDiagonal
        End If
        'is mouse in bottom left corner
        If bl.Contains(New Point(x, y)) Then
            Return Borders.LeftAndBottomDiagonal
        End If

        'if not, then the line up and down the control
        'are they on the far left?
        If x < borderWidth Then
            Return Borders.Left
        End If
        'are they on the far right?
        If x > C.Width - borderWidth And x <= C.Width Then
            Return Borders.Right
        End If
        'are they on the far top?
        If y < borderWidth Then
            Return Borders.Top
        End If
        'or the far bottom?
        If y > C.Height - borderWidth And y <= C.Height Then
            Return Borders.Bottom
        End If
        Return Borders.None
    End Function

    Sub New()
        'control begins in a non-moving state
        MoveFlag = False
        'control begins with mouse up\unclicked
        MouseDownFlag = False
        'begin without a resize state
        ResizeType = Borders.None

    End Sub

End Class
