Option Explicit On

Imports DLLTOOLS


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    Sub Histogramprfvscas(typgrafu, typobdobi, pocetintervalu, indexsloupce, medianyn)
        Dim textdopu As Object = ""
        Dim maxCi As Object = 0
        Dim ik As Object = -1
        Dim pocetprvk, nadrhq As Object
        Dim Hmn, Hmx As Object
        Dim Hmax, Hmin As Object
        Dim prvintervalod, interval As Object
        Dim indexm, indexsl As Object
        Dim poctetnost As Object
        Dim pocdatav As Object
        Dim prvintervaldo As Object
        Dim Hmdo, Hmod As Object
        Dim stav As Object
        Dim radek2(,) As Object = New Object(7, -1) {}

        ' HQ-delta data is sorted on column 32, other data on column 24, after the point code in
        ' column 0. The sort keeps each point's rows together, which the counting loop below
        ' depends on.
        If typgrafu = grafHQDELTANA Then
            prfvscas = ClassArrays.raditPole2d(prfvscas, "0;32", "C;N", "A;A", LblUkN)
        Else
            prfvscas = ClassArrays.raditPole2d(prfvscas, "0;24", "C;N", "A;A", LblUkN)
        End If

        For indexm = 0 To UBound(prfvscas, 2)
            ' Each point is processed once, at its first row. textdopu holds the last point done.
            ' Rows flagged other than "N" in column 33, or with a non-numeric value, cannot start
            ' a point.
            If textdopu <> prfvscas(0, indexm) And prfvscas(33, indexm) = "N" And IsNumeric(prfvscas(indexsloupce, indexm)) Then
                poctetnost = 0
                ' Counts the run of consecutive rows with this point code. It is at least 1, so
                ' the share below never divides by zero.
                For indexsl = indexm To UBound(prfvscas, 2)
                    If prfvscas(0, indexsl) <> prfvscas(0, indexm) Then Exit For
                    poctetnost = poctetnost + 1
                Next
                textdopu = prfvscas(0, indexm)
                Hmn = 0
                Hmx = 0

                If typgrafu = grafHQDELTANA Then
                    Hmn = -120
                    Hmx = 120
                    nadrhq = "0"
                Else
                    ' If no nadrz row matches, Hmn and Hmx stay 0. The interval width is then 0,
                    ' values below 0 fall in the first class and the rest in the last.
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

                ' For example, -120..120 over 8 intervals gives a width of 30.
                interval = Math.Abs((Hmn - Hmx) / pocetintervalu)

                ' With pocetkroku = 10, the median is the mean of rows indexm+4 and indexm+5. With
                ' 7, it is row indexm+3.
                If Math.Floor(pocetkroku / 2.0) = pocetkroku / 2.0 Then
                    pocdatav = pocetkroku / 2.0 - 1
                    maxCi = (CDbl(prfvscas(indexsloupce, indexm + pocdatav)) + CDbl(prfvscas(indexsloupce, indexm + pocdatav + 1))) / 2.0
                Else
                    pocdatav = Math.Floor(pocetkroku / 2.0)
                    maxCi = CDbl(prfvscas(indexsloupce, indexm + pocdatav))
                End If

                If medianyn = "Y" Then
                    ik += 1
                    ' Grows by 1000 slots so the array is not resized for every row.
                    If ik > UBound(radek2, 2) Then ReDim Preserve radek2(7, CInt(ik + 1000))
                    radek2(0, ik) = typgrafu
                    radek2(1, ik) = prfvscas(0, indexm)
                    radek2(2, ik) = typobdobi
                    radek2(3, ik) = "MEDIAN"
                    radek2(4, ik) = ""
                    radek2(5, ik) = ""
                    radek2(6, ik) = Format(CDbl(maxCi), "0.000")
                    radek2(7, ik) = "madián"
                End If

                For prvintervaldo = 1 To pocetintervalu
                    pocetprvk = 0
                    Hmdo = Hmn + (prvintervaldo - 1) * interval
                    Hmod = Hmdo + interval

                    For indexsl = indexm To (indexm + poctetnost - 1)
                        ' The first class also takes everything below Hmn, and the last takes
                        ' everything from its lower bound up. Middle classes are half-open [Hmdo,
                        ' Hmod).
                        If (prfvscas(indexsloupce, indexsl) < Hmod And prvintervaldo = 1) Or (prfvscas(indexsloupce, indexsl) >= Hmdo And prvintervaldo = pocetintervalu) Or (prfvscas(indexsloupce, indexsl) >= Hmdo And prfvscas(indexsloupce, indexsl) < Hmod) Then
                            pocetprvk = pocetprvk + 1
                        End If
                    Next

                    ik = ik + 1
                    If ik > UBound(radek2, 2) Then ReDim Preserve radek2(7, CInt(ik + 1000))
                    radek2(0, ik) = typgrafu
                    radek2(1, ik) = prfvscas(0, indexm)
                    radek2(2, ik) = typobdobi
                    radek2(3, ik) = ""
                    radek2(4, ik) = Format((pocetprvk / poctetnost) * 100, "0.000")
                    radek2(5, ik) = pocetprvk
                    radek2(6, ik) = prvintervaldo
                    If typgrafu = grafHQDELTANA And prvintervaldo = 1 Then
                        radek2(7, ik) = "méně než " & Format(Hmod, nadrhq)
                    Else
                        If typgrafu = grafHQDELTANA And prvintervaldo = pocetintervalu Then
                            radek2(7, ik) = "více než " & Format(Hmdo, nadrhq)
                        Else
                            radek2(7, ik) = Format(Hmdo, nadrhq) & " až " & Format(Hmod, nadrhq)
                        End If
                    End If
                Next
            End If
            ' Refreshes the progress label only every 10000 rows.
            If indexm / 10000 = Math.Round(indexm / 10000) Then LblUkN.Text = indexm
        Next
        LblUkN.Text = indexm
        ' Trims the unused slots before writing.
        ReDim Preserve radek2(7, ik)
        stav = ClassIO.zapsatSoubor(radek2, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
        If stav = -1 Then Err.Raise(75)
        ReDim radek2(7, -1)
    End Sub
End Class
