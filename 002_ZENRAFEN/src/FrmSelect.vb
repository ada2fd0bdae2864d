''' <summary>
''' Selection dialog that closes on OK or Cancel; Cancel clears the list selection to -1.
''' </summary>
Public Class FrmSelect

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        LBoxUlo.SelectedIndex = -1
        Close()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Close()
    End Sub
End Class
