' Converts the sorted rows of prfvscas into eight-field graph records and appends them to the
' graph file in batches. Each record gets a per-station counter and, optionally, a time label
' built from the row. Type VS makes one record for each parameter selected in parametry. Type HN
' makes a level record plus one for each available characteristic level. Records collect in
' grafarr and are written through ClassIO.zapsatSoubor.
Imports DLLTOOLS
Partial Public Class FrmMain
    Inherits Form

    'DEFINICE INT GRAF PROMENNYCH

    Sub CasoveRadyMnozstvi(typ, paramcrdt, parametry)
        'tady se vytvari pole casovych rad mnozstvi - "vstupy z hladinove narysy" po cocem se zapisuje do souboru grafu
        'typ muze byt HN/VS
        'parametry unabled prvky (od 0 do 17)
        prfvscas = ClassArrays.raditPole2d(prfvscas, "0;1;2;3;4", "C;N;N;N;N", "A;A;A;A;A", LblUkN)
        ' oldcislo starts empty so the first row resets the counter; k indexes the last filled
        ' record, with -1 meaning an empty buffer.
        Dim oldcislo = "", cas = 0, k = -1
        Dim i, j
        ' Each column is a record whose eight fields are graph code, station, typobdR, series
        ' identifier, counter, time label, value and an empty field.
        Dim grafarr(7, -1)
        For i = 0 To UBound(prfvscas, 2)
            ' The counter restarts at 1 whenever column 0 changes, which relies on the sort
            ' keeping each station's rows together.
            If Not prfvscas(0, i) = oldcislo Then cas = 0 : oldcislo = prfvscas(0, i)
            cas = cas + 1
            Dim casRadek As Object = cas
            ' With krok "D", column 3 = 5, column 2 = 3 and column 1 = X, the label is "05.03.X".
            ' Any krok other than M or D also appends column 4 as an hour, such as " 07:00".
            If paramcrdt = "Y" Then
                If krok = "M" Then
                    casRadek = Format(prfvscas(2, i), "00") & "." & prfvscas(1, i)
                ElseIf krok = "D" Then
                    casRadek = Format(prfvscas(3, i), "00") & "." & Format(prfvscas(2, i), "00") & "." & prfvscas(1, i)
                Else
                    casRadek = Format(prfvscas(3, i), "00") & "." & Format(prfvscas(2, i), "00") & "." & prfvscas(1, i) & " " & Format(prfvscas(4, i), "00") & ":00"
                End If
            End If
            If typ = "VS" Then
                For j = 0 To 17
                    ' Character j+1 of parametry enables parameter j, whose value comes from
                    ' column j+5, so columns 5 to 22 are used.
                    If Mid(parametry, j + 1, 1) = "Y" Then
                        k = k + 1
                        If k > UBound(grafarr, 2) Then ReDim Preserve grafarr(7, k + 1000)
                        grafarr(0, k) = grafCVS
                        grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                        grafarr(2, k) = typobdR
                        grafarr(3, k) = grukCVSarr(j)
                        grafarr(4, k) = cas
                        grafarr(5, k) = casRadek
                        grafarr(6, k) = Format(CDbl(prfvscas(j + 5, i)), "0.000") 'mnozstvi
                        grafarr(7, k) = ""
                    End If
                Next
            ElseIf typ = "HN" And IsNumeric(prfvscas(25, i)) Then
                'KOTA hladiny
                If k + 5 > UBound(grafarr, 2) Then ReDim Preserve grafarr(7, k + 1000)
                ' The check just above makes room for the level plus up to four characteristic
                ' levels, so this record needs no further resizing.
                k = k + 1
                ' Rows whose column 25 is not numeric add no HN records. The optional records
                ' follow in the order of columns 43, 42, 41 and 40.
                grafarr(0, k) = grafCHN
                grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                grafarr(2, k) = typobdR
                grafarr(3, k) = grukCHNarr(0)
                grafarr(4, k) = cas
                grafarr(5, k) = casRadek
                grafarr(6, k) = Format(CDbl(prfvscas(25, i)), "0.000") 'KOTA
                grafarr(7, k) = ""
                'KOTA_AN
                If Not prfvscas(43, i) = -1 Then
                    ' A value of -1 in columns 40 to 43 means the characteristic level is not
                    ' available, and that row is skipped.
                    k = k + 1
                    grafarr(0, k) = grafCHN
                    grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                    grafarr(2, k) = typobdR
                    grafarr(3, k) = grukHNAN
                    grafarr(4, k) = cas
                    grafarr(5, k) = casRadek
                    grafarr(6, k) = Format(CDbl(prfvscas(43, i)), "0.000") 'KOTA_AN
                    grafarr(7, k) = ""
                End If
                'KOTA_AO
                If Not prfvscas(42, i) = -1 Then
                    k = k + 1
                    grafarr(0, k) = grafCHN
                    grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                    grafarr(2, k) = typobdR
                    grafarr(3, k) = grukHNAO
                    grafarr(4, k) = cas
                    grafarr(5, k) = casRadek
                    grafarr(6, k) = Format(CDbl(prfvscas(42, i)), "0.000") 'KOTA_AO
                    grafarr(7, k) = ""
                End If
                'KOTA_AZ
                If Not prfvscas(41, i) = -1 Then
                    k = k + 1
                    grafarr(0, k) = grafCHN
                    grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                    grafarr(2, k) = typobdR
                    grafarr(3, k) = grukHNAZ
                    grafarr(4, k) = cas
                    grafarr(5, k) = casRadek
                    grafarr(6, k) = Format(CDbl(prfvscas(41, i)), "0.000")  'KOTA_AZ
                    grafarr(7, k) = ""
                End If
                'KOTA_AS
                If Not prfvscas(40, i) = -1 Then
                    k = k + 1
                    grafarr(0, k) = grafCHN
                    grafarr(1, k) = prfvscas(0, i)  'cislo stanice
                    grafarr(2, k) = typobdR
                    grafarr(3, k) = grukHNAS
                    grafarr(4, k) = cas
                    grafarr(5, k) = casRadek
                    grafarr(6, k) = Format(CDbl(prfvscas(40, i)), "0.000") 'KOTA_AS
                    grafarr(7, k) = ""
                End If
            End If
            ' A VS row can add up to 18 records, so a batch may pass 10000 before this check
            ' flushes it. Trimming to k keeps unused slots out of the file.
            If k >= 10000 Or i = UBound(prfvscas, 2) Then
                ReDim Preserve grafarr(7, k)
                Dim vysl = ClassIO.zapsatSoubor(grafarr, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
                ' A write result of -1 raises runtime error 75, which ends the loop before any
                ' later batch is written.
                If vysl = -1 Then Err.Raise(75)
                ReDim grafarr(7, -1)
                k = -1
            End If
            ' This is true when i is a multiple of 1000, including 0.
            If (i / 1000) = Math.Round(i / 1000) Then
                LblUkN.Text = i
            End If
        Next
        ' After the loop, i is one past the last index, so the label ends on the number of rows
        ' processed.
        LblUkN.Text = i
    End Sub

End Class
