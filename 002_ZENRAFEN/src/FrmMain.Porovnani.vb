' Compares one configured table's data file between two task directories, writes a report to file
' number 1 and stores summary counts in column tabarridx of the form-level tabarr. It looks up the
' table in ulohasoubory to get the file name, column names, types and primary-key flags, and turns
' the arguments into column exclusions and a row filter. A quick line-by-line pass first counts
' raw differences. Only when that pass finds some, or in RZA mode, both files are loaded through
' DLLTOOLS, sorted by key and matched record by record. STD mode writes readable lines, while RZ
' and RZA write separator-joined rows tagged with task and difference type. The function returns
' "OK", or "ERR" through the labels at its end.
Option Explicit On

Imports DLLTOOLS
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '*****************************************************************************************************
    'vyhodnotí porovnání
    '*****************************************************************************************************
    Private Function porovnatSoubory(ByVal cesta1 As String, cesta2 As String, tabulka As String, vypsatradky As Long, kontrolaobsahu As Boolean, typporovnani As String, ByVal tabarridx As Integer, uloha1 As String, uloha2 As String, rzhlavniulohaexrows As Array, porovnatsloupce As String, filtrovatsloupce As String) As String
        ' Any runtime error, including one raised inside the DLLTOOLS calls, jumps to errproc,
        ' which closes files 11 and 12 and returns "ERR".
        On Error GoTo errproc
        'filtrovatsloupce = text ohraničený oddělovačem
        Dim a, b, c, d, e, f, g As Object
        Dim filtrsloupce1, primklpriznaky, sloupcetypy, sloupcenazev, podminka As Object
        Dim soubor1, soubor2, souboryexistuji As Object
        Dim pocet0, pocet1, pocet2 As Object
        Dim radek1, radek2 As Object
        Dim data1, data2, zacatek, klicsloupce, stejny As Object
        Dim rozdil1, rozdil2, radek1existuje, rzradek1, rzradek2 As Object
        Dim polozky1, rzklic As Object
        Dim primkl1 As Object = ""
        Dim primkltyp1 As Object = ""
        Dim primklsmer1 As Object = ""
        ' Column index of the table in ulohasoubory; it stays -1 when no row-6 entry equals
        ' tabulka, which leads to tabnenídef.
        Dim ulohaida As Object = -1
        ' Counts records whose key matched but at least one compared column differs; each such
        ' record counts once, not once per column.
        Dim pocetrozdil As Object = 0
        ' pocetnenal1 counts file-2 records with no key match in file 1, and pocetnenal2 counts
        ' file-1 records with no key match in file 2.
        Dim pocetnenal1 As Object = 0
        Dim pocetnenal2 As Object = 0
        Dim filtrsloupce() As Object
        Dim vynechat() As Object
        Dim nalezeno2() As Object
        Dim porovnatsloupcesep As Object = ""
        Dim filtr As Object = ""

        '*****************************************************************************************************
        'porovnání sloupců - definice
        '*****************************************************************************************************
        tabarr(0, tabarridx) = uloha2

        'vysledkovy array
        tabarr(1, tabarridx) = Nothing
        ' Rows 1 to 6 are cleared first, so every early return leaves Nothing in them; rows 3 to 6
        ' are filled only when the full comparison finishes.
        tabarr(2, tabarridx) = Nothing
        tabarr(3, tabarridx) = Nothing
        tabarr(4, tabarridx) = Nothing
        tabarr(5, tabarridx) = Nothing
        tabarr(6, tabarridx) = Nothing

        'určeny sloupce je co porovnavat (pokud ne prazdne)
        If InStr(porovnatsloupce, "-") > 0 Then
            ' A "-" anywhere makes the list an exclusion list, e.g. "POZN-DATUM" leaves those two
            ' columns out; otherwise names joined by "+" are the only columns compared, and an
            ' empty string compares all columns ("n").
            filtrsloupce = Split(porovnatsloupce, "-")
            porovnatsloupcesep = "-"
        Else
            If porovnatsloupce <> "" Then
                filtrsloupce = Split(porovnatsloupce, "+")
                porovnatsloupcesep = "+"
            Else
                ' An empty array, so the loops over filtrsloupce run zero times.
                ReDim filtrsloupce(-1)
                porovnatsloupcesep = "n"
            End If
        End If

        'filtrovaci podminky
        filtrsloupce1 = Split(filtrovatsloupce, "+")

        'vyhledání záznamu tabulky
        For a = 0 To UBound(ulohasoubory, 2)
            ' Row 6 holds the table name; the first match wins and Exit For ends the search.
            If ulohasoubory(6, a) = tabulka Then
                ulohaida = a

                'seznam sloupcu primarniho klice
                Dim klicindexy(-1) As Object
                ' Row 8 marks key columns with "Y", and their indices form primkl1, e.g. "Y;N;Y"
                ' gives "0;2". With no "Y", primkl1 stays empty, and differing files (or RZA) end
                ' in tabnendefvpriklic.
                primklpriznaky = Split(ulohasoubory(8, a), ";")
                For b = 0 To UBound(primklpriznaky)
                    If primklpriznaky(b) = "Y" Then
                        ReDim Preserve klicindexy(UBound(klicindexy) + 1)
                        klicindexy(UBound(klicindexy)) = b
                    End If
                Next b
                primkl1 = Join(klicindexy, ";")

                'typy sloupcu primarniho klice a smer razeni
                sloupcetypy = Split(ulohasoubory(4, a), ";")
                ' Key types and directions follow key order and every direction is "A", so both
                ' files are sorted ascending on each key column. Example: types "T0;T1;T2" with
                ' keys "0;2" give primkltyp1 "T0;T2" and primklsmer1 "A;A".
                Dim primklpol(UBound(klicindexy)) As Object
                Dim primklsmer(UBound(klicindexy)) As Object
                For c = 0 To UBound(klicindexy)
                    primklpol(c) = sloupcetypy(klicindexy(c))
                    primklsmer(c) = "A"
                Next c
                primkltyp1 = Join(primklpol, ";")
                primklsmer1 = Join(primklsmer, ";")

                'nazvy sloupcu
                sloupcenazev = Split(ulohasoubory(3, a), ";")
                ' One slot per configured column name; True means the column is skipped when
                ' matched records are compared.
                ReDim vynechat(UBound(sloupcenazev))

                'samotne filtrovani sloupcu k porovnani v uloze1
                For b = 0 To UBound(vynechat)
                    ' In "-" mode a column is skipped only if its name is in the list; in "+" mode
                    ' it is skipped unless its name is in the list.
                    If porovnatsloupcesep = "-" Then 'zakázané sloupce
                        vynechat(b) = False
                        For d = 0 To UBound(filtrsloupce)
                            If filtrsloupce(d) = sloupcenazev(b) Then
                                vynechat(b) = True
                            End If
                        Next d
                    ElseIf porovnatsloupcesep = "+" Then 'povolené sloupce
                        vynechat(b) = True
                        For d = 0 To UBound(filtrsloupce)
                            If filtrsloupce(d) = sloupcenazev(b) Then
                                vynechat(b) = False
                            End If
                        Next d
                    Else                           'vsechny
                        vynechat(b) = False
                    End If
                Next b

                'filtrovaci podminky ve tvaru index:hodnota
                filtr = ""
                ' Turns "name=value" items joined by "+" into "index:value" items joined by ";"
                ' for nacistSouborF. Example: names "ID;KOD;STAV" and "STAV=1+KOD=X" give
                ' "2:1;1:X". Items without "=" or with an unknown name are dropped.
                For b = 0 To UBound(filtrsloupce1)
                    If InStr(filtrsloupce1(b), "=") > 0 Then
                        podminka = Split(filtrsloupce1(b), "=")
                        For d = 0 To UBound(sloupcenazev)
                            If sloupcenazev(d) = podminka(0) Then
                                If filtr <> "" Then filtr = filtr & ";"
                                filtr = filtr & d & ":" & podminka(1)
                                Exit For
                            End If
                        Next d
                    End If
                Next b
                ' The table name and the row-5 value go into the result array only once the table
                ' has been found.
                tabarr(1, tabarridx) = ulohasoubory(6, a)
                tabarr(2, tabarridx) = ulohasoubory(5, a)
                Exit For
            End If
        Next a
        'v konfiguraci programu není definovaná tabulka
        If ulohaida = -1 Then GoTo tabnenídef

        ' Both files use the same configured file name from row 2 and differ only by directory.
        soubor1 = cesta1 & "\" & ulohasoubory(2, ulohaida)
        soubor2 = cesta2 & "\" & ulohasoubory(2, ulohaida)

        'Test existence souboru
        If Not IO.File.Exists(soubor1) Or Not IO.File.Exists(soubor2) Then
            ' Existence is checked once here for the flag, and again below per file for the STD
            ' report.
            souboryexistuji = False
        Else
            souboryexistuji = True
        End If

        'vypis informaci
        If typporovnani = "STD" Then
            ' PrintLine writes to file number 1, which this function neither opens nor closes, so
            ' it must already be open for output.
            PrintLine(1, "")
            PrintLine(1, "Tabulka: " & tabulka)
            PrintLine(1, "Soubor : " & ulohasoubory(2, ulohaida))
            If System.IO.File.Exists(soubor1) Then
                PrintLine(1, "Úloha 1: " & "OK")
            Else
                PrintLine(1, "Úloha 1: " & "soubor neexistuje")
            End If
            If System.IO.File.Exists(soubor2) Then
                PrintLine(1, "Úloha 2: " & "OK")
            Else
                PrintLine(1, "Úloha 2: " & "soubor neexistuje")
            End If
        End If

        'Soubor neexistuje
        If souboryexistuji = False Then GoTo soubnonex

        'vypocet pro vsechny radky pokud neni toto nastaveno (zbytecne)
        If kontrolaobsahu = False Then Return "OK"

        ' Reached only when kontrolaobsahu is True; otherwise the function has already returned
        ' "OK" with rows 3 to 6 still Nothing, having checked only that the files exist.
        pocet0 = 0
        Dim vypsrad1 As Object = vypsatradky
        ' -1 means no limit; otherwise vypsrad1 caps how many differences, as counted in pocet0,
        ' are written out.
        If Not IsNumeric(vypsrad1) Then vypsrad1 = -1

        FileOpen(11, soubor1, OpenMode.Input)
        FileOpen(12, soubor2, OpenMode.Input)

        ' The first line of each file is read apart as its header, so record counts and the quick
        ' comparison leave it out; STD mode prints it. An empty file makes LineInput fail and ends
        ' in errproc.
        Dim prvnistrsoub1 As Object = LineInput(11)
        Dim prvnistrsoub2 As Object = LineInput(12)

        pocet0 = 0
        pocet1 = 0
        pocet2 = 0
        a = 0
        ' Quick pass reading both files in step. Example: files with 10 and 12 data lines, equal
        ' in the first 10, give pocet0 = 2, one for iteration 10 where only file 1 has ended and
        ' one for iteration 11; iteration 12 ends the loop.
        Do
            a = a + 1
            radek1 = ""
            radek2 = ""
            If Not EOF(11) Then
                radek1 = LineInput(11)
                pocet1 = pocet1 + 1
            End If
            If Not EOF(12) Then
                radek2 = LineInput(12)
                pocet2 = pocet2 + 1
            End If

            'pocet rozdílů (mimo konce souborů)
            If radek1 <> "" And radek2 <> "" And radek1 <> radek2 Then
                pocet0 = pocet0 + 1
            End If

            If EOF(11) And EOF(12) Then Exit Do
            '24.1.2018 11:39 - když se liší délka souborů
            If EOF(11) <> EOF(12) Then pocet0 = pocet0 + 1

            ' Shows progress at every 5000th iteration, e.g. a = 10000 gives 2 = 2.
            If a / 5000 = System.Math.Round(a / 5000) Then LblUkN.Text = "[1/2] " & a
        Loop
        If typporovnani = "STD" Then
            PrintLine(1, "Úloha 1: celkem záznamů " & pocet1)
            PrintLine(1, "Úloha 2: celkem záznamů " & pocet2)
            PrintLine(1, "Sloupce: úloha 1 " & odd & prvnistrsoub1)
            PrintLine(1, "Sloupce: úloha 2 " & odd & prvnistrsoub2)
        End If

        ' Files 11 and 12 are closed before nacistSouborF reads the same paths again.
        FileClose(11)
        FileClose(12)

        'precteni a projiteni celych souboru
        If pocet0 > 0 Or typporovnani = "RZA" Then
            ' pocet0 is reset so that it now counts differences only for the print limit.
            pocet0 = 0

            'samotne porovnani radku
            If primkl1 = "" Then GoTo tabnendefvpriklic
            ' Both files are read with the same column names, types and filter, so column f is the
            ' same field in data1 and data2; the arrays are indexed (column, record).
            data1 = DLLTOOLS.ClassIO.nacistSouborF(soubor1, ulohasoubory(3, ulohaida), ulohasoubory(4, ulohaida), odd, -1, filtr, "", LblUkN)
            data2 = DLLTOOLS.ClassIO.nacistSouborF(soubor2, ulohasoubory(3, ulohaida), ulohasoubory(4, ulohaida), odd, -1, filtr, "", LblUkN)
            data1 = DLLTOOLS.ClassArrays.raditPole2d(data1, primkl1, primkltyp1, primklsmer1, LblUkN)
            data2 = DLLTOOLS.ClassArrays.raditPole2d(data2, primkl1, primkltyp1, primklsmer1, LblUkN)

            ' One slot per file-2 record. "OK" marks records matched by a file-1 record.
            ReDim nalezeno2(UBound(data2, 2))
            ' Both arrays are sorted ascending by key, so matching walks file 2 forward. zacatek
            ' is one past the last matched file-2 record, and later file-1 records search only
            ' from there.
            zacatek = 0
            klicsloupce = Split(primkl1, ";")

            For a = 0 To UBound(data1, 2)
                stejny = False
                ' Each key column is compared. On the first mismatch the loop jumps to the next b,
                ' except at the last file-2 record, where the key loop finishes with stejny False.
                For b = zacatek To UBound(data2, 2)
                    stejny = True
                    For e = 0 To UBound(klicsloupce) 'projiti cely prkl cely zaznam
                        If data1(klicsloupce(e), a) <> data2(klicsloupce(e), b) Then
                            stejny = False
                            If b < UBound(data2, 2) Then GoTo dalsibs
                        End If
                    Next e
                    If stejny = True Then
                        nalezeno2(b) = "OK"

                        ' The next file-1 record starts its search after this file-2 record.
                        zacatek = b + 1

                        'porovnani obsah radku
                        'zjisteni rozdilu aktualniho radku
                        For f = 0 To UBound(data1)
                            'podle aktualnich sloupcu v uloze 1
                            If UBound(vynechat) < UBound(data1) Then ReDim Preserve vynechat(UBound(data1))
                            ' vynechat(f) True means the column is left out of the comparison.
                            ' Values are compared as strings.
                            If CStr(data1(f, a)) <> CStr(data2(f, b)) And vynechat(f) <> True Then
                                ' The first differing compared column counts the record, and GoTo
                                ' dalsia then skips the remaining columns and the RZA output
                                ' below.
                                pocet0 = pocet0 + 1
                                pocetrozdil = pocetrozdil + 1
                                ' Records are printed while pocet0 has not passed vypsrad1;
                                ' counting goes on past the limit.
                                If vypsrad1 = -1 Or pocet0 <= vypsrad1 Then

                                    ' Each field is prefixed with odd, so rozdil1 starts with the
                                    ' separator.
                                    rozdil1 = ""
                                    For d = 0 To UBound(data1)
                                        rozdil1 = rozdil1 & odd & data1(d, a)
                                    Next d
                                    rozdil2 = ""
                                    For d = 0 To UBound(data2)
                                        rozdil2 = rozdil2 & odd & data2(d, b)
                                    Next d

                                    If typporovnani = "STD" Then
                                        ' The number is the record's position in the sorted data
                                        ' plus one, padded to seven digits, e.g. index 41 prints
                                        ' "0000042".
                                        PrintLine(1, Format(a + 1, "0000000") & ": úloha 1 " & rozdil1)
                                        PrintLine(1, Format(a + 1, "0000000") & ": úloha 2 " & rozdil2)
                                    ElseIf typporovnani = "RZ" Or typporovnani = "RZA" Then
                                        radek1existuje = False
                                        ' RZ rows hold task, task type and difference type,
                                        ' followed directly by the fields, since rozdil1 already
                                        ' starts with odd.
                                        rzradek1 = uloha1 & odd & ulohatyp0 & odd & rozdiltyp0 & rozdil1
                                        rzradek2 = uloha2 & odd & ulohatyp1 & odd & rozdiltyp1 & rozdil2

                                        ' The task-1 row is not written when it equals any entry
                                        ' of rzhlavniulohaexrows; the task-2 row is always
                                        ' written.
                                        For g = 0 To UBound(rzhlavniulohaexrows)
                                            If rzradek1 = rzhlavniulohaexrows(g) Then
                                                radek1existuje = True
                                                Exit For
                                            End If
                                        Next g
                                        If radek1existuje = False Then
                                            PrintLine(1, rzradek1)
                                        End If
                                        PrintLine(1, rzradek2)
                                    End If
                                End If
                                GoTo dalsia
                            End If
                        Next f
                        ' Reached only when no compared column differs; in RZA mode equal records
                        ' are written too, with the task-2 row tagged rozdiltyp4.
                        If typporovnani = "RZA" Then

                            rozdil1 = ""
                            For d = 0 To UBound(data1)
                                rozdil1 = rozdil1 & odd & data1(d, a)
                            Next d
                            rozdil2 = ""
                            For d = 0 To UBound(data2)
                                rozdil2 = rozdil2 & odd & data2(d, b)
                            Next d

                            radek1existuje = False
                            rzradek1 = uloha1 & odd & ulohatyp0 & odd & rozdiltyp0 & rozdil1
                            rzradek2 = uloha2 & odd & ulohatyp1 & odd & rozdiltyp4 & rozdil2

                            For g = 0 To UBound(rzhlavniulohaexrows)
                                If rzradek1 = rzhlavniulohaexrows(g) Then
                                    radek1existuje = True
                                    Exit For
                                End If
                            Next g
                            If radek1existuje = False Then
                                PrintLine(1, rzradek1)
                            End If
                            PrintLine(1, rzradek2)

                        End If
                        ' After a match, no further file-2 records are scanned for this file-1
                        ' record.
                        Exit For
                    End If
