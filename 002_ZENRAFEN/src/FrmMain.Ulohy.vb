' Provides task-file operations and window handling for the main form. The comparison viewer opens
' the standard comparison result file, or shows a critical message when that file is missing.
' ulohaRemove reads a delimited task file into a column-by-row array and writes back only the rows
' it keeps. For a table, it also drops main-task rows that no other task reproduces. The label
' handlers repaint the form while progress text changes, and let the header label minimise, close
' and drag the window.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Sub ulohaCompareZobrazit()

        If IO.File.Exists(souborcomp) Then
            DLLTOOLS.FrmFileView.fileView(FrmParams.MenuLUStd.Text, souborcomp, True, Me)
        Else
            DLLTOOLS.FrmMsgBox.zprava(prgfullname, "Soubor výsledků standardního porovnání úloh nebyl nalezen !", False, False, "CRITICAL")
        End If

    End Sub

    ''' <summary>
    ''' Returns ERR when the file yields no columns, and OK otherwise after writing the kept rows
    ''' back. bloky is indexed as (column, row).
    ''' </summary>
    Public Function ulohaRemove(soubor As String, uloha As String, hlavniuloha As String, tabulka As String, typporovnani As String) As String

        Dim i, j, k As Object

        'stávající hlavička.
        Dim hlavicka As Object = DLLTOOLS.ClassIO.nacistHlavicku(soubor)
        ' One C per header column, so the type list has the same column count as the header.
        Dim poleHlavicka() As Object = Split(hlavicka, odd)
        For i = 0 To UBound(poleHlavicka)
            poleHlavicka(i) = "C"
        Next
        Dim typy As Object = Join(poleHlavicka, odd)

        Dim bloky As Object = DLLTOOLS.ClassIO.nacistSoubor(soubor, hlavicka, typy, odd, -1, LblUkN)

        If UBound(bloky) = -1 Then Return "ERR"

        Dim req(), radek As Object
        ' When several entries match, the last one wins. Field 8 holds semicolon-separated flags,
        ' and Y marks a column that is compared.
        For i = 0 To UBound(ulohasoubory, 2)
            If ulohasoubory(6, i) = tabulka Then req = Split(ulohasoubory(8, i), ";")
        Next

        ' Sizes req so that req(i - 3) flags column i. Columns 0 to 2 hold the task, the task type
        ' and the difference type and are never compared.
        ReDim Preserve req(UBound(bloky) - 3)

        'zápis záhlaví
        DLLTOOLS.ClassIO.zapsatHlavicku(soubor, odd, hlavicka)

        ' The rows are appended after the header line written just above, taken from the copy
        ' already loaded in bloky.
        Dim cislosouboru As Object = FreeFile()
        FileOpen(cislosouboru, soubor, OpenMode.Append)

        Dim pridat As Object
        For j = 0 To UBound(bloky, 2)
            pridat = False
            If tabulka = Nothing Then
                If bloky(0, j) <> uloha Then
                    pridat = True
                End If
            Else
                ' Without RZA, the main task's rows fall through to the ElseIf. With RZA, they are
                ' kept like any row that is not of the removed task.
                If bloky(0, j) <> uloha And (bloky(0, j) <> hlavniuloha Or typporovnani = "RZA") Then
                    pridat = True
                ElseIf bloky(0, j) = hlavniuloha Then
                    ' A main-task row is kept only if some row of a third task equals it on every
                    ' Y-flagged column. GoTo 100 moves on to the next candidate at the first
                    ' mismatch.
                    For k = 0 To UBound(bloky, 2)
                        If bloky(0, k) <> hlavniuloha And bloky(0, k) <> uloha Then
                            For i = 3 To UBound(bloky)
                                If req(i - 3) = "Y" Then
                                    If bloky(i, k) <> bloky(i, j) Then GoTo 100
                                End If
                            Next
                            pridat = True
                            Exit For
                        End If
100:
                    Next
                End If
            End If
            If pridat = True Then
                radek = bloky(0, j)
                For i = 1 To UBound(bloky)
                    radek = radek & odd & bloky(i, j)
                Next
                PrintLine(cislosouboru, radek)
            End If
        Next

        FileClose(cislosouboru)

        Return "OK"

    End Function

    ''' <summary>
    ''' Processes pending messages and repaints, so progress text written during long loads shows at
    ''' once.
    ''' </summary>
    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        Application.DoEvents()
        Refresh()
    End Sub

    Private Sub LblUkN_TextChanged(sender As Object, e As EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
        Refresh()
    End Sub

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeps the cursor's offset inside the form. For example, Left 100 and cursor X 130 give
        ' 30, so a cursor X of 200 moves Left to 170.
        mousex = Cursor.Position.X - Left
        mousey = Cursor.Position.Y - Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Top = Cursor.Position.Y - mousey
            Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Text
    End Sub
End Class
