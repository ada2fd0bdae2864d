''' <summary>
''' Shows one file in its own window: a PDF in the PdfView control, sized to a portrait page and
''' placed against the right edge of the screen, or any other file as text in a half-screen
''' TextView. The shared fileView method builds, sizes and shows each window, modally or not, and
''' hands the file to Process.Start if anything throws. Dragging the header label moves the window,
''' and dragging the resize label resizes it; both gestures use a flag that is set on MouseDown and
''' cleared on MouseUp.
''' </summary>
Public Class FrmFileView

    Dim drag As Boolean
    Dim rs As Boolean
    ''' <summary>
    ''' The move and resize gestures share this pair of offsets; each MouseDown overwrites them.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    Public Shared fileviewstripeimage As Image = Nothing
    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' This is the cursor's offset from the top-left corner, so the grabbed point stays under
        ' the cursor: cursor X 500 with Left 400 gives 100, and moving the cursor to 650 sets Left
        ' to 550.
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

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Here the offset is measured from the width and height, so the size changes by exactly as
        ' much as the cursor moves.
        mousex = Cursor.Position.X - Me.Width
        mousey = Cursor.Position.Y - Me.Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove

        If rs Then
            Me.Height = Cursor.Position.Y - mousey
            Me.Width = Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    Private Sub FrmFileView_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Keeps the header caption in step with the form's Text, which fileView sets.
        Me.LblHead.Text = Me.Text()
    End Sub


    Private Sub FrmFileView_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' fileView puts the caret at the end of the text, so this scrolls to the last line once
        ' the window is on screen.
        If TextView.Visible = True Then TextView.ScrollToCaret()
        Me.SplitContainerHead.SplitterDistance = Me.SplitContainerHead.Width
    End Sub

    Public Shared Sub fileView(nadpis As String, soubor As String, cekat As Boolean, parentform As Form)

        ' A missing file gets a critical message box and no window.
        If Not IO.File.Exists(soubor) Then

            FrmMsgBox.zprava(nadpis, "Soubor " & soubor & " nebyl nalezen !", False, False, "CRITICAL")


        Else

            Try

                Dim fw As New Global.DLLTOOLS.FrmFileView
                If fileviewstripeimage IsNot Nothing Then fw.LblHead.Image = fileviewstripeimage
                fw.Text = nadpis

                ' Matches the extension ".pdf", ignoring case.
                If LCase(IO.Path.GetExtension(soubor)) = ".pdf" Then

                    fw.TextView.Visible = False
                    fw.PdfView.Visible = True
                    fw.PdfView.Dock = DockStyle.Fill
                    fw.Height = Screen.FromControl(parentform).WorkingArea.Height
                    ' The width is the viewer's height times 210/297, plus the width the form adds
                    ' around the viewer; an 891-pixel viewer gives 630 plus that margin.
                    fw.Width = fw.PdfView.Height * 210 / 297 + (fw.Width - fw.PdfView.Width)

                    fw.Left = Screen.FromControl(parentform).WorkingArea.Left + Screen.FromControl(parentform).WorkingArea.Width - fw.Width
                    fw.Top = 1
                    ' Manual keeps the right-aligned Left and the Top set above.
                    fw.StartPosition = FormStartPosition.Manual
                    fw.PdfView.LoadFile(soubor)

                Else

                    fw.PdfView.Visible = False
                    fw.TextView.Visible = True
                    fw.TextView.Dock = DockStyle.Fill
                    fw.Width = Screen.FromControl(parentform).WorkingArea.Width * 0.5
                    fw.Height = Screen.FromControl(parentform).WorkingArea.Height * 0.5
                    fw.StartPosition = FormStartPosition.CenterScreen
                    ' A multiline TextBox breaks lines only on CRLF, so bare LF endings are
                    ' widened; CRLF endings are first made LF so they do not become CR CR LF.
                    fw.TextView.Text = Replace(Replace(My.Computer.FileSystem.ReadAllText(soubor, System.Text.Encoding.Default), vbCrLf, vbLf), vbLf, vbCrLf)
                    fw.TextView.SelectionStart = fw.TextView.Text.Length
                    fw.TextView.SelectionLength = 0

                End If

                ' A modal window is disposed here after it closes; a non-modal one stays in the
                ' taskbar.
                If cekat Then
                    fw.ShowInTaskbar = False
                    fw.ShowDialog()
                    fw.Dispose()
                Else
                    fw.ShowInTaskbar = True
                    fw.Show()
                End If

            Catch ex As Exception

                ' When waiting was requested, this blocks until the started process exits; a
                ' Nothing result skips the wait.
                Dim prc = System.Diagnostics.Process.Start(soubor, 1)
                If cekat AndAlso prc IsNot Nothing Then prc.WaitForExit()

            End Try

        End If

    End Sub
End Class