dalsibs:
                Next b
                If stejny = False Then
                        ' Reached when no file-2 record from zacatek on matched, also when every
                        ' file-2 record was matched before, so the file-1 record counts as missing in task 2.
                        pocet0 = pocet0 + 1
                        pocetnenal2 = pocetnenal2 + 1

                        If vypsrad1 = -1 Or pocet0 <= vypsrad1 Then
                            'vysledkovy list
                            rozdil1 = ""
                            For d = 0 To UBound(data1)
                                rozdil1 = rozdil1 & odd & data1(d, a)
                            Next d

                            If typporovnani = "STD" Then
                                PrintLine(1, Format(a + 1, "0000000") & ": úloha 1 " & rozdil1)
                                PrintLine(1, Format(a + 1, "0000000") & ": úloha 2 - záznam nenalezen")
                            ElseIf typporovnani = "RZ" Or typporovnani = "RZA" Then
                                '26.02.2021 11:49 - záznam s chybějícím klíčem
                                polozky1 = Split(rozdil1, odd)
                                ' Sized like polozky1, so rzklic keeps the field count of rozdil1
                                ' but has only the key fields filled.
                                Dim klicpolozky(UBound(polozky1)) As Object
                                For d = 0 To UBound(klicsloupce)
                                    ' Splitting rozdil1 gives an empty first element because
                                    ' rozdil1 starts with odd, so field i sits at index i+1.
                                    ' Example: fields "7" and "x" split to "", "7", "x", and key
                                    ' index 0 fills slot 1. Non-key slots stay Nothing and join as
                                    ' empty fields.
                                    klicpolozky(klicsloupce(d) + 1) = polozky1(klicsloupce(d) + 1)
                                Next d
                                ' Because slot 0 stays empty, rzklic starts with odd just like
                                ' rozdil1.
                                rzklic = Join(klicpolozky, odd)

                                radek1existuje = False
                                rzradek1 = uloha1 & odd & ulohatyp0 & odd & rozdiltyp0 & rozdil1
                                rzradek2 = uloha2 & odd & ulohatyp1 & odd & rozdiltyp2 & rzklic

                                For g = 0 To UBound(rzhlavniulohaexrows)
                                    If rzradek1 = rzhlavniulohaexrows(g) Then
                                        radek1existuje = True
                                        Exit For
                                    End If
                                Next g
                                If radek1existuje = False Then
                                    PrintLine(1, rzradek1)
                                End If
                                PrintLine(1, rzradek2)

                            End If
                        End If
                End If
