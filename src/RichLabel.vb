''' <summary>
''' A label that the mouse can move and resize, as a RichPanel can. The form shows the grid's
''' quick help in one.
''' </summary>
Public Class RichLabel
    Inherits Label

    Private MoveAndResize As New MoveAndResizeVBcontrol

    Sub New()
        MoveAndResize.Init(Me)
    End Sub

End Class
