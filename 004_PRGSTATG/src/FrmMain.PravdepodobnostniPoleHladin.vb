' Builds a probability field of level values for charting. The level table is sorted by station,
' then month, then column 24 descending. Each station-month block gets optional AS and AZ
' reference rows, then a level from column 25 interpolated at cumulative frequencies of 10, 20,
' 40, 60, 80, 90 and 100 percent. Output rows collect in an 8-column array that is written to the
' chart file at the end. The form-level fields below supply the labels placed in column 3 of each
' row.
Option Explicit On

Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassBasicFunctions
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassArrays
Imports System.Math

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written into column 2 of every output row.
    ''' </summary>
    Dim typobdR As Object
    Dim grukAS, grukAZ As Object
    ''' <summary>
    ''' Labels for the interpolated rows, chosen by the threshold that produced the row.
    ''' </summary>
    Dim grukP10 As Object
    Dim grukP20 As Object
    Dim grukP40 As Object
    Dim grukP60 As Object
    Dim grukP80 As Object
    Dim grukP90, grukP100 As Object
    ''' <summary>
    ''' In YC mode these are the keys matched against nachar column 4 to find the AS and AZ levels.
    ''' </summary>
    Dim charkotaAS, charkotaAZ As Object
    '--------------------------------------------------------------------------------------------------
    Public Sub PravdepodobnostniPoleHladin(ByVal parampph As Object)
        ' Sorting makes each station-month block contiguous, which the group counting below relies
        ' on.
        prfvscas = raditPole2d(prfvscas, "0;2;24", "C;N;N", "A;A;D", LblUkN)

        Dim icas, ikota, vPOMmer, pp, icasR, icasV, kotaPrc, procenta, iprc, popisprc, vysledekZapisu As Object
        ' Eight columns per output row; the second dimension starts empty, grows 1000 rows ahead
        ' and is trimmed after the loop.
        Dim p(7, -1) As Object

        Dim kotaAZ, predchmesic
        Dim predchstanice, kotaAS
        ' iprc starts at 999 so no threshold can fire before a group is opened; ikota -1 means no
        ' rows yet.
        predchmesic = Nothing : predchstanice = "" : icasR = 0 : pp = 1 : vPOMmer = 0 : iprc = 999 : popisprc = "" : ikota = -1

        For icas = 0 To UBound(prfvscas, 2)

            ' Only rows flagged N take part in ranking and interpolation.
            If prfvscas(33, icas) = "N" Then

                ' A change of station or month opens a new group: thresholds restart at 10 and the
                ' rank pp at 1.
                If prfvscas(0, icas) <> predchstanice Or prfvscas(2, icas) <> predchmesic Then
                    iprc = 10 : predchstanice = prfvscas(0, icas) : predchmesic = prfvscas(2, icas)
                    vPOMmer = 0 : pp = 1 : icasR = 0
                    ' icasR counts the contiguous block from this row and is the denominator of
                    ' the cumulative percentage.
                    For icasV = icas To UBound(prfvscas, 2)
                        If prfvscas(0, icasV) <> prfvscas(0, icas) Or prfvscas(2, icasV) <> prfvscas(2, icas) Then Exit For
                        icasR = icasR + 1
                    Next icasV
                    kotaAS = -1 : kotaAZ = -1
                    If parampph = "YC" Then

                        ' The loop exits at the first AZ match for the station, so only AS matches
                        ' before it count, and the last of them wins.
                        For icasV = 0 To UBound(nachar, 2)
                            If prfvscas(0, icas) = nachar(0, icasV) And nachar(4, icasV) = charkotaAS Then
                                kotaAS = nachar(1, icasV)
                            ElseIf prfvscas(0, icas) = nachar(0, icasV) And nachar(4, icasV) = charkotaAZ Then
                                kotaAZ = nachar(1, icasV) : Exit For
                            End If
                        Next icasV
                    ElseIf parampph = "YP" Then
                        ' YP reads both reference levels through OdecetKotyHladiny using columns
                        ' 38 and 39, and YM does the same with columns 30 and 31.
                        kotaAS = OdecetKotyHladiny(prfvscas(2, icas), prfvscas(0, icas), 0, prfvscas(38, icas))
                        kotaAZ = OdecetKotyHladiny(prfvscas(2, icas), prfvscas(0, icas), prfvscas(39, icas), prfvscas(38, icas))
                    ElseIf parampph = "YM" Then
                        kotaAS = OdecetKotyHladiny(prfvscas(2, icas), prfvscas(0, icas), 0, prfvscas(30, icas))
                        kotaAZ = OdecetKotyHladiny(prfvscas(2, icas), prfvscas(0, icas), prfvscas(31, icas), prfvscas(30, icas))
                    ElseIf parampph = "YN" Then
                        kotaAS = -1 : kotaAZ = -1
                    End If

                    ' A reference level not above -1 produces no row; column 5 takes the month's
                    ' code from rkodymesicu, indexed from zero.
                    If kotaAS > -1 Then
                        ikota = ikota + 1
                        If ikota > UBound(p, 2) Then
                            ReDim Preserve p(7, ikota + 1000)
                        End If
                        p(0, ikota) = grafPKOTANA
                        p(1, ikota) = prfvscas(0, icas)
                        p(2, ikota) = typobdR
                        p(3, ikota) = grukAS
                        p(4, ikota) = prfvscas(2, icas)
                        p(5, ikota) = rkodymesicu(prfvscas(2, icas) - 1)
                        p(6, ikota) = Format(kotaAS, "0.000")
                        p(7, ikota) = ""
                    End If

                    If kotaAZ > -1 Then
                        ikota = ikota + 1
                        If ikota > UBound(p, 2) Then
                            ReDim Preserve p(7, ikota + 1000)
                        End If
                        p(0, ikota) = grafPKOTANA
                        p(1, ikota) = prfvscas(0, icas)
                        p(2, ikota) = typobdR
                        p(3, ikota) = grukAZ
                        p(4, ikota) = prfvscas(2, icas)
                        p(5, ikota) = rkodymesicu(prfvscas(2, icas) - 1)
                        p(6, ikota) = Format(kotaAZ, "0.000")
                        p(7, ikota) = ""
                    End If

                End If

                ' Cumulative percentage of the current rank; with 8 rows, ranks 1 to 8 give 12.5,
                ' 25 and so on up to 100.
                procenta = (pp / icasR) * 100

                If procenta >= iprc Then

ZmenaPravdep:
                    ' The first row has no previous row to interpolate from, so kotaAZ stands in at
                    ' 0 %. Without it, the threshold is skipped but still advanced.
                    If pp = 1 And kotaAZ = -1 Then
                        kotaPrc = -1
                    ElseIf pp = 1 Then
                        ' Linear interpolation at iprc. For example, with vPOMmer 0, procenta 12,
                        ' iprc 10, kotaAZ 5.0 and a level of 4.0, the result is 4.0 + 2*1.0/12 ≈
                        ' 4.167.
                        kotaPrc = prfvscas(25, icas) + ((procenta - iprc) * (kotaAZ - prfvscas(25, icas))) / (procenta - vPOMmer)
                    Else
                        ' Interpolates between the previous row's level at vPOMmer and this row's
                        ' level at procenta. With 8 rows, rank 2 gives 25 against threshold 20, so
                        ' a previous level of 3.0 and a current level of 2.0 yield 2.0 +
                        ' 5*1.0/12.5 = 2.4.
                        kotaPrc = prfvscas(25, icas) + ((procenta - iprc) * (prfvscas(25, icas - 1) - prfvscas(25, icas))) / (procenta - vPOMmer)
                    End If
                    If kotaPrc <> -1 Then
                        If iprc = 10 Then
                            popisprc = grukP10
                        ElseIf iprc = 20 Then
                            popisprc = grukP20
                        ElseIf iprc = 40 Then
                            popisprc = grukP40
                        ElseIf iprc = 60 Then
                            popisprc = grukP60
                        ElseIf iprc = 80 Then
                            popisprc = grukP80
                        ElseIf iprc = 90 Then
                            popisprc = grukP90
                        ElseIf iprc = 100 Then
                            popisprc = grukP100
                        End If


                        ikota = ikota + 1
                        If ikota > UBound(p, 2) Then
                            ReDim Preserve p(7, ikota + 1000)
                        End If
                        p(0, ikota) = grafPKOTANA
                        p(1, ikota) = prfvscas(0, icas)
                        p(2, ikota) = typobdR
                        p(3, ikota) = popisprc
                        p(4, ikota) = prfvscas(2, icas)
                        p(5, ikota) = rkodymesicu(prfvscas(2, icas) - 1)
                        p(6, ikota) = Format(kotaPrc, "0.000")
                        p(7, ikota) = ""
                    End If

                    ' Thresholds step through 10, 20, 40, 60, 80, 90 and 100, then 999, which ends
                    ' matching for the group.
                    If iprc = 10 Then
                        iprc = 20
                    ElseIf iprc = 20 Then
                        iprc = 40
                    ElseIf iprc = 40 Then
                        iprc = 60
                    ElseIf iprc = 60 Then
                        iprc = 80
                    ElseIf iprc = 80 Then
                        iprc = 90
                    ElseIf iprc = 90 Then
                        iprc = 100
                    ElseIf iprc = 100 Then
                        iprc = 999
                    End If

                    ' In a small block one row can pass several thresholds, so each is
                    ' interpolated in turn; with 4 rows, 25 % passes both 10 and 20.
                    If procenta >= iprc Then GoTo ZmenaPravdep

                End If
                ' This percentage becomes the lower end of the next interpolation.
                vPOMmer = procenta
                pp = pp + 1
                predchstanice = prfvscas(0, icas)
                predchmesic = prfvscas(2, icas)

            End If

            ' Progress display every 1000 rows.
            If icas / 1000 = Round(icas / 1000) Then LblUkN.Text = icas
        Next icas
        LblUkN.Text = icas
        ' Trims the unused rows; with no output ikota stays -1 and the array is empty.
        ReDim Preserve p(7, ikota)

        ' A -1 result from zapsatSoubor is turned into runtime error 75 for the caller.
        vysledekZapisu = zapsatSoubor(p, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)
        If vysledekZapisu = -1 Then
            Err.Raise(75)
        End If
        ReDim p(7, -1)
    End Sub

End Class
