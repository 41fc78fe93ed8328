Public Class NewForm

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The base row is written as RepairBaseValue makes it, e.g. "Base 150x25mm".
        BaseText = "Base " & NumericUpDownDiameter.Value.ToString("0") & "x" & NumericUpDownHeight.Value.ToString("0") & "mm"
        NewFormCancel = False
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        NewFormCancel = True
        Me.Close()
    End Sub
End Class
