''' <summary>
''' Splash window showing the program name and version. It is centred over FrmParams when that form
''' is visible, and a click on it or on either label hides it.
''' </summary>
Public Class FrmSplash


    Private Sub FrmSplash_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If FrmParams.Visible Then
            ' For example, FrmParams at X 100 and width 800 with a splash width of 400 gives Left
            ' 300.
            Left = CInt(FrmParams.Location.X + FrmParams.Width / 2 - Width / 2)
            Top = CInt(FrmParams.Location.Y + FrmParams.Height / 2 - Height / 2)
        End If

    End Sub

    Private Sub FrmSplash_Click(sender As Object, e As EventArgs) Handles Me.Click
        Hide()
    End Sub

    Private Sub LblSplashApp_Click(sender As Object, e As EventArgs) Handles LblSplashApp.Click
        Hide()
    End Sub

    Private Sub LblSplash_Click(sender As Object, e As EventArgs) Handles LblSplash.Click
        Hide()
    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblSplashApp.Text = FrmMain.prgfullname & " " & FrmMain.prgverze
    End Sub
End Class