dalsia:
                ' Shows progress at every 1000th file-1 record.
                If a / 1000 = System.Math.Round(a / 1000) Then LblUkN.Text = "[2/2] " & a
            Next a

            'zaznamy ulohy 2, ktere v uloze 1 chybi
            For a = 0 To UBound(nalezeno2)
                ' Any file-2 record that no file-1 record matched, including records skipped over
                ' when zacatek moved past them.
                If nalezeno2(a) <> "OK" Then
                    pocetnenal1 = pocetnenal1 + 1
                    rozdil2 = ""
                    For d = 0 To UBound(data2)
                        rozdil2 = rozdil2 & odd & data2(d, a)
                    Next d
                    If typporovnani = "STD" Then
                        PrintLine(1, Format(a + 1, "0000000") & ": úloha 1 - záznam nenalezen")
                        PrintLine(1, Format(a + 1, "0000000") & ": úloha 2 " & rozdil2)
                    ElseIf typporovnani = "RZ" Or typporovnani = "RZA" Then
                        ' These rows ignore the vypsrad1 limit and are not checked against
                        ' rzhlavniulohaexrows.
                        PrintLine(1, uloha2 & odd & ulohatyp1 & odd & rozdiltyp3 & rozdil2)
                    End If
                End If
            Next a
        End If

        LblUkN.Text = ""
        ' Row 3 is 1 when any changed or missing record was found, else 0. With no quick-pass
        ' difference outside RZA mode, all three counters stay 0.
        If pocetrozdil > 0 Or pocetnenal1 > 0 Or pocetnenal2 > 0 Then
            'global arr
            tabarr(3, tabarridx) = 1
        Else
            'global arr
            tabarr(3, tabarridx) = 0
        End If
        'global arr (*rozdily jsou prepocitany, neobsahuji chybejici rows()
        tabarr(4, tabarridx) = pocetrozdil
        tabarr(5, tabarridx) = pocetnenal1
        tabarr(6, tabarridx) = pocetnenal2

        If typporovnani = "STD" Then
            ' Changed records and records missing in either task. For example, 3 changed records
            ' with 1 and 2 missing print 6 (3). Chr(41) is the closing parenthesis.
            PrintLine(1, "Rozdíly: počet záznamů " & pocetrozdil + pocetnenal1 + pocetnenal2 & " (z toho rozdílné existující záznamy: " & pocetrozdil & Chr(41))
        End If
        Return "OK"
