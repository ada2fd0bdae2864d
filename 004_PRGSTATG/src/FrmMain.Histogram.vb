' Builds histogram rows for each point in the form-level array prfvscas and writes them to a file.
' The array is sorted so that each point's records sit together, and each group is counted and
' split into pocetintervalu equal classes. Class bounds come either from a fixed range or from the
' point's entry in nadrz. Each point gets an optional median row, then one row per class with its
' percentage, count, class number and label. The rows collect in radky and are saved in one call
' at the end.
Option Explicit On

Imports DLLTOOLS


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    Sub Histogramprfvscas(typgrafu, typobdobi, pocetintervalu, indexsloupce, medianyn)
        ' Starts empty so that the first qualifying row always begins a new point.
        Dim zpracovanybod As Object = ""
        Dim hodnotaMedianu As Object = 0
        ' Starts at -1 so that the first increment gives column 0.
        Dim ik As Object = -1
        Dim pocetprvk, nadrhq As Object
        Dim Hmn, Hmx As Object
        Dim Hmax, Hmin As Object
        Dim prvintervalod, interval As Object
        Dim indexm, indexsl As Object
        Dim poctetnost As Object
        Dim pocdatav As Object
        Dim trida As Object
        Dim Hmod, Hmdo As Object
        Dim stav As Object
        ' Eight fields per output row, with zero columns at the start; columns are added as rows
        ' are produced.
        Dim radky(,) As Object = New Object(7, -1) {}

        ' Grouping below depends on rows of one point being adjacent, because the count loop stops
        ' at the first different id in column 0.
        If typgrafu = grafHQDELTANA Then
            prfvscas = ClassArrays.raditPole2d(prfvscas, "0;32", "C;N", "A;A", LblUkN)
        Else
            prfvscas = ClassArrays.raditPole2d(prfvscas, "0;24", "C;N", "A;A", LblUkN)
        End If

        For indexm = 0 To UBound(prfvscas, 2)
            ' Each point is processed once, at its first row. zpracovanybod holds the last point
            ' done. Rows flagged other than "N" in column 33, or with a non-numeric value, cannot
            ' start a point.
            If zpracovanybod <> prfvscas(0, indexm) And prfvscas(33, indexm) = "N" And IsNumeric(prfvscas(indexsloupce, indexm)) Then
                poctetnost = 0
                For indexsl = indexm To UBound(prfvscas, 2)
                    ' poctetnost becomes the number of consecutive rows sharing this point's id,
                    ' and it is the denominator of the percentages.
                    If prfvscas(0, indexsl) <> prfvscas(0, indexm) Then Exit For
                    poctetnost = poctetnost + 1
                Next
                zpracovanybod = prfvscas(0, indexm)
                Hmn = 0
                Hmx = 0

                If typgrafu = grafHQDELTANA Then
                    Hmn = -120
                    Hmx = 120
                    nadrhq = "0"
                Else
                    ' If several nadrz rows match, the last one sets the bounds; if none match,
                    ' both stay 0 and every class has zero width.
                    For indexsl = 0 To UBound(nadrz, 2)
                        If nadrz(0, indexsl) = prfvscas(0, indexm) Then
                            Hmn = OdecetKotyHladiny(1000, nadrz(0, indexsl), 0, nadrz(3, indexsl))
                            Hmx = OdecetKotyHladiny(1000, nadrz(0, indexsl), nadrz(4, indexsl), nadrz(3, indexsl))
                        End If
                    Next
                    nadrhq = "0.000"
                End If

                If Hmax > Hmin Then
                    prvintervalod = Hmax
                Else
                    prvintervalod = Hmin
                End If

                ' For example, Hmn = -120, Hmx = 120 and 8 classes give a width of 30, so class 1
                ' is below -90 and class 8 is 90 and above.
                interval = Math.Abs((Hmn - Hmx) / pocetintervalu)

                ' The median is read at an offset from the group's first row, chosen by the parity
                ' of pocetkroku: averaging two middle rows when it is even, one row when it is
                ' odd.
                If Math.Floor(pocetkroku / 2.0) = pocetkroku / 2.0 Then
                    pocdatav = pocetkroku / 2.0 - 1
                    hodnotaMedianu = (CDbl(prfvscas(indexsloupce, indexm + pocdatav)) + CDbl(prfvscas(indexsloupce, indexm + pocdatav + 1))) / 2.0
                Else
                    pocdatav = Math.Floor(pocetkroku / 2.0)
                    hodnotaMedianu = CDbl(prfvscas(indexsloupce, indexm + pocdatav))
                End If

                If medianyn = "Y" Then
                    ik += 1
                    ' Grows by 1000 columns at a time; the surplus is trimmed after the loop.
                    If ik > UBound(radky, 2) Then ReDim Preserve radky(7, CInt(ik + 1000))
                    radky(0, ik) = typgrafu
                    radky(1, ik) = prfvscas(0, indexm)
                    radky(2, ik) = typobdobi
                    radky(3, ik) = "MEDIAN"
                    radky(4, ik) = ""
                    radky(5, ik) = ""
                    radky(6, ik) = Format(hodnotaMedianu, "0.000")
                    radky(7, ik) = "madián"
                End If

                For trida = 1 To pocetintervalu
                    pocetprvk = 0
                    Hmod = Hmn + (trida - 1) * interval
                    Hmdo = Hmod + interval

                    For indexsl = indexm To (indexm + poctetnost - 1)
                        ' The first class also takes everything below Hmn, and the last takes
                        ' everything from its lower bound up. Middle classes are half-open [Hmod,
                        ' Hmdo).
                        If (prfvscas(indexsloupce, indexsl) < Hmdo And trida = 1) Or (prfvscas(indexsloupce, indexsl) >= Hmod And trida = pocetintervalu) Or (prfvscas(indexsloupce, indexsl) >= Hmod And prfvscas(indexsloupce, indexsl) < Hmdo) Then
                            pocetprvk = pocetprvk + 1
                        End If
                    Next

                    ik = ik + 1
                    If ik > UBound(radky, 2) Then ReDim Preserve radky(7, CInt(ik + 1000))
                    radky(0, ik) = typgrafu
                    radky(1, ik) = prfvscas(0, indexm)
                    radky(2, ik) = typobdobi
                    radky(3, ik) = ""
                    ' For example, 3 of 12 rows gives 25.000; the class conditions never overlap,
                    ' so each numeric value is counted in one class only.
                    radky(4, ik) = Format((pocetprvk / poctetnost) * 100, "0.000")
                    radky(5, ik) = pocetprvk
                    radky(6, ik) = trida
                    ' Only the fixed-range graph labels its end classes as open-ended.
                    If typgrafu = grafHQDELTANA And trida = 1 Then
                        radky(7, ik) = "méně než " & Format(Hmdo, nadrhq)
                    Else
                        If typgrafu = grafHQDELTANA And trida = pocetintervalu Then
                            radky(7, ik) = "více než " & Format(Hmod, nadrhq)
                        Else
                            radky(7, ik) = Format(Hmod, nadrhq) & " až " & Format(Hmdo, nadrhq)
                        End If
                    End If
                Next
            End If
            ' Refreshes the progress label every 10000 rows.
            If indexm / 10000 = Math.Round(indexm / 10000) Then LblUkN.Text = indexm
        Next
        LblUkN.Text = indexm
        ' Trims unused columns; when ik is still -1, this leaves an empty array.
        ReDim Preserve radky(7, ik)
        stav = ClassIO.zapsatSoubor(radky, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
        ' A status of -1 from the write raises runtime error 75.
        If stav = -1 Then Err.Raise(75)
        ReDim radky(7, -1)
    End Sub
End Class
