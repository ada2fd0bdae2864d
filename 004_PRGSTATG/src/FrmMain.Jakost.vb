' Computes summary statistics for groups of quality measurements and builds chart rows for time
' series, sending each result array to a file through zapsatSoubor. StatistikaJakost sorts the
' series it is given so that each indicator and identifier group (or each group and year) is
' contiguous with its values in order. It then emits six statistic rows per group, using percentil
' on the same sorted array with the group's last index and size. CasoveRadyJakost works on the
' form-level prfcasj array and writes its rows in batches. In both methods a write result of -1
' raises runtime error 75.
Imports DLLTOOLS
Partial Public Class FrmMain ' hlavni formular
    Inherits Form
    Public Sub StatistikaJakost(ByRef rada As Object(,), sloupecid As Object, sloupecuk As Object, sloupechodnota As Object, vystupnisoubor() As Object, sloupecrok As Object, jednotliveroky As Object)
        Dim vystup(6, -1) As Object, i As Integer, poc As Integer, j As Object, obdobi As String
        Dim soucet As Double
        If jednotliveroky = True Then
            rada = raditPole2d(rada, sloupecuk & ";" & sloupecid & ";" & sloupecrok & ";" & sloupechodnota, "C;C;N;N", "A;A;A;A", LblUkN)
        Else
            rada = raditPole2d(rada, sloupecuk & ";" & sloupecid & ";" & sloupechodnota, "C;C;N", "A;A;A", LblUkN)
        End If
        ' j is the last filled output column, and -1 means none yet. An empty input leaves j at
        ' -1, so the trim below gives an array with no columns.
        j = -1
        For i = 0 To UBound(rada, 2)
            ' A new group starts at the first row, or when the indicator, the identifier or (in
            ' per-year mode) the year differs from the previous row. OrElse stops i - 1 from being
            ' read at i = 0.
            If (i = 0) OrElse (rada(sloupecuk, i) <> rada(sloupecuk, i - 1)) OrElse (rada(sloupecid, i) <> rada(sloupecid, i - 1)) OrElse (jednotliveroky = True AndAlso rada(sloupecrok, i) <> rada(sloupecrok, i - 1)) Then
                soucet = rada(sloupechodnota, i)
                poc = 1
            Else
                soucet = soucet + rada(sloupechodnota, i)
                poc = poc + 1
            End If
            ' This is true on a group's last row, where the next row belongs to another group or
            ' this is the final row. AndAlso stops i + 1 from being read past the end.
            If ((i < UBound(rada, 2)) AndAlso ((rada(sloupecuk, i + 1) <> rada(sloupecuk, i)) Or (rada(sloupecid, i + 1) <> rada(sloupecid, i)) Or (jednotliveroky = True AndAlso rada(sloupecrok, i + 1) <> rada(sloupecrok, i)))) Or (i = UBound(rada, 2)) Then ' vystup statistik
                ' Each group adds six columns, so growing by 1000 whenever fewer than ten free
                ' columns remain keeps every write in range.
                If UBound(vystup, 2) < j + 10 Then
                    ReDim Preserve vystup(UBound(vystup, 1), UBound(vystup, 2) + 1000)
                End If
                If jednotliveroky = True Then
                    obdobi = "Rok " & rada(sloupecrok, i)
                Else
                    obdobi = "Celá řada"
                End If

                j = j + 1
                vystup(0, j) = statKONCPOC
                vystup(1, j) = rada(sloupecid, i) 'kat_id
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                vystup(5, j) = poc
                vystup(6, j) = ""
                j = j + 1
                vystup(0, j) = statKONCMIN
                vystup(1, j) = rada(sloupecid, i)
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                ' The group spans indexes i - poc + 1 to i; for example, poc = 3 at i = 7 puts the
                ' minimum at index 5.
                vystup(5, j) = rada(sloupechodnota, i - poc + 1)
                vystup(6, j) = ""
                j = j + 1
                vystup(0, j) = statKONCMAX
                vystup(1, j) = rada(sloupecid, i)
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                vystup(5, j) = rada(sloupechodnota, i)
                vystup(6, j) = ""
                j = j + 1
                vystup(0, j) = statKONCPRU
                vystup(1, j) = rada(sloupecid, i)
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                ' Example: the values 2, 3 and 7 give soucet 12 and poc 3, so the mean is 4.
                vystup(5, j) = Math.Round(soucet / poc, 3, MidpointRounding.AwayFromZero)
                vystup(6, j) = ""
                j = j + 1
                vystup(0, j) = statKONCMED
                vystup(1, j) = rada(sloupecid, i)
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                vystup(5, j) = percentil(50, poc, rada, sloupechodnota, i)
                vystup(6, j) = ""
                j = j + 1
                vystup(0, j) = statKONCP90
                vystup(1, j) = rada(sloupecid, i)
                vystup(2, j) = rada(sloupecuk, i)
                vystup(3, j) = obdobi
                vystup(4, j) = typobdR
                vystup(5, j) = percentil(90, poc, rada, sloupechodnota, i)
                vystup(6, j) = ""
            End If
        Next
        ' vystup jedné řady
        ReDim Preserve vystup(UBound(vystup, 1), j)
        Dim vysledekZapisu As Object = zapsatSoubor(vystup, vystupnisoubor(0), True, odd, "ALL", vystupnisoubor(1), vystupnisoubor(2), LblUkN)
        If vysledekZapisu = -1 Then
            Err.Raise(75)
        End If

        ReDim vystup(6, -1)
    End Sub
    'Vypocet percentilu
    Function percentil(ByVal perc As Integer, ByVal pocethodnot As Integer, ByRef pole As Array, ByVal sloupec As Integer, ByVal index As Integer) As Double
        ' Reads the sorted block of pocethodnot rows that ends at index, where 1-based position k
        ' sits at index - pocethodnot + k. An integer poz averages positions poz and poz + 1,
        ' rounded to 3 decimals; otherwise the next position up is taken. For example, 4 values at
        ' 50 give poz 2, the mean of the 2nd and 3rd values; 5 values at 90 give poz 4.5, the 5th
        ' value; 3 values at 50 give the 2nd value.
        Dim poz
        poz = (pocethodnot * perc) / 100
        If poz = 0 Then
            Return pole(sloupec, index - pocethodnot + 1)
        ElseIf pocethodnot = 1 Or Fix(poz) = pocethodnot Then
            Return pole(sloupec, index)
        ElseIf poz = Fix(poz) Then
            Return Math.Round((pole(sloupec, index - pocethodnot + poz) + pole(sloupec, index - pocethodnot + poz + 1)) / 2, 3, MidpointRounding.AwayFromZero)
        Else
            Return pole(sloupec, index - pocethodnot + Fix(poz) + 1)
        End If
    End Function
    ''' <summary>
    ''' paramjcrj holds six Y/N flags: the first five select value columns 7 to 11 with grafJCRV,
    ''' and the sixth selects column 12 with grafJCRJ.
    ''' </summary>
    Public Sub CasoveRadyJakost(ByVal paramcrdt, ByVal paramjcrj, ByVal ukazatel)
        prfcasj = raditPole2d(prfcasj, "0;1;2", "C;N;N", "A;A;A", LblUkN)
        Dim pomnazev, PomPoradi, vystupgraf(8, -1), i, j, vysledekZapisu, radajz, poradi
        pomnazev = ""
        PomPoradi = 0
        j = -1
        For i = 0 To UBound(prfcasj, 2)
            ' PomPoradi is the 1-based position of a row within its run of equal column-0 values,
            ' and it restarts whenever that value changes.
            If prfcasj(0, i) <> pomnazev Then
                PomPoradi = 0
                pomnazev = prfcasj(0, i)
            End If
            PomPoradi = PomPoradi + 1
            poradi = PomPoradi
            ' With paramcrdt set to "Y", the label is column 2 as two digits, a dot, then column
            ' 1; for example, 7 and 15 give "07.15".
            If paramcrdt = "Y" Then poradi = Format(prfcasj(2, i), "00") & "." & prfcasj(1, i)
            For radajz = 0 To 5
                If Mid(paramjcrj, radajz + 1, 1) = "Y" Then
                    j = j + 1
                    If j > UBound(vystupgraf, 2) Then ReDim Preserve vystupgraf(8, j + 1000)
                    If radajz = 5 Then
                        vystupgraf(0, j) = grafJCRJ
                        vystupgraf(4, j) = grukJCRJ
                        vystupgraf(8, j) = "koncentrace, mg/l"
                    Else
                        vystupgraf(0, j) = grafJCRV
                        vystupgraf(4, j) = grukJCRVarr(radajz + 7)
                        vystupgraf(8, j) = "množství, t"
                    End If
                    vystupgraf(1, j) = prfcasj(0, i)
                    vystupgraf(2, j) = ukazatel
                    vystupgraf(3, j) = typobdR
                    vystupgraf(5, j) = PomPoradi
                    vystupgraf(6, j) = poradi
                    If IsNumeric(prfcasj(radajz + 7, i)) Then
                        vystupgraf(7, j) = Format(CDbl(prfcasj(radajz + 7, i)), "0.000") ' Práce s poli vs. regionální nastavení
                    Else
                        vystupgraf(7, j) = ""
                    End If
                End If
            Next
            ' A batch is flushed once j reaches 10000 (at least 10001 columns) or after the last
            ' input row, and j is then reset to -1.
            If j >= 10000 Or i = UBound(prfcasj, 2) Then
                ReDim Preserve vystupgraf(8, j)
                vysledekZapisu = zapsatSoubor(vystupgraf, souborgrafjprf(0), True, odd, "ALL", souborgrafjprf(1), souborgrafjprf(2), )
                If vysledekZapisu = -1 Then
                    Err.Raise(75)
                End If
                ReDim vystupgraf(8, -1)
                j = -1
            End If
            ' The progress label changes only when i is a multiple of 1000.
            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next 'i
        ' After the loop, i is one past the last index, so the label shows the number of rows
        ' processed.
        LblUkN.Text = i
    End Sub
End Class
