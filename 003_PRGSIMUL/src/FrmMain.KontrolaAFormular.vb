' Validates time-series arrays before computation and drives the main form's custom window frame.
' KontrolaCasoveRady scans the records and returns a message for the first bad one, or an empty
' string when every record passes. The header label handlers share the drag flag and the cursor
' offset fields: mouse down sets them, mouse move uses them and mouse up clears them, so the form
' can be moved by its header. Other handlers minimise, close, repaint progress labels and copy the
' form caption into the header.
Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' pole is indexed (column, record), and column 0 holds the object identifier shown in
    ''' messages. srok through shodnota are column indexes, and a sopakovani of -1 turns off the
    ''' repeat-flag check. krok decides which time columns must be numeric: "M" needs year and
    ''' month, "D" adds day, and "H" adds hour.
    ''' </summary>
    Function KontrolaCasoveRady(ByVal pole As Object, ByVal krok As Object, ByVal nazevtabulky As Object, ByVal srok As Object, ByVal smesic As Object, ByVal sden As Object,
                                ByVal shodina As Object, ByVal shodnota As Object, ByVal sopakovani As Object) As Object
        KontrolaCasoveRady = ""
        ' The checks form one ElseIf chain, so each record reports at most one fault, tried in
        ' order: time columns, then value, then repeat flag. For example, krok "D" with month "x"
        ' gives the time-stamp message, and the value is never checked.
        For i As Object = 0 To UBound(pole, 2)
            If krok = "M" And (Not IsNumeric(pole(srok, i)) Or Not IsNumeric(pole(smesic, i))) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - nesprávný časový údaj záznamu nebo časový údaj záznamu neodpovídá časovému kroku výpočtu " & krok & " (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i) & ", den " & pole(sden, i)
            ElseIf krok = "D" And (Not IsNumeric(pole(srok, i)) Or Not IsNumeric(pole(smesic, i)) Or Not IsNumeric(pole(sden, i))) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - nesprávný časový údaj záznamu nebo časový údaj záznamu neodpovídá časovému kroku výpočtu " & krok & " (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i) & ", den " & pole(sden, i)
            ElseIf krok = "H" And (Not IsNumeric(pole(srok, i)) Or Not IsNumeric(pole(smesic, i)) Or Not IsNumeric(pole(sden, i)) Or Not IsNumeric(pole(shodina, i))) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - nesprávný časový údaj záznamu nebo časový údaj záznamu neodpovídá časovému kroku výpočtu " & krok & " (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i) & ", hodina " & pole(shodina, i)
            ElseIf krok = "M" And Not IsNumeric(pole(shodnota, i)) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - chybějící nebo nenumerické hodnoty (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i)
            ElseIf krok = "D" And Not IsNumeric(pole(shodnota, i)) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - chybějící nebo nenumerické hodnoty (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i)
            ElseIf krok = "H" And Not IsNumeric(pole(shodnota, i)) Then
                KontrolaCasoveRady = "Chyba v datech časové řady - chybějící nebo nenumerické hodnoty (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i) & ", hodina " & pole(shodina, i)
            ElseIf sopakovani > -1 AndAlso pole(sopakovani, i) <> anoneAno AndAlso pole(sopakovani, i) <> anoneNe Then
                KontrolaCasoveRady = "Chyba v datech časové řady - neplatná hodnota opakování hodnoty """ & pole(sopakovani, i) & """ (" & nazevtabulky & ") !" & Chr(10) & "Chyba: objekt " & pole(0, i) & ", rok " & pole(srok, i) & ", měsíc " & pole(smesic, i) & ", den " & pole(sden, i) & ", hodina " & pole(shodina, i)
            End If
            ' The scan stops at the first failing record, so later faults are not reported.
            If KontrolaCasoveRady <> "" Then Exit For
        Next i
    End Function

    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        ' DoEvents runs queued messages and Refresh repaints, so new progress text appears even
        ' while long work holds the UI thread.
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
        ' Saves the cursor's offset from the form's top-left corner, so MouseMove keeps the same
        ' grip point while dragging.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag = True Then
            Top = Windows.Forms.Cursor.Position.Y - mousey
            Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        ' Keeps the header label in step with the form caption.
        LblHead.Text = Text
    End Sub

End Class
