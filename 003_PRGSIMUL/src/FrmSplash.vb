''' <summary>
''' Splash form showing FrmMain's program name and version, centred over FrmParams whenever
''' activated while that form is visible, and hidden by a click.
''' </summary>
Public Class FrmSplash
    Private Sub FrmSplash_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'position
        If FrmParams.Visible Then
            ' E.g. X 100, FrmParams width 400, own width 200 gives Left 200.
            Me.Left = FrmParams.Location.X + FrmParams.Width / 2 - Me.Width / 2
            Me.Top = FrmParams.Location.Y + FrmParams.Height / 2 - Me.Height / 2
        End If
    End Sub

    Private Sub FrmSplash_Click(sender As Object, e As EventArgs) Handles Me.Click
        Hide()
    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblSplashApp.Text = FrmMain.prgfullname & " " & FrmMain.prgverze
    End Sub
End Class
