' Lets the user choose the data folder of the task being solved and then close the form, either
' keeping the chosen path or clearing it. Menu items open the licence and help PDFs from the
' application folder, show the splash form, or open the run log through FrmFileView. The log's
' location comes from the config file whose path the form's Tag must hold, combined with the
' folder in TxtData. Dragging the header label moves the borderless form using the cursor offset
' stored on mouse-down.
Imports DLLTOOLS

Public Class FrmParams
    ''' <summary>
    ''' Refilled from Tag on every log request, so Tag must hold the config path before that menu is
    ''' used.
    ''' </summary>
    Dim souborcfg As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

#Region "LOKALNI MENU HLAVIČKY"
    Private Sub MenuLNLic_Click(sender As Object, e As EventArgs) Handles MenuLNLic.Click
        Dim soubor = Application.StartupPath & "\licence.pdf"
        FrmFileView.fileView(MenuLNLic.Text, soubor, False, Me)
    End Sub

    Private Sub MenuLNOap_Click(sender As Object, e As EventArgs) Handles MenuLNOap.Click
        FrmSplash.Show()
    End Sub

    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        Dim soubor = Application.StartupPath & "\prgsimul.pdf"
        FrmFileView.fileView(MenuLNNap.Text, soubor, False, Me)
    End Sub
#End Region

#Region "PANEL KOMUNIKACE"
    Private Sub KonecToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonecToolStripMenuItem.Click
        ' The folder path is discarded here, while Spustit closes with TxtData untouched.
        TxtData.Text = ""
        Me.Close()
    End Sub

    Private Sub SpustitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpustitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TxtData_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData.MouseClick
        ' The dialog opens at the current path; on cancel TxtData keeps its value.
        FolderBrowserDialog.SelectedPath = TxtData.Text
        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"
        Dim vysledek = FolderBrowserDialog.ShowDialog()
        If vysledek = MsgBoxResult.Ok Then TxtData.Text = FolderBrowserDialog.SelectedPath
    End Sub
#End Region

#Region "LOKALNI MENU SESTAVY"
    Private Sub MenuLULog_Click(sender As Object, e As EventArgs) Handles MenuLULog.Click
        ' Errors do not stop this handler, so a line with fewer than three fields leaves soub at
        ' its earlier value, and if no line matches, soub stays unset yet is still passed to
        ' fileView.
        On Error Resume Next
        souborcfg = Tag

        Dim radek, polozky, soub
        If Not IO.File.Exists(souborcfg) Then
            FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False, "CRITICAL")
            Exit Sub
        End If
        ' File number 1 is fixed here, so FileClose below must run to release it.
        FileOpen(1, souborcfg, OpenMode.Input)
        If Err.Number <> 0 Then FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze otevřít !", False, False, "CRITICAL") : Exit Sub
        Do While Not EOF(1)
            radek = LineInput(1)
            polozky = Split(radek, "#")
            ' A line such as FILE#@LOG#run.log gives polozky(2) = "run.log" and the path <data
            ' folder>\run.log. The prefix must start the line, case ignored; a later match
            ' overrides an earlier one.
            If InStr(radek, "FILE#@LOG#", CompareMethod.Text) = 1 Then soub = TxtData.Text & "\" & polozky(2)
        Loop
        FileClose(1)
        FrmFileView.fileView(MenuLULog.Text, soub, True, Me)
    End Sub
#End Region

#Region "FORM"

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so switching buttons runs the routine from
    ''' both handlers.
    ''' </summary>
    Private Sub RBVypZ_CheckedChanged(sender As Object, e As EventArgs) Handles RBVypZ.CheckedChanged
        nastaveniFormulare()
    End Sub

    Private Sub RBVypT_CheckedChanged(sender As Object, e As EventArgs) Handles RBVypT.CheckedChanged
        nastaveniFormulare()

    End Sub

    Private Sub nastaveniFormulare()
        If RBVypZ.Checked Then

        Else

        End If


    End Sub
#End Region

#Region "PRESOUVANI FORMULARE"

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Cursor offset from the form corner: form Left 100, cursor X 130 gives mousex 30; cursor
        ' at 200 then sets Left to 170.
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

#End Region
End Class
