' Averages per-profile time-series rows and writes them as rows of a graph file. Each profile in
' prfjev that matches pvsS gets a stream id, and its contiguous block of rows in prfcasj is summed
' into fourteen periods: twelve months, the whole span, and an inclusive month range. Each period
' then yields up to three averages, which are gathered in the form-level array pref. That array is
' written once through ClassIO.zapsatSoubor and then emptied.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Sub PodelneProfilyJakost(ByVal paramjppj, ByVal paramjvzo, ByVal pocetmesicu, ByVal ukazatel, ByVal postupzpracovani)
        ' Sorting by column 0 groups each profile's rows together, so the block read at the inner
        ' loop is contiguous.
        prfcasj = ClassArrays.raditPole2d(prfcasj, "0", "C", "A", LblUkN)
        prfjev = ClassArrays.raditPole2d(prfjev, "14", "C", "A", LblUkN)
        ' p is the index of the last filled pref row, and -1 means none yet.
        Dim p As Object = -1
        ' pref has 9 columns, and rows grow along the second dimension because ReDim Preserve can
        ' only resize the last dimension.
        Dim pref(8, -1)
        Dim ip, iu, ic, j, iobd, ivel
        Dim toktext
        For ip = 0 To UBound(prfjev, 2)
            If prfjev(13, ip) = pvsS Then
                'urceni id toku daneho profilu (pomoci tabulky toku z grafu)
                Dim utoksum(13) As Double
                ' In each 14-slot array, slots 0-11 hold months, slot 12 the whole span and slot
                ' 13 the typobdLod..typobdLdo range.
                Dim utoksums(13) As Double
                Dim utoksumz(13) As Double
                Dim pocty(13) As Integer
                toktext = ""
                ' When utok has no rows, the id comes from prfjev column 3. If utok has rows but
                ' none match, toktext stays "" and the warning below fires.
                If UBound(utok, 1) <> -1 Then
                    For iu = 0 To UBound(utok, 2)
                        If utok(2, iu) = prfjev(6, ip) Then
                            toktext = utok(0, iu)
                            Exit For
                        End If
                    Next iu
                Else
                    toktext = prfjev(3, ip)
                End If

                For ic = 0 To UBound(prfcasj, 2)
                    If prfjev(0, ip) = prfcasj(0, ic) Then
                        ' This takes pocetmesicu consecutive rows from the first match. It assumes
                        ' that many rows exist and that they all belong to this profile.
                        For j = ic To ic + pocetmesicu - 1
                            ' Column 2 holds a month from 1 to 12, mapped to slots 0-11, and any
                            ' other value is out of range.
                            utoksum(prfcasj(2, j) - 1) += prfcasj(12, j)
                            utoksum(12) += prfcasj(12, j)
                            ' The range test is inclusive at both ends.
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
                        ' Only the first matching block is used.
                        Exit For
                    End If
                Next ic
                For iobd = 0 To 13
                    ' Periods without rows are skipped, which also avoids dividing by zero.
                    If pocty(iobd) > 0 Then
                        For ivel = 0 To 2
                            ' Concentration (ivel 0) depends on paramjppj, while input and removal
                            ' (ivel 1, 2) both depend on paramjvzo.
                            If (ivel = 0 And paramjppj = "Y") _
                                    Or (ivel > 0 And paramjvzo = "Y") Then
                                p += 1
                                If p > UBound(pref, 2) Then
                                    ' Capacity grows in steps of 1001 rows. At p=0 the array
                                    ' becomes 0..1000.
                                    ReDim Preserve pref(8, p + 1000)
                                End If
                                Dim hodn
                                Dim grbody
                                Dim vyveska
                                Dim popis
                                If ivel = 0 Then
                                    ' If two March rows hold 2 and 4, slot 2 holds sum 6 and count
                                    ' 2, giving a mean of 3.
                                    hodn = utoksum(iobd) / pocty(iobd)
                                    grbody = grafJPPJ
                                    vyveska = grukLODTK
                                    popis = "průměrná koncentrace, mg/l"
                                ElseIf ivel = 1 Then
                                    hodn = utoksums(iobd) / pocty(iobd)
                                    grbody = grafJVZO
                                    vyveska = grukLVSTX
                                    popis = "průměrný vstup látky, t/měs"
                                ElseIf ivel = 2 Then
                                    hodn = utoksumz(iobd) / pocty(iobd)
                                    grbody = grafJVZO
                                    vyveska = grukLZTRX
                                    popis = "průměrné odbourání látky, t/měs"
                                End If
                                Dim typobd
                                ' The slot index chooses the period label, and the month labels
                                ' come from typobdM.
                                If iobd <= 11 Then
                                    typobd = typobdM(iobd)
                                ElseIf iobd = 12 Then
                                    typobd = typobdR
                                ElseIf iobd = 13 Then
                                    typobd = typobdL
                                End If
                                pref(0, p) = grbody
                                pref(1, p) = toktext
                                pref(2, p) = ukazatel
                                pref(3, p) = typobd
                                pref(4, p) = vyveska
                                pref(5, p) = prfjev(8, ip)
                                pref(6, p) = prfjev(2, ip)
                                ' Rounding is to 3 decimals with midpoints away from zero, so
                                ' 2.0005 becomes 2.001.
                                pref(7, p) = Math.Round(hodn, 3, MidpointRounding.AwayFromZero)
                                pref(8, p) = popis
                            End If
                        Next ivel
                    End If
                Next iobd
                ' The rows are still written, and the warning only flags that their placement on
                ' the graph is unreliable.
                If toktext = "" Or Not IsNumeric(prfjev(8, ip)) Then
                    logtext = ClassProgress.zpracProgress(startproc, postupzpracovani, "! upozornění: k profilu " & prfjev(0, ip) & " nelze přiřadit id toku nebo není platný údaj o říčním kilometru, hodnota se v grafu nebude zobrazovat správně (název profilu: " & prfjev(2, ip) & ", id toku: " & toktext & ", km: " & prfjev(8, ip) & "), !", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    varovani = True
                End If
            End If
            ' True only when ip is a multiple of 1000, limiting label updates.
            If ip / 1000 = Math.Round(ip / 1000) Then
                LblUkN.Text = ip
            End If
        Next ip
        ' After the loop ip is one past the last index, the total count.
        LblUkN.Text = ip
        ' This trims the unused capacity. If p is -1, pref ends with an empty second dimension.
        ReDim Preserve pref(8, p)
        'zapis prevodniho souboru do grafu
        Dim vysledekZapisu As Object = ClassIO.zapsatSoubor(pref, souborgrafjtok(0), True, odd, "ALL", souborgrafjtok(1), souborgrafjtok(2), Nothing)
        ' A result of -1 means the write failed, and raising error 75 hands it to the caller's
        ' error handling.
        If vysledekZapisu = -1 Then Err.Raise(75)
        ' Clears the shared array so a later run starts empty.
        ReDim pref(8, -1)
    End Sub
End Class
