Imports System.IO

Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.FrmMsgBox


Partial Public Class FrmMain
    Inherits Form


    Public Sub Statistiky()
        Dim hodnota As Object, i As Object, ii As Object, pb As Object, soubor As Object
        Dim paramui As Object, chybny As Boolean, pocetmesicu As Object
        Dim paramcpq, parampph, paramhkota, paramhqdelta, medianyn, paramcvs, paramchn, paramcrdt, parammzana, parammvel As Object
        Dim paramfag, parammag, paramjcrj, paramjppj, paramjvzo, ukazatel, paramstatj As Object
        Dim separator() As String
        Dim cmdargs() As Object

        ' From here any run-time error, including errors raised inside the called analyses and in
        ' nacistTabulku, jumps to chyba. logtext then still holds the message of the last step
        ' reached, so the error report names where processing stopped.
        On Error GoTo chyba
        ' ukoncit is cleared before the run and tested between the steps below. Once it is True,
        ' the next test jumps to chyba, which replaces the message with the cancellation text.
        ukoncit = False

        Me.Cursor = Cursors.WaitCursor

        LblUkN.Text = ""

        '*** parametry aplikace (složka úlohy, uživatelské rozhraní, zámek, výběr analýz)

        cmdargs = System.Environment.GetCommandLineArgs()

        ' With exactly four arguments after the povparams ones, they give the start progress step,
        ' the seconds already elapsed and the window position. Otherwise the run starts at step 0
        ' with the clock at the current time.
        If UBound(cmdargs) = povparams + 4 Then
            startproc = cmdargs(povparams + 1)
            ' The argument counts elapsed seconds, so the clock is moved back by that amount. For
            ' example, "12" makes starttime 12 seconds earlier than now, and later time readings
            ' include that offset.
            starttime = Now.AddSeconds(-1 * cmdargs(povparams + 2))

            Me.Left = progressPositionX(cmdargs(povparams + 3), Me.Width, Screen.PrimaryScreen)
            Me.Top = progressPositionY(cmdargs(povparams + 4), Me.Height, Screen.PrimaryScreen)
        Else
            startproc = 0
            starttime = Now

            ' This places the form in the bottom-right corner of the primary working area.
            ' Example: a working width of 1920 and a form width of 400 give a Left of 1520.
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        End If

        Me.Show()

        ' Calls made before the configuration is read pass an empty log path. Only the calls after
        ' the parameter checks pass souborlog.
        logtext = zpracProgress(startproc, 0, "spouštění programu", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        'program nemá dialog, bez úplných parametrů skončí chybou
        If UBound(cmdargs) < povparams Then
            ' Err.Number is still 0 for this jump, so chyba reports only this text, with no error
            ' description appended.
            logtext = "Chybné parametry volání programu (složka úlohy, Y/N/S, Y/N a 17 parametrů výběru analýz) !"
            GoTo chyba
        End If

        ' Double quotes are removed so that a folder passed with a stray quote still names an
        ' existing directory.
        cmdargs(1) = Replace(cmdargs(1), Chr(34), "")

        '*** globální proměnné programu

        dokonceno = False
        varovani = False

        ' Every file path read from the configuration is built as this folder plus "\" plus a file
        ' name.
        adresarvar = cmdargs(1)

        ' A missing folder ends the run before the configuration is read. At that point souborerr
        ' has not been set from it.
        If Directory.Exists(adresarvar) = False Then
            logtext = "Chybné parametry volání programu (neplatná složka úlohy) !"
            GoTo chyba
        End If

        ' The title shows the program name followed by the folder name that Dir returns for the
        ' folder path.
        Me.Text = prgfullname & " [" & Dir(adresarvar, FileAttribute.Directory) & "]"

        'cesty k souborům a kódy
        logtext = zpracProgress(startproc, 0, "načítání konfigurace cfg", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        ' Each configuration line is matched by its leading fields. Lines that match no branch are
        ' ignored.
        If File.Exists(souborcfg) Then
            FileOpen(1, souborcfg, OpenMode.Input)

            Do While EOF(1) = False

                hodnota = LineInput(1)

                ' Field 0 is the line kind and field 1 the item. For example,
                ' "FILE#UTOK#utok.txt#h#t" gives separator(1) "UTOK" and separator(2) "utok.txt".
                separator = Split(hodnota, "#")
                ' Missing fields stay Nothing, so short lines can be matched like full ones.
                ReDim Preserve separator(4)

                ' An InStr result of 1 means the line starts with the prefix, ignoring case. The
                ' @LOG, @ERR and @MSG tests come before the general FILE# test, so those lines set
                ' the special paths instead of falling into the table Select, where no Case would
                ' match them.
                If InStr(hodnota, "SEPARATOR#", CompareMethod.Text) = 1 Then
                    odd = separator(1)
                    ' A line of just "SEPARATOR#" or "SEPARATOR##" leaves field 1 empty, and "#"
                    ' is then used.
                    If odd = "" Then odd = "#"

                ElseIf InStr(hodnota, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                    ' Field 1 holds the @LOG tag, so the file name is read from field 2.
                    souborlog = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#@ERR#", CompareMethod.Text) = 1 Then
                    souborerr = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#@MSG#", CompareMethod.Text) = 1 Then
                    soubormsg = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#", CompareMethod.Text) = 1 Then
                    ' 0 path, 1 header, 2 types, 3 table code for messages
                    soubor = New Object() {adresarvar & "\" & separator(2), separator(3), separator(4), separator(1)}
                    ' The table code is matched regardless of case. An unknown code drops the
                    ' built array. A code that appears twice keeps the last line.
                    Select Case UCase(separator(1))
                        Case "PRFVSCAS" : souborprfvscas = soubor
                        Case "PRFJEV" : souborprfjev = soubor
                        Case "PRFJEVHLG" : souborprfjevhlg = soubor
                        Case "PRFJEVAG" : souborprfjevag = soubor
                        Case "UTOK" : souborutok = soubor
                        Case "NADRZ" : soubornadrz = soubor
                        Case "NACHAR" : soubornachar = soubor
                        Case "PRFCASJ" : souborprfcasj = soubor
                        Case "JAKPOZ" : souborjakpoz = soubor
                        Case "GRAFPRF" : souborgrafprf = soubor
                        Case "GRAFTOK" : souborgraftok = soubor
                        Case "GRAFJPRF" : souborgrafjprf = soubor
                        Case "GRAFJTOK" : souborgrafjtok = soubor
                        Case "STATJPRF" : souborstatjprf = soubor
                    End Select

                ElseIf InStr(hodnota, "GRAF#", CompareMethod.Text) = 1 Then
                    ' The value in field 2 is stored for the named item. Items that are not listed
                    ' are ignored.
                    Select Case UCase(separator(1))
                        Case "PQ" : grafPQ = separator(2)
                        Case "HQDELTA" : grafHQDELTANA = separator(2)
                        Case "HKOTA" : grafHKOTANA = separator(2)
                        Case "PKOTA" : grafPKOTANA = separator(2)
                        Case "CVS" : grafCVS = separator(2)
                        Case "CHN" : grafCHN = separator(2)
                        Case "MZANA" : grafMZANA = separator(2)
                        Case "MVEL" : grafMVEL = separator(2)
                        Case "FAG" : grafFAG = separator(2)
                        Case "MAG" : grafMAG = separator(2)
                        Case "JCRJ" : grafJCRJ = separator(2)
                        Case "JCRV" : grafJCRV = separator(2)
                        Case "JPPJ" : grafJPPJ = separator(2)
                        Case "JVZO" : grafJVZO = separator(2)
                    End Select

                Else
                    ' CODE#, GRAFCODE# and STATCODE# lines: list#item#value
                    Select Case UCase(separator(0) & "#" & separator(1) & "#" & separator(2))
                        ' The key is upper-cased, so list and item names match regardless of case.
                        ' Every value is taken from field 3.
                        Case "CODE#AGR#OVL" : agrOVL = separator(3)
                        Case "CODE#PVS#S" : pvsS = separator(3)
                        Case "CODE#TYPOBD#R" : typobdR = separator(3)
                        Case "CODE#TYPOBD#L" : typobdL = separator(3)
                        ' Val reads a leading number and gives 0 when there is none. For example,
                        ' "12abc" gives 12 and "x" gives 0.
                        Case "CODE#TYPOBD#LOD" : typobdLod = Val(separator(3))
                        Case "CODE#TYPOBD#LDO" : typobdLdo = Val(separator(3))
                        ' A ";"-separated value becomes an array. For example, "A;B;C" gives three
                        ' elements, indexed 0 to 2.
                        Case "CODE#TYPOBD#M" : typobdM = Split(separator(3), ";")
                        Case "CODE#CHARKOTA#AS" : charkotaAS = separator(3)
                        Case "CODE#CHARKOTA#AZ" : charkotaAZ = separator(3)
                        Case "GRAFCODE#PQ#MQP" : grukMQP = separator(3)
                        Case "GRAFCODE#PQ#MQO" : grukMQO = separator(3)
                        Case "GRAFCODE#PQ#MQOP" : grukMQOP = separator(3)
                        Case "GRAFCODE#PQ#MQQ" : grukMQQarr = Split(separator(3), ";")
                        Case "GRAFCODE#PQ#PQQ" : grafPQQarr = Split(separator(3), ";")
                        Case "GRAFCODE#PKOTA#AS" : grukAS = separator(3)
                        Case "GRAFCODE#PKOTA#AZ" : grukAZ = separator(3)
                        Case "GRAFCODE#PKOTA#P10" : grukP10 = separator(3)
                        Case "GRAFCODE#PKOTA#P20" : grukP20 = separator(3)
                        Case "GRAFCODE#PKOTA#P40" : grukP40 = separator(3)
                        Case "GRAFCODE#PKOTA#P60" : grukP60 = separator(3)
                        Case "GRAFCODE#PKOTA#P80" : grukP80 = separator(3)
                        Case "GRAFCODE#PKOTA#P90" : grukP90 = separator(3)
                        Case "GRAFCODE#PKOTA#P100" : grukP100 = separator(3)
                        Case "GRAFCODE#CVS#CVS" : grukCVSarr = Split(separator(3), ";")
                        ' Only element 0 of grukCHNarr is set from the configuration.
                        Case "GRAFCODE#CHN#CHN" : grukCHNarr(0) = separator(3)
                        Case "GRAFCODE#CHN#HNAS" : grukHNAS = separator(3)
                        Case "GRAFCODE#CHN#HNAZ" : grukHNAZ = separator(3)
                        Case "GRAFCODE#CHN#HNAO" : grukHNAO = separator(3)
                        Case "GRAFCODE#CHN#HNAN" : grukHNAN = separator(3)
                        Case "GRAFCODE#MZANA#MZASN" : grukMZASN = separator(3)
                        Case "GRAFCODE#MVEL#PRUM" : grukMVELPRUM = separator(3)
                        Case "GRAFCODE#MVEL#MIN" : grukMVELMIN = separator(3)
                        Case "GRAFCODE#MVEL#MAX" : grukMVELMAX = separator(3)
                        Case "GRAFCODE#FAG#OVT" : grukOVT = separator(3)
                        Case "GRAFCODE#MAG#OVP" : grukOVP = separator(3)
                        Case "GRAFCODE#JCRJ#JCRJ" : grukJCRJ = separator(3)
                        Case "GRAFCODE#JCRV#7", "GRAFCODE#JCRV#8", "GRAFCODE#JCRV#9", "GRAFCODE#JCRV#10", "GRAFCODE#JCRV#11"
                            ' The item text "7" to "11" is used as the array index. For example,
                            ' GRAFCODE#JCRV#9#x stores x at index 9, so the array must reach index
                            ' 11.
                            grukJCRVarr(separator(2)) = separator(3)
                        Case "GRAFCODE#JPPJ#LODTK" : grukLODTK = separator(3)
                        Case "GRAFCODE#JVZO#LVSTX" : grukLVSTX = separator(3)
                        Case "GRAFCODE#JVZO#LZTRX" : grukLZTRX = separator(3)
                        Case "STATCODE#KONC#POC" : statKONCPOC = separator(3)
                        Case "STATCODE#KONC#MIN" : statKONCMIN = separator(3)
                        Case "STATCODE#KONC#MAX" : statKONCMAX = separator(3)
                        Case "STATCODE#KONC#PRU" : statKONCPRU = separator(3)
                        Case "STATCODE#KONC#MED" : statKONCMED = separator(3)
                        Case "STATCODE#KONC#P90" : statKONCP90 = separator(3)
                    End Select

                End If

            Loop

            ' Handle 1 is released here so that the table loading below can open files.
            FileClose(1)

        Else
            ' A missing configuration file is fatal, because the file paths and codes come only
            ' from it.
            logtext = "Soubor " & souborcfg & " neexistuje !"
            GoTo chyba
        End If

        ' The error file is created at the start with only the program name. Success deletes it
        ' and failure rewrites it with the message, so a file left behind marks a run that did not
        ' finish normally.
        If souborerr <> "" Then
            File.WriteAllText(souborerr, prgfullname)
        End If

        ' This runs after the whole file is read, so the SEPARATOR line may appear anywhere. "tab"
        ' in any case becomes a tab character.
        If UCase(odd) = "TAB" Then odd = Chr(9)

        'aktivace lock a výběr analýz

        paramui = cmdargs(2)
        ' Any value other than N or S becomes Y. For example, "n" or "x" both give "Y", which
        ' turns on the final dialogs.
        If paramui <> "N" And paramui <> "S" Then
            paramui = "Y"
        End If

        ' Only an exact "Y" enables the lock. Anything else, such as "y", gives "N".
        If cmdargs(3) = "Y" Then
            paramlock = "Y"
        Else
            paramlock = "N"
        End If

        ' Arguments 4 to 20 are the 17 analysis selections.
        paramcpq = cmdargs(4) : parampph = cmdargs(5) : paramhkota = cmdargs(6) : paramhqdelta = cmdargs(7) : medianyn = cmdargs(8)
        paramcvs = cmdargs(9) : paramchn = cmdargs(10) : paramcrdt = cmdargs(11) : parammzana = cmdargs(12) : parammvel = cmdargs(13)
        paramfag = cmdargs(14) : parammag = cmdargs(15) : paramjcrj = cmdargs(16) : paramjppj = cmdargs(17) : paramjvzo = cmdargs(18)
        ukazatel = cmdargs(19) : paramstatj = cmdargs(20)

        chybny = False
        ' These ten switches must be exactly Y or N, and any other value fails the whole check.
        For Each hodnota In New Object() {paramcpq, medianyn, paramchn, paramcrdt, parammzana, parammvel, paramfag, parammag, paramjppj, paramjvzo}
            If hodnota <> "Y" And hodnota <> "N" Then chybny = True
        Next
        ' Wrapping both the list and the value in ";" allows only whole entries to match. For
        ' example, "C" would be found inside "YC" without the delimiters, but ";C;" is not in the
        ' list.
        If InStr(";YC;YP;YM;YN;N;", ";" & parampph & ";") = 0 Or InStr(";Y;R;N;", ";" & paramstatj & ";") = 0 Then chybny = True
        ' A histogram class count must be N or a number of at least 1. For example, "abc" has a
        ' Val of 0 and is rejected, while "10" passes.
        If (paramhkota <> "N" And Val(paramhkota) < 1) Or (paramhqdelta <> "N" And Val(paramhqdelta) < 1) Then chybny = True
        ' A series mask is either N or exactly 18 characters, each Y or N. The two Replace calls
        ' remove both letters, so any other character leaves text behind.
        If paramcvs <> "N" And (Len(paramcvs) <> 18 Or Replace(Replace(paramcvs, "Y", ""), "N", "") <> "") Then chybny = True
        ' This follows the same rule as the series mask, but with a length of 6.
        If paramjcrj <> "N" And (Len(paramjcrj) <> 6 Or Replace(Replace(paramjcrj, "Y", ""), "N", "") <> "") Then chybny = True

        ' The message repeats the whole command line so that the wrong value can be seen in the
        ' log.
        If chybny Then
            logtext = "Chybné parametry volání programu (výběr analýz: " & Join(cmdargs, " ") & ") !"
            GoTo chyba
        End If

        logtext = zpracProgress(startproc, 0, "parametry modulu načteny", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        If ukoncit Then GoTo chyba

        '*** zápis souboru logu

        logtext = zpracProgress(startproc, 0, "zápis do log souboru", ProgressUk, LblUk, LblUkT, "", starttime, prgname)
        ' From here on the progress calls also write to the log file, starting with the version
        ' and then each parameter as it was accepted.
        logtext = zpracProgress(startproc, 0, "verze: " & prgfullname & " " & prgverze, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "začátek zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        logtext = zpracProgress(startproc, 0, "data: " & adresarvar, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace uživatelského rozhraní                : " & paramui, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace zámku aplikace během výpočtu          : " & paramlock, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "čáry překročení průtoků                        : " & paramcpq, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "pravděpodobnostní pole hladin                  : " & parampph, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "histogram hladin (počet tříd)                  : " & paramhkota, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "histogram změn hladin (počet tříd)             : " & paramhqdelta, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "medián v histogramech                          : " & medianyn, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "časové řady množství                           : " & paramcvs, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "časové řady hladin                             : " & paramchn, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "datum v časových řadách                        : " & paramcrdt, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "nevyužité objemy nádrží                        : " & parammzana, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "měsíční výroba energie                         : " & parammvel, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "podélné profily ovlivnění                      : " & paramfag, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "grafy ovlivnění                                : " & parammag, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "časové řady jakosti                            : " & paramjcrj, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "podélné profily jakosti (koncentrace, látky)   : " & paramjppj & " " & paramjvzo, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "ukazatel jakosti                               : " & ukazatel, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "statistiky jakosti                             : " & paramstatj, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        If ukoncit Then GoTo chyba

        '*** načtení tabulek

        logtext = zpracProgress(startproc, 1, "načítání tabulek", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        ' The time-series table is loaded only when one of these analyses needs it. pocetkroku and
        ' krok are therefore set only in this case.
        If paramcpq = "Y" Or parampph <> "N" Or paramhkota <> "N" Or paramhqdelta <> "N" Or paramcvs <> "N" Or paramchn = "Y" Or parammzana = "Y" Or parammvel = "Y" Then
            prfvscas = nacistTabulku(souborprfvscas, True)

            'počet kroků (věty prvního profilu) a krok výpočtu podle dvou prvních vět
            pocetkroku = 0
            ' Tables are indexed as (column, row). The loop counts leading rows whose column 0
            ' equals the first row's and stops at the first difference. For example, A, A, A, B
            ' gives 3.
            For i = 0 To UBound(prfvscas, 2)
                If prfvscas(0, i) <> prfvscas(0, 0) Then Exit For
                pocetkroku = pocetkroku + 1
            Next
            krok = "M"
            ' The default is "M". If rows 0 and 1 share column 2, the result is "H" when column 3
            ' also matches and "D" otherwise. AndAlso avoids reading row 1 when there is only one
            ' row.
            If pocetkroku > 1 AndAlso prfvscas(2, 1) = prfvscas(2, 0) Then krok = IIf(prfvscas(3, 1) = prfvscas(3, 0), "H", "D")
        End If

        If paramcpq = "Y" Then
            'profily s hydrologickými údaji nejsou povinné; sloupec 35 = věta profilu v prfjevhlg nebo -1
            prfjevhlg = nacistTabulku(souborprfjevhlg, False)
            ' Each row gets the index of the first prfjevhlg row with the same column 0. This is a
            ' linear search, so the cost grows with the product of the two row counts.
            For i = 0 To UBound(prfvscas, 2)
                prfvscas(35, i) = -1
                For ii = 0 To UBound(prfjevhlg, 2)
                    If prfjevhlg(0, ii) = prfvscas(0, i) Then
                        prfvscas(35, i) = ii
                        Exit For
                    End If
                Next
            Next
            ' The array starts with 8 entries in its first dimension and none in its second.
            ReDim grafypq(7, -1)
        End If

        ' nachar is needed by the level histogram and by every level probability variant except
        ' YN.
        If paramhkota <> "N" Then nadrz = nacistTabulku(soubornadrz, True)
        If paramhkota <> "N" Or (parampph <> "N" And parampph <> "YN") Then nachar = nacistTabulku(soubornachar, True)

        If paramfag = "Y" Or parammag = "Y" Or paramjppj = "Y" Or paramjvzo = "Y" Then
            ' prfjev is required for the influence and quality profiles.
            prfjev = nacistTabulku(souborprfjev, True)
            'tabulka toků není povinná, bez ní se tok bere z profilu
            utok = nacistTabulku(souborutok, False)
        End If

        If paramfag = "Y" Or parammag = "Y" Then prfjevag = nacistTabulku(souborprfjevag, True)

        ' Unlike the step count above, this counts every row whose column 0 matches the first
        ' row's, not only leading ones. For example, A, A, B, A gives 3.
        If paramjcrj <> "N" Or paramjppj = "Y" Or paramjvzo = "Y" Then
            prfcasj = nacistTabulku(souborprfcasj, True)
            pocetmesicu = 0
            For i = 0 To UBound(prfcasj, 2)
                If prfcasj(0, i) = prfcasj(0, 0) Then pocetmesicu = pocetmesicu + 1
            Next
        End If

        ' Both R and Y load the quality table.
        If paramstatj <> "N" Then jakpoz = nacistTabulku(souborjakpoz, True)

        LblUkN.Text = ""

        If ukoncit Then GoTo chyba

        '*** výstupní soubory se zakládají znovu

        For Each soubor In New Object() {souborgrafprf, souborgraftok, souborgrafjprf, souborgrafjtok, souborstatjprf}
            ' Every output file with a non-empty path gets its header written before any analysis
            ' adds data.
            If soubor(0) <> "" Then zapsatHlavicku(soubor(0), odd, soubor(1))
        Next

        '*** analýzy

        If paramcpq = "Y" Then
            ' pb is the progress value for each analysis, and it rises from 5 to 95 in the order
            ' the analyses run.
            pb = 5
            logtext = zpracProgress(startproc, pb, "čáry překročení průtoků", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            ' This makes nine calls, one for each pair of N/P/O and R/M/L, with a cancel test
            ' before each call.
            For Each hodnota In New Object() {"N", "P", "O"}
                For Each i In New Object() {"R", "M", "L"}
                    If ukoncit Then GoTo chyba
                    CaryPrekroceni(hodnota, i, paramcpq)
                Next
            Next
        End If

        If parampph <> "N" Then
            pb = 15
            logtext = zpracProgress(startproc, pb, "pravděpodobnostní pole hladin", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            PravdepodobnostniPoleHladin(parampph)
        End If

        If paramhkota <> "N" Then
            pb = 25
            logtext = zpracProgress(startproc, pb, "histogram hladin", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            ' The same routine builds both histograms, with the class count taken from its
            ' argument through Val.
            Histogramprfvscas(grafHKOTANA, typobdR, Val(paramhkota), 25, medianyn)
        End If

        If paramhqdelta <> "N" Then
            pb = 30
            logtext = zpracProgress(startproc, pb, "histogram změn hladin", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            Histogramprfvscas(grafHQDELTANA, typobdR, Val(paramhqdelta), 32, medianyn)
        End If

        If paramcvs <> "N" Then
            pb = 35
            logtext = zpracProgress(startproc, pb, "časové řady množství", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            ' The same routine serves quantities ("VS", with the 18-character mask) and levels
            ' ("HN", with no mask).
            CasoveRadyMnozstvi("VS", paramcrdt, paramcvs)
        End If

        If paramchn = "Y" Then
            pb = 45
            logtext = zpracProgress(startproc, pb, "časové řady hladin", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            CasoveRadyMnozstvi("HN", paramcrdt, "")
        End If

        If parammzana = "Y" Then
            pb = 55
            logtext = zpracProgress(startproc, pb, "nevyužité objemy nádrží", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            NevyuziteObjemyNadrzi()
        End If

        If parammvel = "Y" Then
            pb = 60
            logtext = zpracProgress(startproc, pb, "měsíční výroba energie", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            MesicniVyrobaEnergie()
        End If

        If paramfag = "Y" Then
            pb = 65
            logtext = zpracProgress(startproc, pb, "podélné profily ovlivnění", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            ' prfjev is sorted before this analysis and again before GrafyOvlivneni, so each one
            ' receives the table sorted by column 0.
            prfjev = raditPole2d(prfjev, "0", "C", "A", LblUkN)
            PodelneProfilyOvlivneni(pb)
        End If

        If parammag = "Y" Then
            pb = 70
            logtext = zpracProgress(startproc, pb, "grafy ovlivnění", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            prfjev = raditPole2d(prfjev, "0", "C", "A", LblUkN)
            GrafyOvlivneni()
        End If

        If paramjcrj <> "N" Then
            pb = 75
            logtext = zpracProgress(startproc, pb, "časové řady jakosti", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            CasoveRadyJakost(paramcrdt, paramjcrj, ukazatel)
        End If

        If paramjppj = "Y" Or paramjvzo = "Y" Then
            pb = 85
            logtext = zpracProgress(startproc, pb, "podélné profily jakosti", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            ' pocetmesicu is always set at this point, because loading prfcasj also runs when
            ' paramjppj or paramjvzo is Y.
            PodelneProfilyJakost(paramjppj, paramjvzo, pocetmesicu, ukazatel, pb)
        End If

        ' Y and R both run the statistics. Only R passes True as the final argument.
        If paramstatj <> "N" Then
            pb = 95
            logtext = zpracProgress(startproc, pb, "statistiky jakosti", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            If ukoncit Then GoTo chyba
            'sloupce jakpoz: 0 místo, 1 ukazatel, 2 rok, 5 hodnota
            StatistikaJakost(jakpoz, 0, 1, 5, souborstatjprf, 2, paramstatj = "R")
        End If

        '*** ukončení procedury

        If ukoncit Then GoTo chyba

        LblUkN.Text = ""

        ' varovani is cleared at the start, and it selects both the final log line and the final
        ' message.
        If varovani = False Then
            logtext = zpracProgress(startproc, 100, "konec zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        Else
            logtext = zpracProgress(startproc, 100, "konec zpracování (zpracování probělo s varovnými zprávami)", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        End If
        ' FileClose with no argument closes every file opened by FileOpen.
        FileClose()

        ' Removing the error file marks that the run succeeded.
        If File.Exists(souborerr) Then
            File.Delete(souborerr)
        End If

        Me.Cursor = Cursors.Default

        ' Only Y shows a dialog. With N or S and warnings present, the message file, if
        ' configured, is written with the program name instead.
        If paramui = "Y" Then
            If varovani = False Then
                zprava(Me.Text, "Zpracování bylo dokončeno.", False, False, "OK")
            Else
                zprava(Me.Text, "Zpracování bylo dokončeno s varovnými zprávami." & vbCrLf & "Detaily naleznete v souboru protokolu o řešení úlohy.", False, False, "EXCLAMATION")
            End If
        ElseIf varovani And soubormsg <> "" Then
            File.WriteAllText(soubormsg, prgfullname)
        End If

        Exit Sub

' This is reached by an explicit jump with logtext already set, or by a run-time error with
' Err.Number set.
chyba:

        ' Run-time errors of the analyses keep the step reached and add their description.
        If Err.Number <> 0 Then logtext = logtext & " (" & Err.Description & ")"

        ' This stops cleanup errors from jumping back into this handler, so the report below is
        ' always attempted.
        On Error Resume Next

        FileClose()

        ' A cancellation replaces the whole message, including any appended error description.
        If ukoncit = True Then logtext = "ukončení výpočtu na žádost uživatele"

        ' The error file keeps the program name on its first line, and the message is added below
        ' it.
        If souborerr <> "" Then
            File.WriteAllText(souborerr, prgfullname & vbCrLf & logtext)
        End If

        zpracProgress(startproc, 100, "výpočet skončil chybou (" & logtext & ")", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        Me.Cursor = Cursors.Default

        ' The dialog appears for UI mode Y, or whenever no error file path is set. A failure is
        ' therefore reported either on screen or in the error file.
        If paramui = "Y" Or souborerr = "" Then
            zprava(Me.Text, "Chyba: " & vbCrLf & logtext, False, False, "CRITICAL")
        End If

        LblUk.Text = "Postup zpracování..."

    End Sub

    'načtení tabulky úlohy (soubor: cesta, hlavička, typy, kód tabulky); hodnoty sloupců typu N se převedou na čísla
    Function nacistTabulku(soubor As Object, povinna As Boolean) As Object(,)
        ' The table is the array returned by nacistSoubor for the path, header and types, read
        ' with the current separator.
        Dim tabulka(,) As Object, typy() As String, i As Integer, j As Integer
        tabulka = nacistSoubor(soubor(0), soubor(1), soubor(2), odd, -1, LblUkN)
        ' A first-dimension upper bound of -1 means an empty table. For a required table, error 53
        ' ("File not found") is raised to the caller's handler, which appends that description to
        ' this message. An optional table is returned empty instead.
        If povinna And UBound(tabulka, 1) = -1 Then
            logtext = "Chyba při načítání souboru (" & soubor(3) & ") !" & vbCrLf & soubor(0)
            Err.Raise(53)
        End If
        ' The types string gives one type per column. For example, "T;N;N" converts columns 1 and
        ' 2. The Min call ignores extra types and extra columns.
        typy = Split(soubor(2), ";")
        For i = 0 To Math.Min(UBound(typy), UBound(tabulka, 1))
            If typy(i) = "N" Then
                For j = 0 To UBound(tabulka, 2)
                    ' Only cells that IsNumeric accepts become Double, following the current
                    ' culture. Other cells keep the text as read.
                    If IsNumeric(tabulka(i, j)) Then tabulka(i, j) = CDbl(tabulka(i, j))
                Next
            End If
        Next
        Return tabulka
    End Function

End Class
