' Builds per-group summary records from the prfvscas table and writes them to the file named by
' souborgrafprf(0). Each procedure first sorts the prfvscas columns by row 0 and then by row 2, so
' columns sharing both values sit next to each other. A group ends at the last column or where
' either value changes on the next column. Results go into an 8-row vstup array that grows in
' blocks of 1000 columns, is trimmed, written with zapsatSoubor, and raises error 75 when that
' call returns -1.
Imports DLLTOOLS.ClassConstants
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassIO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written to row 3 of each output record to tell the record kinds apart: grukMZASN for the
    ''' minimum volume, and the three grukMVEL fields for the mean, minimum and maximum.
    ''' </summary>
    Private grukMZASN As Object
    Private grukMVELPRUM As Object
    Private grukMVELMIN As Object
    Private grukMVELMAX As Object


    Public Sub NevyuziteObjemyNadrzi()
        Dim najObj As Object
        Dim ii, jj, vysledekZapisu, vstup(,) As Object
        prfvscas = raditPole2d(prfvscas, "0;2", "C;N", "A;A", LblUkN)
        ' Double.MaxValue means no "N" record has been seen yet in the current group, so a group
        ' without any "N" record emits nothing.
        najObj = Double.MaxValue
        ReDim vstup(7, -1)
        jj = -1
        For ii = 0 To UBound(prfvscas, 2)
            ' Only records flagged "N" on row 33 count towards the volume minimum. Once one has, the
            ' group end is also seen on a record flagged otherwise.
            If prfvscas(33, ii) = "N" OrElse najObj < Double.MaxValue Then
                If prfvscas(33, ii) = "N" AndAlso prfvscas(24, ii) < najObj Then najObj = prfvscas(24, ii)
                ' This group-end test depends on the sort above having made equal row-0/row-2
                ' pairs adjacent.
                If ii = UBound(prfvscas, 2) OrElse prfvscas(0, ii + 1) <> prfvscas(0, ii) OrElse
                                               prfvscas(2, ii + 1) <> prfvscas(2, ii) Then
                    If jj + 1 > UBound(vstup, 2) Then ReDim Preserve vstup(7, jj + 1000)
                    jj = jj + 1
                    vstup(0, jj) = grafMZANA
                    vstup(1, jj) = prfvscas(0, ii)
                    vstup(2, jj) = typobdR
                    vstup(3, jj) = grukMZASN
                    vstup(4, jj) = prfvscas(2, ii)
                    ' Row 2 minus one indexes rkodymesicu, so row 2 values are expected to start
                    ' at 1.
                    vstup(5, jj) = rkodymesicu(prfvscas(2, ii) - 1)
                    vstup(6, jj) = najObj
                    vstup(7, jj) = ""
                    najObj = Double.MaxValue
                End If
            End If
            ' Refreshes the progress label every 1000 columns; after the loop ii is one past the
            ' last column, so the label then shows the column count.
            If ii / 1000 = Math.Round(ii / 1000) Then LblUkN.Text = ii
        Next ii
        LblUkN.Text = ii
        ' Trims unused capacity; if no group was emitted, jj is still -1 and the array stays
        ' empty.
        ReDim Preserve vstup(7, jj)
        vysledekZapisu = zapsatSoubor(vstup, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
        If vysledekZapisu = -1 Then Err.Raise(75)
        ReDim vstup(7, -1)
    End Sub
    Public Sub MesicniVyrobaEnergie()
        Dim ukU, pocDNU, sumEN, minD, maxD, vstup(,) As Object
        Dim ii, prumD, vysledekZapisu
        prfvscas = raditPole2d(prfvscas, "0;2", "C;N", "A;A", LblUkN)
        ukU = -1
        pocDNU = 0
        sumEN = 0
        minD = Double.MaxValue
        maxD = Double.MinValue
        ReDim vstup(7, -1)
        For ii = 0 To UBound(prfvscas, 2)
            ' Non-numeric row-23 cells are skipped rather than counted as zero, so they affect
            ' neither the count nor min/max.
            If IsNumeric(prfvscas(23, ii)) Then
                pocDNU = pocDNU + 1
                sumEN = sumEN + prfvscas(23, ii)
                If prfvscas(23, ii) < minD Then minD = prfvscas(23, ii)
                If prfvscas(23, ii) > maxD Then maxD = prfvscas(23, ii)
            End If
            If ii = UBound(prfvscas, 2) OrElse prfvscas(0, ii + 1) <> prfvscas(0, ii) OrElse
                                           prfvscas(2, ii + 1) <> prfvscas(2, ii) Then
                If pocDNU > 0 Then ' alespon jeden den platny prutok
                    ' Example: row-23 values 2, 4 and 9 give a mean of 5, min 2 and max 9, written
                    ' as 5.000, 2.000 and 9.000.
                    prumD = sumEN / pocDNU
                    ' Reserves room for all three records of this group in one check before the
                    ' index is advanced three times.
                    If ukU + 3 > UBound(vstup, 2) Then ReDim Preserve vstup(7, ukU + 1000)
                    ukU = ukU + 1
                    vstup(0, ukU) = grafMVEL : vstup(1, ukU) = prfvscas(0, ii) : vstup(2, ukU) = typobdR
                    vstup(3, ukU) = grukMVELPRUM : vstup(4, ukU) = prfvscas(2, ii)
                    vstup(5, ukU) = rkodymesicu(prfvscas(2, ii) - 1)
                    vstup(6, ukU) = Format(prumD, "0.000") : vstup(7, ukU) = ""
                    ukU = ukU + 1
                    vstup(0, ukU) = grafMVEL : vstup(1, ukU) = prfvscas(0, ii) : vstup(2, ukU) = typobdR
                    vstup(3, ukU) = grukMVELMIN : vstup(4, ukU) = prfvscas(2, ii)
                    vstup(5, ukU) = rkodymesicu(prfvscas(2, ii) - 1)
                    vstup(6, ukU) = Format(minD, "0.000") : vstup(7, ukU) = ""
                    ukU = ukU + 1
                    vstup(0, ukU) = grafMVEL : vstup(1, ukU) = prfvscas(0, ii) : vstup(2, ukU) = typobdR
                    vstup(3, ukU) = grukMVELMAX : vstup(4, ukU) = prfvscas(2, ii)
                    vstup(5, ukU) = rkodymesicu(prfvscas(2, ii) - 1)
                    vstup(6, ukU) = Format(maxD, "0.000") : vstup(7, ukU) = ""
                End If
                ' Accumulators are reset even when the group had no numeric value, so the next
                ' group starts clean.
                sumEN = 0 : pocDNU = 0 : minD = Double.MaxValue : maxD = Double.MinValue
            End If
            If ii / 1000 = Math.Round(ii / 1000) Then LblUkN.Text = ii
        Next ii
        LblUkN.Text = ii
        ReDim Preserve vstup(7, ukU)
        vysledekZapisu = zapsatSoubor(vstup, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
        If vysledekZapisu = -1 Then Err.Raise(75)
        ' Releases the buffer once it has been written.
        ReDim vstup(7, -1)
    End Sub

End Class
