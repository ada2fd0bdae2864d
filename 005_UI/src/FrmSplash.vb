''' <summary>
''' Splash window that centers itself over FrmMain whenever it is activated while FrmMain is
''' visible, and hides on a click on itself or any of its labels. Pressing "A" toggles uiadmin,
''' hides the window, then calls setUlozit followed by konfiguraceNacist.
''' </summary>
Public Class FrmSplash
    Private Sub FrmSplash_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FrmMain.Visible Then
            ' With FrmMain at X=100 and 800 wide, and this form 400 wide, Left = 100 + 400 - 200 =
            ' 300.
            Me.Left = FrmMain.Location.X + FrmMain.Width / 2 - Me.Width / 2
            Me.Top = FrmMain.Location.Y + FrmMain.Height / 2 - Me.Height / 2
        End If
    End Sub

    Private Sub FrmSplash_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Only uppercase "A" matches.
        If e.KeyChar = "A" Then
            ' Any value other than "N" becomes "N".
            If uiadmin = "N" Then
                uiadmin = "Y"
            Else
                uiadmin = "N"
            End If
            Me.Hide()
            setUlozit()
            konfiguraceNacist(True, False, "")
        End If
    End Sub
    Private Sub FrmSplash_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Hide()
    End Sub

    Private Sub LblSplashSestaveni_Click(sender As Object, e As EventArgs) Handles LblSplashSestaveni.Click
        Me.Hide()
    End Sub

    Private Sub LblSpashApp_Click(sender As Object, e As EventArgs) Handles LblSpashApp.Click
        Me.Hide()
    End Sub

    Private Sub LblSplash_Click(sender As Object, e As EventArgs) Handles LblSplash.Click
        Me.Hide()
    End Sub

    Private Sub LblSplash2_Click(sender As Object, e As EventArgs) Handles LblSplash2.Click
        Me.Hide()
    End Sub
End Class
