''' <summary>
''' Asks for one grid column and a value for it, and hands them back through the shared ColumnName,
''' ColumnValue and CancelColumValue. Cancel stays True unless OK is pressed with a column chosen.
''' </summary>
Public Class SetColumnValueForm

    Private Sub SetColumnValueForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CancelColumValue = True
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Nothing chosen counts as Cancel.
        If ColumnComboBox.SelectedIndex < 0 Then Exit Sub
        ColumnName = ColumnComboBox.Text
        ColumnValue = ValueTextBox.Text.Trim
        CancelColumValue = False
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        CancelColumValue = True
        Me.Close()
    End Sub
End Class