errproc:
        ' Input files 11 and 12 can still be open if the error came during the quick pass.
        FileClose(11, 12)
        LblUkN.Text = ""
        If typporovnani = "STD" Then
            PrintLine(1, "Rozdíly: nebylo možné vyhledat (chyba během výpočtu)")
        End If
        Return "ERR"
' Reached when the configuration flags no key column with "Y"; the quick pass has already run and
' its files are closed.
tabnendefvpriklic:
        LblUkN.Text = ""
        If typporovnani = "STD" Then
            PrintLine(1, "Rozdíly: nebylo možné vyhledat (v konfiguraci programu nejsou definovány sloupce primárního klíče tabulky)")
        End If
        Return "ERR"
tabnenídef:
        LblUkN.Text = ""
        If typporovnani = "STD" Then
            PrintLine(1, "Rozdíly: nebylo možné vyhledat (v konfiguraci programu nebyla nalezena definice tabulky)")
        End If
        Return "ERR"
' At least one of the two files does not exist; STD mode has already printed which one.
soubnonex:
        LblUkN.Text = ""
        If typporovnani = "STD" Then
            PrintLine(1, "Rozdíly: nebylo možné vyhledat (nebyla nalezena tabulka pro porovnání dat)")
        End If
        Return "ERR"
    End Function
End Class
