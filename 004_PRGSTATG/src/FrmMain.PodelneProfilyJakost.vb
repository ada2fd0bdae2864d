Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each profile of type pvsS, averages three quantities per month (slots 0-11), over the
    ''' year (slot 12) and over the season (slot 13), then writes one graph row per kept average.
    ''' </summary>
    Sub PodelneProfilyJakost(ByVal paramjppj, ByVal paramjvzo, ByVal pocetmesicu, ByVal ukazatel, ByVal postupzpracovani)
        prfcasj = ClassArrays.raditPole2d(prfcasj, "0", "C", "A", LblUkN)
        prfjev = ClassArrays.raditPole2d(prfjev, "14", "C", "A", LblUkN)
        Dim p As Object = -1
        Dim pref(8, -1)
        Dim i0, i00, i1, j, i7, i2
        Dim toktext
        For i0 = 0 To UBound(prfjev, 2)
            If prfjev(13, i0) = pvsS Then
                'urceni id toku daneho profilu (pomoci tabulky toku z grafu)
                Dim utoksum(13) As Double
                Dim utoksums(13) As Double
                Dim utoksumz(13) As Double
                Dim pocty(13) As Integer
                toktext = ""
                ' With no stream table, the stream id comes from the profile itself; with a table
                ' but no match, toktext stays empty and triggers the warning below.
                If UBound(utok, 1) <> -1 Then
                    For i00 = 0 To UBound(utok, 2)
                        If utok(2, i00) = prfjev(6, i0) Then
                            toktext = utok(0, i00)
                            Exit For
                        End If
                    Next i00
                Else
                    toktext = prfjev(3, i0)
                End If

                For i1 = 0 To UBound(prfcasj, 2)
                    If prfjev(0, i0) = prfcasj(0, i1) Then
                        ' Takes pocetmesicu consecutive rows from the first match, so each
                        ' profile's rows must be contiguous; column 2 must be a month 1-12 to
                        ' index slots 0-11.
                        For j = i1 To i1 + pocetmesicu - 1
                            utoksum(prfcasj(2, j) - 1) += prfcasj(12, j)
                            utoksum(12) += prfcasj(12, j)
                            ' The season covers months typobdLod to typobdLdo inclusive, e.g. 4 to
                            ' 9 counts six months.
                            If prfcasj(2, j) >= typobdLod And prfcasj(2, j) <= typobdLdo Then
                                utoksum(13) += prfcasj(12, j)
                            End If
                            utoksums(prfcasj(2, j) - 1) += prfcasj(8, j)
                            utoksums(12) += prfcasj(8, j)
                            If prfcasj(2, j) >= typobdLod And prfcasj(2, j) <= typobdLdo Then
                                utoksums(13) += prfcasj(8, j)
                            End If
                            utoksumz(prfcasj(2, j) - 1) += prfcasj(10, j)
                            utoksumz(12) += prfcasj(10, j)
                            If prfcasj(2, j) >= typobdLod And prfcasj(2, j) <= typobdLdo Then
                                utoksumz(13) += prfcasj(10, j)
                            End If
                            pocty(prfcasj(2, j) - 1) += 1
                            pocty(12) += 1
                            If prfcasj(2, j) >= typobdLod And prfcasj(2, j) <= typobdLdo Then
                                pocty(13) += 1
                            End If
                        Next j
                        Exit For
                    End If
                Next i1
                For i7 = 0 To 13
                    ' Skipping empty periods avoids dividing by zero; such periods get no row.
                    If pocty(i7) > 0 Then
                        For i2 = 0 To 2
                            ' Row 0 (concentration) depends on paramjppj; rows 1-2 (input,
                            ' breakdown) depend on paramjvzo.
                            If (i2 = 0 And paramjppj = "Y") _
                                    Or (i2 > 0 And paramjvzo = "Y") Then
                                p += 1
                                If p > UBound(pref, 2) Then
                                    ReDim Preserve pref(8, p + 1000)
                                End If
                                Dim hodn
                                Dim grbody
                                Dim vyveska
                                Dim popis
                                If i2 = 0 Then
                                    ' Example: three months summing to 7.5 give 2.5.
                                    hodn = utoksum(i7) / pocty(i7)
                                    grbody = grafJPPJ
                                    vyveska = grukLODTK
                                    popis = "průměrná koncentrace, mg/l"
                                ElseIf i2 = 1 Then
                                    hodn = utoksums(i7) / pocty(i7)
                                    grbody = grafJVZO
                                    vyveska = grukLVSTX
                                    popis = "průměrný vstup látky, t/měs"
                                ElseIf i2 = 2 Then
                                    hodn = utoksumz(i7) / pocty(i7)
                                    grbody = grafJVZO
                                    vyveska = grukLZTRX
                                    popis = "průměrné odbourání látky, t/měs"
                                End If
                                Dim typobd
                                If i7 <= 11 Then
                                    typobd = typobdM(i7)
                                ElseIf i7 = 12 Then
                                    typobd = typobdR
                                ElseIf i7 = 13 Then
                                    typobd = typobdL
                                End If
                                pref(0, p) = grbody
                                pref(1, p) = toktext
                                pref(2, p) = ukazatel
                                pref(3, p) = typobd
                                pref(4, p) = vyveska
                                pref(5, p) = prfjev(8, i0)
                                pref(6, p) = prfjev(2, i0)
                                pref(7, p) = Math.Round(hodn, 3, MidpointRounding.AwayFromZero)
                                pref(8, p) = popis
                            End If
                        Next i2
                    End If
                Next i7
                ' The rows are still written; only a warning is logged.
                If toktext = "" Or Not IsNumeric(prfjev(8, i0)) Then
                    logtext = ClassProgress.zpracProgress(startproc, postupzpracovani, "! upozornění: k profilu " & prfjev(0, i0) & " nelze přiřadit id toku nebo není platný údaj o říčním kilometru, hodnota se v grafu nebude zobrazovat správně (název profilu: " & prfjev(2, i0) & ", id toku: " & toktext & ", km: " & prfjev(8, i0) & "), !", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    varovani = True
                End If
            End If
            ' True only when i0 is a multiple of 1000, limiting label updates.
            If i0 / 1000 = Math.Round(i0 / 1000) Then
                LblUkN.Text = i0
            End If
        Next i0
        ' After the loop i0 is one past the last index, the total count.
        LblUkN.Text = i0
        ReDim Preserve pref(8, p)
        'zapis prevodniho souboru do grafu
        Dim vysledekZapisu As Object = ClassIO.zapsatSoubor(pref, souborgrafjtok(0), True, odd, "ALL", souborgrafjtok(1), souborgrafjtok(2), Nothing)
        ' Error 75 is the path/file access error.
        If vysledekZapisu = -1 Then Err.Raise(75)
        ReDim pref(8, -1)
    End Sub
End Class
