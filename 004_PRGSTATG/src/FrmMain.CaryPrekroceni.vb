' Computes the values exceeded at set percentages for each group of rows in prfvscas and appends
' them to grafypq. When asked, it also buffers formatted rows in grafypqarr and writes them to a
' file in batches. The rows are first sorted by group key and by the chosen value column, largest
' first. One pass then walks group by group, ranks the qualifying rows and interpolates the value
' at each target percentage between neighbouring ranks. prfvscas is reordered in place, grafypq
' grows from its existing upper bound and is trimmed at the end, and LblUkN shows progress.
Partial Public Class FrmMain
    Inherits Form

''' <summary>
''' ovlivneni (O, P or N) picks value column 8, 7 or 5 and the parameter code stored; obdobi (R, M
''' or L) picks the grouping and the period code; paramcpq "Y" turns on the file output.
''' </summary>
Sub CaryPrekroceni(ovlivneni, obdobi, paramcpq)
    Dim pozadovany
    Dim odbQ
    '--------------- Seřazení vstupního pole
    If ovlivneni = "O" And obdobi = "R" Then
        ' Keys are column 0 as text ascending, then the value column numerically descending, so
        ' rank 1 in a group holds the largest value; the M and L branches add column 2 or 29 as a
        ' middle key.
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;8", "C;N", "A;D", LblUkN)
        pozadovany = grukMQO
        odbQ = 8
    ElseIf ovlivneni = "O" And obdobi = "M" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;8", "C;N;N", "A;A;D", LblUkN)
        pozadovany = grukMQO
        odbQ = 8
    ElseIf ovlivneni = "O" And obdobi = "L" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;8", "C;C;N", "A;A;D", LblUkN)
        pozadovany = grukMQO
        odbQ = 8

    ElseIf ovlivneni = "P" And obdobi = "R" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;7", "C;N", "A;D", LblUkN)
        pozadovany = grukMQOP
        odbQ = 7
    ElseIf ovlivneni = "P" And obdobi = "M" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;7", "C;N;N", "A;A;D", LblUkN)
        pozadovany = grukMQOP
        odbQ = 7
    ElseIf ovlivneni = "P" And obdobi = "L" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;7", "C;C;N", "A;A;D", LblUkN)
        pozadovany = grukMQOP
        odbQ = 7

    ElseIf ovlivneni = "N" And obdobi = "R" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;5", "C;N", "A;D", LblUkN)
        pozadovany = grukMQP
        odbQ = 5
    ElseIf ovlivneni = "N" And obdobi = "M" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;5", "C;N;N", "A;A;D", LblUkN)
        pozadovany = grukMQP
        odbQ = 5
    ElseIf ovlivneni = "N" And obdobi = "L" Then
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;5", "C;C;N", "A;A;D", LblUkN)
        pozadovany = grukMQP
        odbQ = 5
    End If

    '-------------- Profiltrování prekroceni

    Dim grafypqarr(7, -1)
    ' i2 starts at the current upper bound, so new results go after whatever grafypq already
    ' holds.
    Dim i2 As Object = UBound(grafypq, 2)
    Dim j2 As Object = -1
    Dim j As Object = 0

    Dim maxN
    Dim vahaV0, vahaV1, N
    Dim ir, oddObd, odbN, paramH0, paramH1, paramPQ, iq, zp, predch

    ' Each pass handles one group starting at row j; j advances by the group size until it passes
    ' the last row.
    Do While True

        Dim pocRadPQ As Object = 0
        Dim pocPrePQ As Object = 0

        For ir = j To UBound(prfvscas, 2)
            ' A group ends when column 0 changes, and for M also when column 2 changes; for L rows
            ' outside typobdLod..typobdLdo count in pocRadPQ but not in pocPrePQ.
            If prfvscas(0, ir) <> prfvscas(0, j) Or (obdobi = "M" And prfvscas(2, ir) <> prfvscas(2, j)) Then Exit For
            If obdobi = "M" Or obdobi = "R" Or (obdobi = "L" And prfvscas(2, ir) >= typobdLod And prfvscas(2, ir) <= typobdLdo) Then pocPrePQ = pocPrePQ + 1
            pocRadPQ = pocRadPQ + 1
        Next

        If obdobi = "R" Then
            oddObd = typobdR
        ElseIf obdobi = "M" Then
            ' Column 2 serves as a 1-based index into typobdM.
            oddObd = typobdM(prfvscas(2, j) - 1)
        ElseIf obdobi = "L" Then
            oddObd = typobdL
        End If

        'MAXIMÁLNÍ POČET N PODLE RADKY Q A P
        maxN = 5
        'percentily před polohou 1. pořadí nelze interpolovat, přeskočí se
        Do While (maxN * (pocPrePQ + 0.4) / 100) + 0.3 <= 1 : maxN = maxN + 5 : Loop
        ' maxN starts at the first multiple of 5 whose position N = maxN*(n+0.4)/100+0.3 exceeds
        ' 1: for n = 10, 5 gives 0.82 and 10 gives 1.34, so maxN = 10. odbN counts qualifying rows
        ' only.
        odbN = 0
            For ir = 0 To pocRadPQ - 1

                'Radky Q P
                If obdobi <> "L" Or (obdobi = "L" And prfvscas(2, j + ir) >= typobdLod And prfvscas(2, j + ir) <= typobdLdo) Then

                odbN = odbN + 1

                'prekroceni PQ na urovni 50, 95, 97.5...
                While True
                    N = (maxN * (pocPrePQ + 0.4) / 100) + 0.3
                    ' A target is taken at the first rank at or above N, never at rank 1, which
                    ' has no predecessor; one rank can serve several targets, e.g. with n = 10
                    ' rank 2 serves 10 (N 1.34) and 15 (N 1.86).
                    If Not (odbN >= N And odbN < N + 1 And odbN > 1) Then Exit While
                    vahaV1 = ((odbN - 1 - 0.3) / (pocPrePQ + 0.4)) * 100
                    vahaV0 = ((odbN - 0.3) / (pocPrePQ + 0.4)) * 100

                    paramH0 = prfvscas(odbQ, predch)
                    paramH1 = prfvscas(odbQ, j + ir)
                    ' vahaV1 and vahaV0 are the percentages of ranks odbN-1 and odbN,
                    ' (rank-0.3)/(n+0.4)*100, and the value is interpolated linearly between row
                    ' predch and the current row; for n = 10 rank 2 spans 6.73 to 16.35.
                    paramPQ = paramH0 + (((paramH1 - paramH0) / (vahaV0 - vahaV1)) * (maxN - vahaV1))

                'Ulozit
                    i2 = i2 + 1
                    ' Grows 1000 spare columns at a time; the spare ones are trimmed after the
                    ' loop.
                    If i2 > UBound(grafypq, 2) Then ReDim Preserve grafypq(7, i2 + 1000)
                    grafypq(0, i2) = grafPQ
                    grafypq(1, i2) = prfvscas(0, j)
                    grafypq(2, i2) = oddObd
                    grafypq(3, i2) = pozadovany
                    grafypq(4, i2) = maxN
                    grafypq(5, i2) = Math.Round(maxN, 3) & "%"
                    grafypq(6, i2) = paramPQ
                    grafypq(7, i2) = "Q" & grafypq(5, i2)

                    If paramcpq = "Y" Then
                        j2 = j2 + 1
                        If j2 > UBound(grafypqarr, 2) Then ReDim Preserve grafypqarr(7, j2 + 1000)
                        grafypqarr(0, j2) = grafypq(0, i2)  'Q
                        grafypqarr(1, j2) = grafypq(1, i2)  'clicislo
                        grafypqarr(2, j2) = grafypq(2, i2)  'odd
                        grafypqarr(3, j2) = grafypq(3, i2)  'paramcislo
                        grafypqarr(4, j2) = Format(CDbl(grafypq(4, i2)), "0.000")  'N
                        grafypqarr(5, j2) = grafypq(5, i2)  '%
                        grafypqarr(6, j2) = Format(CDbl(grafypq(6, i2)), "0.000")  'PQ
                        grafypqarr(7, j2) = grafypq(7, i2)  'PQ
                        'Pokud má profil hydrologické údaje (prfjevhlg).
                        If ovlivneni = "N" And prfvscas(35, j) > -1 Then
                            For iq = 0 To UBound(grafPQQarr)
                                If IsNumeric(prfjevhlg(grafPQQarr(iq), prfvscas(35, j))) Then
                                    j2 = j2 + 1
                                    If j2 > UBound(grafypqarr, 2) Then ReDim Preserve grafypqarr(7, j2 + 1000)
                                    grafypqarr(0, j2) = grafPQ    'Q
                                    grafypqarr(1, j2) = prfvscas(0, j)  'clicislo
                                    grafypqarr(2, j2) = oddObd   'odd
                                    grafypqarr(3, j2) = grukMQQarr(grafPQQarr(iq)) 'paramcislo
                                    grafypqarr(4, j2) = Format(CDbl(maxN), "0.000")  'N
                                    grafypqarr(5, j2) = Math.Round(maxN, 3) & "%"  '%
                                    grafypqarr(6, j2) = Format(CDbl(prfjevhlg(grafPQQarr(iq), prfvscas(35, j))), "0.000")  'PQ
                                    grafypqarr(7, j2) = grukMQQarr(grafPQQarr(iq))  'PQ
                                End If
                            Next
                        End If
                    End If

                    'Prekroceni 50, 95, 97.5...
                    If maxN < 95 Then
                        maxN = maxN + 5
                    ElseIf maxN = 95 Then
                        maxN = 97.5
                    ElseIf maxN = 97.5 Then
                        maxN = 98.5
                    ElseIf maxN = 98.5 Then
                        maxN = 99.5
                    ElseIf maxN = 99.5 Then
                        ' After 99.5 the target is the percentage of rank n itself, whose N is
                        ' exactly n, so the last qualifying row is used; 999 then puts N beyond
                        ' any rank and ends output for the group.
                        maxN = ((pocPrePQ - 0.3) / (pocPrePQ + 0.4)) * 100
                    Else
                        maxN = 999
                    End If
                End While
                ' Set only after the loop, so predch still points at the previous qualifying row
                ' during interpolation.
                predch = j + ir

                End If
            Next

        ' Progress shows only when a group happens to start at a multiple of 1000.
        If j / 1000 = Math.Round(j / 1000) Then
            LblUkN.Text = j
        End If

        'Pokud pocitat vsechny
        j = j + pocRadPQ
        ' The buffer is written once it reaches 100000 rows or after the last group, trimmed to j2
        ' first and emptied afterwards.
        If j2 >= 100000 Or j > UBound(prfvscas, 2) Then
            If paramcpq = "Y" Then
                ReDim Preserve grafypqarr(7, j2)
                zp = DLLTOOLS.ClassIO.zapsatSoubor(grafypqarr, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)
                ' A -1 result from the writer raises run-time error 75.
                If zp = -1 Then Error 75
                ReDim grafypqarr(7, -1)
                j2 = -1
            End If
        End If

        If j > UBound(prfvscas, 2) Then Exit Do

    Loop

    LblUkN.Text = j

    '--------------- Zobrayr od-do
    ReDim grafypqarr(7, -1)
    ' Drops the spare columns left by the chunked growth.
    ReDim Preserve grafypq(7, i2)

End Sub

End Class
