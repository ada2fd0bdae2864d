' Runs the whole table-comparison job of FrmMain in the single method Vypocet. It collects
' parameters from the command line or the FrmParams dialog, reads the cfg file into form-level
' fields, and checks both task folders and their INFO files. It then either writes a STD
' comparison report or maintains a registry made of RZ_ULO, RZ_INF, RZ_TAB and one data file per
' table. State is shared through fields such as adresarvar, odd, ulohasoubory, infarr and tabarr;
' tabarr is read back after each porovnatSoubory call. Errors and cancellations end at the labels
' chyba and ukonceni, which close files, update the error and message files and, in dialog mode,
' reopen the parameter dialog for another run.
Imports System.IO
Imports System.Threading

Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.FrmFileView


Partial Public Class FrmMain
    Inherits Form


    ''' <summary>
    ''' Control leaves this method only through Exit Sub after an empty dialog or at the normal end,
    ''' or by falling out of chyba when no dialog is in use. Both end labels can jump back to
    ''' lblspustitdialog.
    ''' </summary>
    Public Sub Vypocet()
        ' Every local is Object, so comparisons such as hodnota = "OK" and sums of tabarr cells
        ' are resolved at run time. A failed conversion raises an error that On Error sends to
        ' chyba.
        Dim hodnota As Object, i As Object, ii As Object, iii As Object, iv As Object
        Dim paramui As Object, rpm As Object, pocvyp As Object, zpracovani As Object
        Dim povzobrazeni, ulohazak, polozky, tabulky, ulohahlavni, ulohavedl, soutmp, soutmp2, pp, soubortab As Object
        Dim rozdilex, rozdilxp, rozdilxm, rozdilr, pocrozdtab, pb, pb2, vrcena, radek, radekpole, novytxt As Object
        Dim cmdargs() As Object
        Dim spustitdialog As Boolean
        Dim ptabarr(), stabarr(), souborrzdat(), arrhlavni() As Object
        Dim arrrz(,) As Object

        ' From here any runtime error, including a missing file or an index beyond cmdargs, jumps
        ' to chyba. For errors that set no message of their own, the text reported is whatever
        ' logtext last held.
        On Error GoTo chyba
        ukoncit = False

        If ukoncit = True Then GoTo chyba

        Me.Cursor = Cursors.WaitCursor

        LblUkN.Text = ""

        '*** parametry applikace (hlavní a porovnávaná úloha, typ výpočtu)

        cmdargs = System.Environment.GetCommandLineArgs()

        ' Exactly four arguments beyond povparams carry the caller's progress context: startproc,
        ' elapsed seconds and the window X and Y positions. Any other count falls back to the
        ' defaults below.
        If UBound(cmdargs) = povparams + 4 Then

            startproc = cmdargs(povparams + 1)
            ' Backdating starttime keeps the elapsed time continuous with the caller. Passing 30
            ' sets starttime to now minus 30 seconds.
            starttime = Now.AddSeconds(-1 * cmdargs(povparams + 2))

            Me.Left = progressPositionX(cmdargs(povparams + 3), Me.Width, Screen.PrimaryScreen)
            Me.Top = progressPositionY(cmdargs(povparams + 4), Me.Height, Screen.PrimaryScreen)
        Else
            startproc = 0
            starttime = Now

            ' Without position arguments the window is placed in the bottom-right corner of the
            ' primary screen's working area.
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height

        End If

        ' The form is shown before the first zpracProgress call so that the progress controls are
        ' visible while startup messages appear.
        Me.Show()

        'nutno pro ohlaseni spusteni
        logtext = zpracProgress(startproc, 0, "spouštění programu", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        ' Quotes are stripped from the main-folder and compared-folder arguments. A compared
        ' folder of "?" opens a folder browser that starts in the main folder, and cancelling it
        ' ends the run through ukonceni.
        If UBound(cmdargs) >= 1 Then cmdargs(1) = Replace(cmdargs(1), Chr(34), "")
        If UBound(cmdargs) >= 4 Then

            cmdargs(4) = Replace(cmdargs(4), Chr(34), "")

            If cmdargs(4) = "?" Then

                FolderBrowserDialog.SelectedPath = cmdargs(1)
                FolderBrowserDialog.Description = "Výběr složky úlohy k porovnání"
                hodnota = FolderBrowserDialog.ShowDialog

                If hodnota = MsgBoxResult.Ok Then
                    cmdargs(4) = FolderBrowserDialog.SelectedPath
                Else
                    GoTo ukonceni
                End If

                FolderBrowserDialog.Reset()
            End If
        End If

        If UBound(cmdargs) >= 5 Then

            ' A mode of STD?n asks for the record limit, prefilled with n, or with 10 when n is
            ' not numeric. The reply is read as a CANCEL or YES prefix followed by the value, so a
            ' reply of YES25 turns the argument into STD25.
            If Mid$(cmdargs(5), 1, 4) = "STD?" Then
                hodnota = Mid$(cmdargs(5), 5)
                If IsNumeric(hodnota) = False Then hodnota = 10

                hodnota = zpravaInput(Me.Text, "Počet vypsaných rozdílných záznamů" & vbCrLf & "(pro všechny záznamy " & Chr(34) & "-1" & Chr(34) & ")", hodnota, False, True, "INPUT")

                If Mid$(hodnota, 1, 6) = "CANCEL" Then
                    GoTo ukonceni
                ElseIf Mid$(hodnota, 1, 3) = "YES" And IsNumeric(Mid$(hodnota, 4)) = False Then
                    zprava(Me.Text, "Počet vypisovaných rozdílných záznamů musí být číslo !", False, False, "CRITICAL")
                    GoTo ukonceni
                Else

                    cmdargs(5) = "STD" & Mid$(hodnota, 4)
                End If

            End If

        End If

        'dočasné spuštění dialogu
        povzobrazeni = True
        ' The splash screen blocks for three seconds unless the second argument is N or S.
        If UBound(cmdargs) >= 2 Then
            If cmdargs(2) = "N" Or cmdargs(2) = "S" Then povzobrazeni = False
        End If

        If povzobrazeni = True Then
            FrmSplash.Show()
            FrmSplash.Refresh()
            Thread.Sleep(3000)
            FrmSplash.Hide()
        End If

        ' The parameter dialog is skipped only when at least povparams arguments are present and
        ' the second one is N or S. A shorter argument list always gets the dialog, whatever its
        ' second argument.
        spustitdialog = True
        If UBound(cmdargs) >= povparams Then
            If cmdargs(2) = "N" Or cmdargs(2) = "S" Then spustitdialog = False
        End If

' Interactive runs come back here after each completed run and after each error. The dialog then
' reopens with the last used folders, until it is closed with an empty main folder.
lblspustitdialog:
        If spustitdialog Then

            ' With no arguments at all, the array is recreated with two slots and both folder
            ' fields fall back to adresarvar. On later passes adresarvar holds the previous run's
            ' main folder.
            If UBound(cmdargs) < 1 Then
                ReDim cmdargs(1)
                FrmParams.TxtData1.Text = adresarvar
            Else
                FrmParams.TxtData1.Text = cmdargs(1)
            End If

            If UBound(cmdargs) >= 4 Then
                FrmParams.TxtData2.Text = cmdargs(4)
            Else
                FrmParams.TxtData2.Text = adresarvar
            End If

            FrmParams.Tag = souborcfg
            FrmParams.ShowDialog()

            ' An empty main folder after the dialog closes is taken as leaving, and the method
            ' returns without processing.
            If FrmParams.TxtData1.Text = "" Then Exit Sub

            cmdargs(1) = FrmParams.TxtData1.Text

            ' Missing slots are added so that every index up to povparams exists. The UI flag
            ' defaults to Y and the lock flag to N; slots added by ReDim Preserve hold Nothing
            ' until they are filled below.
            If UBound(cmdargs) < 2 Then
                ReDim Preserve cmdargs(2)
                cmdargs(2) = "Y"
            End If

            If UBound(cmdargs) < 3 Then
                ReDim Preserve cmdargs(3)
                cmdargs(3) = "N"
            End If

            If UBound(cmdargs) < povparams Then
                ReDim Preserve cmdargs(povparams)
            End If

            cmdargs(4) = FrmParams.TxtData2.Text

            If FrmParams.RBModeStd.Checked = True Then
                cmdargs(5) = "STD" & FrmParams.TxtModeStdR.Text
            ElseIf FrmParams.RBModeRz.Checked = True Then
                cmdargs(5) = "RZ"
            ElseIf FrmParams.RBModeRza.Checked = True Then
                cmdargs(5) = "RZA"
            End If


            If FrmParams.RBZpracPorov.Checked = True Then
                cmdargs(6) = "COMPARE"
            ElseIf FrmParams.RBZpracDel.Checked = True Then
                cmdargs(6) = "DELETE"
            ElseIf FrmParams.RBZpracRem.Checked = True Then
                cmdargs(6) = "REMOVE"
            ElseIf FrmParams.RBZpracCreate.Checked = True Then
                cmdargs(6) = "CREATE"
            End If

            cmdargs(7) = ""
            For i = 0 To FrmParams.LstTabs.CheckedItems.Count - 1

                ' Each checked item contributes the text before its first space, and the codes are
                ' joined with commas. For example, the items "AB popis" and "CD popis" give AB,CD.
                hodnota = Mid(FrmParams.LstTabs.CheckedItems(i), 1, InStr(FrmParams.LstTabs.CheckedItems(i), " ") - 1)

                If i = 0 Then
                    cmdargs(7) = hodnota
                Else
                    cmdargs(7) = cmdargs(7) & "," & hodnota
                End If

            Next
        End If

        '*** globální proměnné programu (aktivace zámku applikace a arrays pro úlohy)

        dokonceno = False
        ' varovani is only reset here. Its value at the end selects the closing message and
        ' decides whether soubormsg is written.
        varovani = False

        adresarvar = cmdargs(1)

        If Directory.Exists(adresarvar) = False Then
            logtext = "Chybné parametry volání programu (neplatná složka hlavní úlohy) !"
            GoTo chyba
        End If

        adresarvar2 = cmdargs(4)

        ' The compared folder may be the literal X, which skips the existence check, so modes that
        ' need no second task can still run.
        If adresarvar2 <> "X" And Directory.Exists(adresarvar2) = False Then
            logtext = "Chybné parametry volání programu (neplatná složka úlohy k porovnání) !"
            GoTo chyba
        End If

        'porovnávaná úloha nesmí jít o hlavní úlohu, pokud je porovnávaná úloha požadováno porovnání
        If LCase(adresarvar) = LCase(adresarvar2) And cmdargs(6) = "COMPARE" Then
            logtext = "Úloha zadaná k porovnání nesmí být hlavní úloha !"
            GoTo chyba
        End If


        If adresarvar = adresarvar2 Then
            logtext = "Chybné parametry volání programu (cesta k hlavní a porovnávané úloze je stejná) !"
            GoTo chyba
        End If

        ' Dir with the Directory attribute yields the last segment of the folder path. The same
        ' call below provides the task names.
        Me.Text = prgfullname & " [" & Dir(adresarvar, FileAttribute.Directory) & "]"

        'cesty k souborům
        logtext = zpracProgress(startproc, 0, "načítání konfigurace cfg", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        ' Both tables start with zero columns (upper bound -1) and gain one column per FILE# or
        ' UI# line. ulohasoubory keeps nine fields per entry and ulohazak keeps four.
        ReDim ulohasoubory(8, -1)
        ReDim ulohazak(3, -1)

        If File.Exists(souborcfg) Then
            ' Each cfg line is split on # and matched by a case-insensitive prefix test (InStr =
            ' 1). The specific FILE#@... prefixes must stay ahead of the generic FILE# branch, or
            ' those lines would be stored as table entries instead.
            FileOpen(1, souborcfg, OpenMode.Input)

            Do While EOF(1) = False

                hodnota = LineInput(1)

                polozky = Split(hodnota, "#")

                If InStr(hodnota, "SEPARATOR#", CompareMethod.Text) = 1 Then
                    odd = polozky(1)
                    ' An empty separator value falls back to #. The word TAB is turned into a tab
                    ' character only after the whole cfg has been read.
                    If odd = "" Then odd = "#"

                ElseIf InStr(hodnota, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                    ' File names in field 2 are resolved against the main folder, so
                    ' FILE#@LOG#x.log gives adresarvar\x.log. The INFO file is resolved against
                    ' the compared folder as well.
                    souborlog = adresarvar & "\" & polozky(2)

                ElseIf InStr(hodnota, "FILE#@ERR#", CompareMethod.Text) = 1 Then
                    souborerr = adresarvar & "\" & polozky(2)

                ElseIf InStr(hodnota, "FILE#@MSG#", CompareMethod.Text) = 1 Then
                    soubormsg = adresarvar & "\" & polozky(2)

                ElseIf InStr(hodnota, "FILE#@INFO#", CompareMethod.Text) = 1 Then
                    souborinf = adresarvar & "\" & polozky(2)
                    souborinf2 = adresarvar2 & "\" & polozky(2)

                ElseIf InStr(hodnota, "FILE#@RZ_ULO#", CompareMethod.Text) = 1 Then
                    ' Each registry descriptor holds the path in slot 0, the semicolon column list
                    ' in slot 1, the column types in slot 2 and the label used in messages in slot
                    ' 3.
                    souborrzulo(0) = adresarvar & "\" & polozky(2)
                    souborrzulo(1) = "ULOHA;ULOHA_TYP;DTM_POROV;ROZDIL_EX;ROZDILR;ROZDILXP;ROZDILXM;CESTA;RZ_TYP"
                    souborrzulo(2) = "C;C;C;N;N;N;C"
                    souborrzulo(3) = "RZ_ULO"

                ElseIf InStr(hodnota, "FILE#@RZ_TAB#", CompareMethod.Text) = 1 Then
                    souborrztab(0) = adresarvar & "\" & polozky(2)
                    souborrztab(1) = "ULOHA;TAB_ID;TAB_NM;ROZDIL_EX;ROZDILR;ROZDILXP;ROZDILXM"
                    souborrztab(2) = "C;C;C;C;C;N;N"
                    souborrztab(3) = "RZ_TAB"

                ElseIf InStr(hodnota, "FILE#@RZ_INF#", CompareMethod.Text) = 1 Then
                    souborrzinf(0) = adresarvar & "\" & polozky(2)
                    souborrzinf(1) = "ULOHA;ULOHA_ID;SESTAVENI;DATUM;STAV;TEXT1;TEXT2;TEXT3;TEXT4;TEXT5;TEXT6"
                    souborrzinf(2) = "C;C;C;C;C;C;C;C;C;C;C"
                    souborrzinf(3) = "RZ_INF"

                ElseIf InStr(hodnota, "FILE#@RZ_DAT#", CompareMethod.Text) = 1 Then
                    souborrzdatnm = adresarvar & "\" & polozky(2)
                    ' Without a * in the name, one is inserted before the last dot. For
                    ' adresarvar\rzdat.txt, the Mid part gives ...\rzdat, and Replace, which
                    ' returns the text from its start position onward, gives *.txt, so the
                    ' template becomes ...\rzdat*.txt.
                    If InStr(souborrzdatnm, "*") = 0 Then
                        souborrzdatnm = Mid(souborrzdatnm, 1, InStrRev(souborrzdatnm, ".") - 1) & Replace(souborrzdatnm, ".", "*.", InStrRev(souborrzdatnm, "."), 1)
                    End If

                ElseIf InStr(hodnota, "FILE#", CompareMethod.Text) = 1 Then
                    polozky = Split(hodnota, "#")
                    ' Fields beyond the line's own count stay Nothing. Later steps read field 2 as
                    ' the file name and field 6 as the table code.
                    ReDim Preserve ulohasoubory(8, UBound(ulohasoubory, 2) + 1)

                    For i = 0 To 8
                        If i <= UBound(polozky) Then ulohasoubory(i, UBound(ulohasoubory, 2)) = polozky(i)
                    Next

                ElseIf InStr(hodnota, "UI#", CompareMethod.Text) = 1 Then
                    polozky = Split(hodnota, "#")
                    ReDim Preserve ulohazak(3, UBound(ulohazak, 2) + 1)

                    For i = 0 To 3
                        If i <= UBound(polozky) Then ulohazak(i, UBound(ulohazak, 2)) = polozky(i)
                    Next

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILEX#0", CompareMethod.Text) = 1 Then
                    ' CODE# lines supply the codes written into registry rows, each taken from
                    ' field 3. For example, CODE#RZ_ROZDILEX#0#x sets rozdilex0 to x.
                    rozdilex0 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILEX#1", CompareMethod.Text) = 1 Then
                    rozdilex1 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ULOHATYP#0", CompareMethod.Text) = 1 Then
                    ulohatyp0 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ULOHATYP#1", CompareMethod.Text) = 1 Then
                    ulohatyp1 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILTYP#0", CompareMethod.Text) = 1 Then
                    rozdiltyp0 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILTYP#1", CompareMethod.Text) = 1 Then
                    rozdiltyp1 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILTYP#2", CompareMethod.Text) = 1 Then
                    rozdiltyp2 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILTYP#3", CompareMethod.Text) = 1 Then
                    rozdiltyp3 = polozky(3)

                ElseIf InStr(hodnota, "CODE#RZ_ROZDILTYP#4", CompareMethod.Text) = 1 Then
                    rozdiltyp4 = polozky(3)

                End If

            Loop

            FileClose(1)

        Else
            ' Without the cfg there are no paths, no separator and no table entries, so the run
            ' stops.
            logtext = "Soubor " & souborcfg & " neexistuje !"
            GoTo chyba
        End If

        If souborerr <> "" Then
            ' The error file is created at the start with the program name, deleted at a normal
            ' end and rewritten with the error text in chyba. If it still exists after the process
            ' ends, the run failed or did not finish.
            File.WriteAllText(souborerr, prgfullname)
        End If


        'aktivace lock

        'pokud je vynechán parametr paramlock, lze spouštět více instancí zároveň v adresářích jiných úloh
        paramui = cmdargs(2)
        ' Any second argument other than N or S is treated as Y, which selects the message boxes
        ' and the return to the dialog at the end.
        If paramui <> "N" And paramui <> "S" Then
            paramui = "Y"
        End If

        If cmdargs(3) = "Y" Then
            paramlock = "Y"
        Else
            paramlock = "N"
        End If

        'režim porovnávání a počet rozdílných záznamů k výpisu (možno dodatečně upravit na -1 - vypsat vše)
        If Mid$(cmdargs(5), 1, 3) = "STD" Then
            rpm = Mid$(cmdargs(5), 1, 3)
            pocvyp = Mid$(cmdargs(5), 4)
            If pocvyp = "" Or IsNumeric(pocvyp) = False Then pocvyp = -1
        Else
            rpm = cmdargs(5)
            pocvyp = -1
        End If

        If rpm <> "STD" And rpm <> "RZ" And rpm <> "RZA" Then
            logtext = "Chybné parametry volání programu (režim porovnávání: STD/RZ/RZA) !"
            GoTo chyba
        ElseIf IsNumeric(pocvyp) = False Then
            logtext = "Chybné parametry volání programu (počet rozdílných záznamů k vypsání musí být číslo) !"
            GoTo chyba
        End If

        'způsob zpracování
        zpracovani = cmdargs(6)

        ' DELETE and REMOVE ignore the given table list and work on ALL, which is expanded from
        ' the cfg entries further down.
        If zpracovani <> "COMPARE" And zpracovani <> "DELETE" And zpracovani <> "REMOVE" And zpracovani <> "CREATE" Then
            logtext = "Chybné parametry volání programu (způsob zpracování: CREATE/COMPARE/DELETE/REMOVE) !"
            GoTo chyba
        ElseIf zpracovani = "DELETE" Or zpracovani = "REMOVE" Then
            cmdargs(7) = "ALL"
        End If


        tabulky = Split(cmdargs(7), ",")

        If cmdargs(7) = "" Then
            logtext = "Chybné parametry volání programu (prázdný seznam tabulek k porovnání) !"
            GoTo chyba
        End If

        logtext = zpracProgress(startproc, 0, "parametry modulu načteny", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        If ukoncit Then GoTo chyba

        '*** porovnání stavu úloh

        ulohahlavni = Dir(adresarvar, FileAttribute.Directory)
        ulohavedl = Dir(adresarvar2, FileAttribute.Directory)

        If File.Exists(souborinf) = False Then
            logtext = "Zadaná složka hlavní úlohy neobsahuje platnou úlohu (soubor " & souborinf & " neexistuje) !"
            GoTo chyba
        End If

        ' INFO files are parsed only for COMPARE and CREATE; in DELETE and REMOVE runs infarr is
        ' not rebuilt.
        If zpracovani = "COMPARE" Or zpracovani = "CREATE" Then

            If zpracovani = "COMPARE" And File.Exists(souborinf2) = False Then
                logtext = "Zadaná složka úlohy k porovnání neobsahuje platnou úlohu (soubor " & souborinf2 & " neexistuje) !"
                GoTo chyba
            End If

            'informace o úlohách
            If Directory.Exists(adresartmp) = False Then Directory.CreateDirectory(adresartmp)
            ' infarr has one column per task: 0 for the main task and 1 for the compared one. Rows
            ' 0 and 1 hold the name and index, and rows 2 to 11 hold ULOHA_ID to TEXT6 in the same
            ' order as the RZ_INF columns after ULOHA.
            ReDim infarr(11, 1)

            ' The INFO file is read from a copy in adresartmp, which is deleted after reading.
            ' Lines have the form key#value, and unknown keys are ignored.
            soutmp = adresartmp & "\inf1.tmp"
            If File.Exists(soutmp) Then File.Delete(soutmp)
            File.Copy(souborinf, soutmp)
            FileOpen(1, soutmp, OpenMode.Input)
            infarr(0, 0) = ulohahlavni
            infarr(1, 0) = 0

            Do While EOF(1) = False

                polozky = Split(LineInput(1), "#")

                If polozky(0) = "ULOHA_ID" Then
                    infarr(2, 0) = polozky(1)
                ElseIf polozky(0) = "SESTAVENI" Then
                    infarr(3, 0) = polozky(1)
                ElseIf polozky(0) = "DATUM" Then
                    infarr(4, 0) = polozky(1)
                ElseIf polozky(0) = "STAV" Then
                    infarr(5, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT1" Then
                    infarr(6, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT2" Then
                    infarr(7, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT3" Then
                    infarr(8, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT4" Then
                    infarr(9, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT5" Then
                    infarr(10, 0) = polozky(1)
                ElseIf polozky(0) = "TEXT6" Then
                    infarr(11, 0) = polozky(1)
                End If

            Loop

            FileClose(1)
            File.Delete(soutmp)

            If zpracovani = "COMPARE" Then

                soutmp2 = adresartmp & "\inf2.tmp"
                If File.Exists(soutmp2) Then File.Delete(soutmp2)
                File.Copy(souborinf2, soutmp2)
                FileOpen(1, soutmp2, OpenMode.Input)
                infarr(0, 1) = ulohavedl
                infarr(1, 1) = 1

                Do While EOF(1) = False

                    polozky = Split(LineInput(1), "#")

                    If polozky(0) = "ULOHA_ID" Then
                        infarr(2, 1) = polozky(1)
                    ElseIf polozky(0) = "SESTAVENI" Then
                        infarr(3, 1) = polozky(1)
                    ElseIf polozky(0) = "DATUM" Then
                        infarr(4, 1) = polozky(1)
                    ElseIf polozky(0) = "STAV" Then
                        infarr(5, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT1" Then
                        infarr(6, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT2" Then
                        infarr(7, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT3" Then
                        infarr(8, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT4" Then
                        infarr(9, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT5" Then
                        infarr(10, 1) = polozky(1)
                    ElseIf polozky(0) = "TEXT6" Then
                        infarr(11, 1) = polozky(1)
                    End If

                Loop

                FileClose(1)
                File.Delete(soutmp2)

                ' Two tasks are comparable only when SESTAVENI (row 3) and STAV (row 5) are equal.
                If infarr(3, 0) <> infarr(3, 1) Then
                    logtext = "Úlohy " & ulohahlavni & " a " & ulohavedl & " nelze porovnat, protože nejsou stejného typu (" & infarr(3, 0) & "<>" & infarr(3, 1) & ") !"
                    GoTo chyba
                ElseIf infarr(5, 0) <> infarr(5, 1) Then
                    logtext = "Úlohy " & ulohahlavni & " a " & ulohavedl & " nelze porovnat, protože nejsou ve stejném stupni řešení (" & infarr(5, 0) & "<>" & infarr(5, 1) & ") !"
                    GoTo chyba
                End If

            End If

        End If

        sestaveni = infarr(3, 0)
        stavreseni = infarr(5, 0)

        If UCase(odd) = "TAB" Then

            odd = Chr(9)
        End If

        If ukoncit Then GoTo chyba

        '*** zápis souboru logu

        logtext = zpracProgress(startproc, 0, "zápis do log souboru", ProgressUk, LblUk, LblUkT, "", starttime, prgname)
        ' From here the progress calls pass souborlog as their file argument; the earlier calls
        ' passed an empty string.
        logtext = zpracProgress(startproc, 0, "verze: " & prgfullname & " " & prgverze, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "začátek zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        logtext = zpracProgress(startproc, 0, "data: " & adresarvar, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace uživatelského rozhraní                : " & paramui, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace zámku aplikace během výpočtu          : " & paramlock, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        logtext = zpracProgress(startproc, 0, "porovnáváno s daty úlohy                       : " & adresarvar2, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "parametr typu výpočtu                          : " & cmdargs(5), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "parametr způsobu zpracování                    : " & cmdargs(6), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "seznam tabulek pro zpracování                  : " & cmdargs(7), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        'přidání seznamu tabulek vypočtených původní úlohou

        pp = -1

        ' ALL is replaced by the codes (field 6) of cfg entries whose file (field 2) exists in the
        ' main folder and contains .txt. pp starts at -1, so the first match overwrites ALL
        ' itself; with no match the list stays ALL.
        If tabulky(0) = "ALL" Then
            For i = 0 To UBound(ulohasoubory, 2)
                soubortab = adresarvar & "\" & ulohasoubory(2, i)

                'pokud jde o tabulku úlohy a je ve formátu txt, přidá se do seznamu
                If File.Exists(soubortab) And InStr(soubortab, ".txt", CompareMethod.Text) > 0 Then
                    pp = pp + 1
                    ReDim Preserve tabulky(pp)
                    tabulky(pp) = ulohasoubory(6, i)
                End If

            Next
        End If

        'doplnění podřízených polí pro nastavení filtru sloupců (metoda vynechat všechny sloupce kromě uvedené sady sloupců)

        ReDim ptabarr(UBound(tabulky))
        ReDim stabarr(UBound(tabulky))

        For i = 0 To UBound(tabulky)

            ' An entry may be CODE@p@s. It is padded to three parts, so missing parts become
            ' Nothing. A p part containing both + and - is refused, and the parts go to ptabarr
            ' and stabarr for porovnatSoubory.
            polozky = Split(tabulky(i), "@")
            ReDim Preserve polozky(2)

            If InStr(polozky(1), "+") > 0 And InStr(polozky(1), "-") > 0 Then
                logtext = "Chybná definice volání aplikace, nelze kombinovat nastavení sloupců pro porovnání výčtem a vyloučením zároveň (tabulka " & polozky(0) & ")."
                GoTo chyba
            End If

            tabulky(i) = polozky(0)
            ptabarr(i) = polozky(1)
            stabarr(i) = polozky(2)
        Next

        ' rozdilex starts at the no-difference code and switches to rozdilex1 once any table
        ' reports row 3 = 1. The three counters sum rows 4 to 6 of tabarr, which gets one column
        ' per table.
        rozdilex = rozdilex0
        rozdilxp = 0
        rozdilxm = 0
        rozdilr = 0
        pocrozdtab = 0
        ReDim tabarr(6, UBound(tabulky))

        '*** porovnání dat tabulek
        If rpm = "STD" Then

            If ukoncit Then GoTo chyba

            logtext = zpracProgress(startproc, 0, "porovnávání tabulek úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            If zpracovani = "COMPARE" Then

                If Directory.Exists(adresarusr) = False Then Directory.CreateDirectory(adresarusr)
                ' The report goes to souborcomp on file number 1: a header first, then the
                ' per-table results, then a summary block.
                FileOpen(1, souborcomp, OpenMode.Output)

                PrintLine(1, "Výsledky porovnání úloh:")
                PrintLine(1)
                PrintLine(1, "Režim               : " & sestaveni)
                PrintLine(1, "Stav řešení úloh    : " & stavreseni)
                PrintLine(1, "Datum porovnání     : " & Now())
                PrintLine(1, "Úloha 1             : " & adresarvar)
                PrintLine(1, "Úloha 2             : " & adresarvar2)

                For i = 0 To UBound(tabulky)

                    If ukoncit Then GoTo chyba

                    ' Progress runs from just over 1 to 99 across the tables. With 4 tables, index
                    ' 0 gives 1 + 1/4*98 = 25.5 and index 3 gives 99.
                    pb = 1 + (i + 1) / (UBound(tabulky) + 1) * 98
                    logtext = zpracProgress(startproc, pb, "porovnávání " & tabulky(i), ProgressUk, LblUk, LblUkT, "", starttime, prgname)

                    ' STD passes pocvyp to limit the listed differing records, and Nothing as the
                    ' baseline. Only a result of OK adds the table's counts; any other result logs
                    ' the table as not searched.
                    hodnota = porovnatSoubory(adresarvar, adresarvar2, tabulky(i), pocvyp, True, rpm, i, ulohahlavni, ulohavedl, Nothing, ptabarr(i), stabarr(i))

                    If hodnota = "OK" Then

                        If tabarr(3, i) = 1 Then
                            rozdilex = rozdilex1
                            pocrozdtab = pocrozdtab + 1
                        End If

                        rozdilxp = rozdilxp + tabarr(4, i)
                        rozdilxm = rozdilxm + tabarr(5, i)
                        rozdilr = rozdilr + tabarr(6, i)

                        logtext = zpracProgress(startproc, pb, "porovnávání " & tabulky(i) & ": " & (tabarr(4, i) + tabarr(5, i) + tabarr(6, i)) & " rozdílných záznamů", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                    Else
                        logtext = zpracProgress(startproc, pb, "porovnávání " & tabulky(i) & ": rozdíly nebylo možné vyhledat", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    End If
                Next

                logtext = zpracProgress(startproc, pb, "celkem nalezeno " & rozdilxp + rozdilxm + rozdilr & " rozdílných záznamů v " & pocrozdtab & " tabulkách", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                PrintLine(1, "")
                PrintLine(1, "Porovnáváno tabulek : " & UBound(tabulky) + 1)
                PrintLine(1, "Rozdílné záznamy    : " & rozdilxp + rozdilxm + rozdilr & " (v " & pocrozdtab & " tabulkách)")
                PrintLine(1, "")
                PrintLine(1, "Konec protokolu o porovnání úloh.")

                FileClose(1)

            ElseIf zpracovani = "DELETE" Or zpracovani = "REMOVE" Or zpracovani = "CREATE" Then
                ' Outside COMPARE, the old report is deleted, so the end of the run does not
                ' display a stale report.
                If File.Exists(souborcomp) Then File.Delete(souborcomp)
            End If

            '*** porovnání dat úlohy s řadem historických úloh
        ElseIf rpm = "RZ" Or rpm = "RZA" Then


            If ukoncit Then GoTo chyba

            logtext = zpracProgress(startproc, 0.3, "porovnávání úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            'seznam porovnávaných úloh načtených z $RZ
            'nejprve se načtou veškerá data ze seznamu úloh a pak teprve se filtují data s názvem porovnávané úlohy jako prvkem

            ulohazak = filtrovatPole2d(ulohazak, "1", sestaveni, LblUkN)
            ulohazak = raditPole2d(ulohazak, "2", "C", "A", LblUkN)

            'názvy souborů dat jednotlivých tabulek
            ReDim souborrzdat(UBound(tabulky))
            For i = 0 To UBound(souborrzdat)
                ' Each data-file name fills the * of the template with the lowercased table code
                ' without underscores. TAB_A with ...\rzdat*.txt gives ...\rzdattaba.txt.
                souborrzdat(i) = Replace(souborrzdatnm, "*", LCase(Replace(tabulky(i), "_", "")), 1)
            Next

            'načtení souborů rz a kontrola existence záznamu výchozí úlohy
            logtext = zpracProgress(startproc, 0.5, "kontrola souborů registru porovnání úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            ' arrrz starts with upper bound -1, which the REMOVE and COMPARE branches below take
            ' as a sign that no registry rows were loaded.
            ReDim arrrz(-1, -1)

            If File.Exists(souborrzulo(0)) Then

                ' The result is indexed (field, row): field 0 is ULOHA, field 1 is ULOHA_TYP and
                ' field 8 is RZ_TYP.
                arrrz = nacistSoubor(souborrzulo(0), souborrzulo(1), souborrzulo(2), odd, -1, LblUkN)

                If zpracovani = "COMPARE" Or zpracovani = "REMOVE" Then
                    For i = 0 To UBound(arrrz, 2)
                        ' For COMPARE and REMOVE, the first row's RZ_TYP overrides the requested
                        ' mode, so a registry built as RZA turns a run started with RZ into RZA.
                        ' Any later row with another type stops the run.
                        If i = 0 And arrrz(8, i) <> rpm Then
                            rpm = arrrz(8, i)
                            logtext = zpracProgress(startproc, 0.5, "parametr typu zpracování dat nastaven podle existujícícho registru porovnání úloh na " & arrrz(8, i), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                        ElseIf arrrz(8, i) <> rpm Then
                            logtext = "Neshoda údajů o typu registru v datech registru." & vbCrLf & "Odstraňte stávající registr porovnání úloh a vytvořte jej znovu."
                            GoTo chyba
                        End If
                    Next
                End If

            Else
                If zpracovani = "REMOVE" Then
                    logtext = "Registr porovnání úloh nebyl pro úlohu " & ulohahlavni & " dosud založen." & vbCrLf & "Aby bylo možné z registru odebrat porovnávanou úlohu, je třeba ji nejprve do registru přidat."
                    GoTo chyba
                End If
            End If

            ' DELETE, CREATE and a COMPARE without a registry remove all registry files, including
            ' the data files of the tables in the current list. DELETE stops there, while CREATE
            ' and COMPARE go on to build a new registry.
            If zpracovani = "DELETE" Or zpracovani = "CREATE" Or Not File.Exists(souborrzulo(0)) Then

                logtext = zpracProgress(startproc, 0.5, "odstranění souborů registru porovnání úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                If File.Exists(souborrzulo(0)) Then File.Delete(souborrzulo(0))

                If File.Exists(souborrzinf(0)) Then File.Delete(souborrzinf(0))

                If File.Exists(souborrztab(0)) Then File.Delete(souborrztab(0))

                For i = 0 To UBound(souborrzdat)
                    If File.Exists(souborrzdat(i)) Then File.Delete(souborrzdat(i))
                Next

                If zpracovani = "DELETE" Then
                    GoTo ukonceni
                End If

            ElseIf zpracovani = "REMOVE" Then
                logtext = zpracProgress(startproc, 0.5, "odstranění úlohy z registru porovnání úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                'výběr úlohy k vyřazení ze seznamu úloh registru

                FrmSelect.LBoxUlo.Items.Clear()
                ' The list shows every registered task, with the main one wrapped in asterisks,
                ' and preselects the second entry. An empty selection cancels, and the main task,
                ' matched by name or by the asterisk, cannot be chosen.
                If UBound(arrrz, 1) = -1 Then
                    logtext = "Chyba při načítání souboru porovnání úloh (" & souborrzulo(3) & ") !" & vbCrLf & souborrzulo(0)
                    GoTo chyba

                Else
                    For i = 0 To UBound(arrrz, 2)
                        If arrrz(0, i) = ulohahlavni Then
                            FrmSelect.LBoxUlo.Items.Add("* " & arrrz(0, i) & ": hlavní úloha - nelze odstranit *")
                        Else
                            FrmSelect.LBoxUlo.Items.Add(arrrz(0, i))
                        End If
                        If i = 1 Then FrmSelect.LBoxUlo.SelectedIndex = i
                    Next

                    ' arrrz is released before the dialog opens, since the removal steps work on
                    ' the files directly.
                    arrrz = New Object(,) {}

                    FrmSelect.ShowDialog()

                    vrcena = FrmSelect.LBoxUlo.SelectedItem

                    If vrcena = Nothing Then
                        logtext = zpracProgress(startproc, 0.5, "odstranění úlohy stornováno", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                        GoTo ukonceni
                    ElseIf vrcena = ulohahlavni Or InStr(vrcena, "*") > 0 Then
                        logtext = zpracProgress(startproc, 0.5, "hlavní úlohu nelze z registru porovnání úloh odstranit", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                        GoTo chyba
                    End If

                    logtext = zpracProgress(startproc, 1, "odstranění dat úlohy " & vrcena, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                    logtext = zpracProgress(startproc, 2, "odstranění dat z tabulky RZ_ULO", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    ' ulohaRemove runs on RZ_ULO, RZ_INF and RZ_TAB, then on each table's data
                    ' file, with the table code passed only for data files. Progress moves from 1
                    ' to 4, then to 5 + (i+1)/n*90, which gives 50 and 95 for two tables.
                    ulohaRemove(souborrzulo(0), vrcena, ulohahlavni, Nothing, rpm)

                    logtext = zpracProgress(startproc, 3, "odstranění dat z tabulky RZ_INF", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    ulohaRemove(souborrzinf(0), vrcena, ulohahlavni, Nothing, rpm)

                    logtext = zpracProgress(startproc, 4, "odstranění dat z tabulky RZ_TAB", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    ulohaRemove(souborrztab(0), vrcena, ulohahlavni, Nothing, rpm)


                    For i = 0 To UBound(souborrzdat)
                        pb2 = 5 + (i + 1) / (UBound(souborrzdat) + 1) * 90
                        logtext = zpracProgress(startproc, pb2, "odstranění dat z tabulky " & tabulky(i), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                        ulohaRemove(souborrzdat(i), vrcena, ulohahlavni, tabulky(i), rpm)
                    Next

                    GoTo ukonceni

                End If

            Else

                ' Only COMPARE with an existing registry reaches here. The row of type 0 must
                ' carry the main task's name, and the compared task must not be registered yet, so
                ' updating a task requires removing it first.
                logtext = zpracProgress(startproc, 0.5, "kontrola obsahu registru porovnání úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                If UBound(arrrz, 1) = -1 Then
                    logtext = "Chyba při pokusu o porovnání úloh (" & souborrzulo(3) & ") !" & vbCrLf & souborrzulo(0)
                    GoTo chyba
                Else

                    For i = 0 To UBound(arrrz, 2)
                        If arrrz(0, i) <> ulohahlavni And arrrz(1, i) = 0 Then
                            logtext = "Neshoda označení hlavní úlohy." & vbCrLf & "Hlavní úlohu je nutné přejmenovat zpět na " & arrrz(0, i) & vbCrLf & "jinak je nezbytné registr porovnání úloh odstranit a znovu založit."
                            GoTo chyba
                        ElseIf arrrz(0, i) = ulohavedl Then
                            logtext = "Úloha " & ulohavedl & " již byla do registru porovnání úloh přidána." & vbCrLf & "Pro aktualizaci dat úlohy v registru úlohu nejdříve z registru odstraňte" _
                            & vbCrLf & "nebo, jde-li o jinou úlohu, úlohu přejmenujte."
                            GoTo chyba
                        End If
                    Next

                End If
            End If

            arrrz = New Object(,) {}

            logtext = zpracProgress(startproc, 0.7, "záznam informací o úloze", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            'vytvoření souboru RZ_INF pokud ještě neexistuje
            If File.Exists(souborrzinf(0)) = False Then
                zapsatHlavicku(souborrzinf(0), odd, souborrzinf(1))

                FileOpen(1, souborrzinf(0), OpenMode.Append)
                hodnota = ulohahlavni

                For i = 2 To 11
                    hodnota = hodnota & odd & infarr(i, 0)
                Next

                PrintLine(1, hodnota)
                FileClose(1)
            End If

            'zápis informací o úloze do souboru RZ_INF
            If zpracovani = "COMPARE" Then

                FileOpen(1, souborrzinf(0), OpenMode.Append)
                hodnota = ulohavedl

                For i = 2 To 11
                    hodnota = hodnota & odd & infarr(i, 1)
                Next

                PrintLine(1, hodnota)
                FileClose(1)
            End If

            '***
            '*** hlavní zpracování úlohy - cyklus CREATE/COMPARE za jednotlivé tabulky a doplnění záznamů o výpočtu
            '***

            logtext = zpracProgress(startproc, 0.8, "porovnání dat", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            For i = 0 To UBound(tabulky)

                ' Progress runs from 20 to 96 with five tables: index 0 gives 1 + 1/5*95 = 20 and
                ' index 4 gives 96.
                pb = 1 + (i + 1) / (UBound(tabulky) + 1) * 95
                logtext = zpracProgress(startproc, pb, "zpracování tabulky " & tabulky(i), ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

                '1. vytvoření hlavičky souboru dat pro novou úlohu pokud zatím neexistuje
                'viz. ulohasoubory - obsah získán z CFG
                '0=FILE,1=tabulka,2=soubor,3=hlavicka,4=datatyp,5=popis,6=zkratka tabulky,8=primakey

                For ii = 0 To UBound(ulohasoubory, 2)
                    ' A missing data file gets a header of ULOHA, ULOHA_TYP and ROZDIL_TYP,
                    ' followed by the table's own header from cfg field 3.
                    If ulohasoubory(6, ii) = tabulky(i) Then
                        If File.Exists(souborrzdat(i)) = False Then
                            zapsatHlavicku(souborrzdat(i), odd, "ULOHA" & odd & "ULOHA_TYP" & odd & "ROZDIL_TYP" & odd & ulohasoubory(3, ii))
                        End If
                    End If
                Next

                'načtení záznamů hlavní úlohy ze souboru dat tabulky

                ReDim arrhlavni(-1)

                ' The first line is skipped as the header. Rows whose first field equals the main
                ' task name are collected into arrhlavni as the baseline for porovnatSoubory.
                FileOpen(1, souborrzdat(i), OpenMode.Input)
                LineInput(1)

                Do While EOF(1) = False
                    radek = LineInput(1)

                    radekpole = Split(radek, odd)

                    If radekpole(0) = ulohahlavni Then
                        ReDim Preserve arrhlavni(UBound(arrhlavni) + 1)
                        arrhlavni(UBound(arrhlavni)) = radek
                    End If

                Loop

                FileClose(1)

                If zpracovani = "COMPARE" Then
                    ' File number 1 stays open in Append mode for the whole porovnatSoubory call,
                    ' and the limit -1 compares all records.
                    FileOpen(1, souborrzdat(i), OpenMode.Append)

                    hodnota = porovnatSoubory(adresarvar, adresarvar2, tabulky(i), -1, True, rpm, i, ulohahlavni, ulohavedl, arrhlavni, ptabarr(i), stabarr(i))

                    FileClose(1)

                ElseIf zpracovani = "CREATE" And rpm = "RZA" Then

                    ' CREATE with RZA copies every record of the main task's own table file, each
                    ' prefixed with the main task name, ulohatyp0 and rozdiltyp0. With RZ, CREATE
                    ' leaves the data files with only their header.
                    FileOpen(1, souborrzdat(i), OpenMode.Append)

                    For ii = 0 To UBound(ulohasoubory, 2)

                        If ulohasoubory(6, ii) = tabulky(i) Then

                            novytxt = adresarvar & "\" & ulohasoubory(2, ii)

                            polozky = nacistSoubor(novytxt, ulohasoubory(3, ii), ulohasoubory(4, ii), odd, -1, LblUkN)

                            For iii = 0 To UBound(polozky, 2)

                                radek = ulohahlavni & odd & ulohatyp0 & odd & rozdiltyp0

                                For iv = 0 To UBound(polozky, 1)
                                    radek = radek & odd & polozky(iv, iii)
                                Next

                                PrintLine(1, radek)

                                ' The counter label is refreshed when iii is a multiple of 1000
                                ' (0, 1000, 2000 and so on), because only then does iii/1000 equal
                                ' its rounded value.
                                If iii / 1000 = Math.Round(iii / 1000) Then LblUkN.Text = iii

                            Next

                            LblUkN.Text = ""

                            ' Only the first cfg entry with this table code is copied.
                            Exit For
                        End If
                    Next

                    FileClose(1)

                End If

                ' The totals accumulate from tabarr when the result is OK. rozdilex switches to
                ' rozdilex1 on the first table flagged in row 3.
                If hodnota = "OK" Then
                    If tabarr(3, i) = 1 Then
                        rozdilex = rozdilex1
                    End If

                    rozdilxp = rozdilxp + tabarr(4, i)
                    rozdilxm = rozdilxm + tabarr(5, i)
                    rozdilr = rozdilr + tabarr(6, i)
                End If

            Next

            logtext = zpracProgress(startproc, 95, "zápis souhrnu tabulek", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            ' RZ_TAB gets a header when it is new, and then every row of tabarr is appended
            ' through zapsatSoubor with the RZ_TAB column list and types.
            If Not File.Exists(souborrztab(0)) Then zapsatHlavicku(souborrztab(0), odd, souborrztab(1))
            zapsatSoubor(tabarr, souborrztab(0), True, odd, "ALL", souborrztab(1), souborrztab(2), LblUkN)

            logtext = zpracProgress(startproc, 97, "zápis souhrnu úloh", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

            ' A new RZ_ULO gets the main task's row with empty difference fields. CESTA is written
            ' as machine name, a colon and the folder, and RZ_TYP as rpm, which later runs read
            ' back from field 8.
            If Not File.Exists(souborrzulo(0)) Then
                zapsatHlavicku(souborrzulo(0), odd, souborrzulo(1))

                FileOpen(1, souborrzulo(0), OpenMode.Append)

                PrintLine(1, ulohahlavni & odd & ulohatyp0 & odd & Now() & odd & "" & odd & "" & odd & "" & odd & "" & odd & System.Environment.MachineName & ": " & adresarvar & odd & rpm)

                FileClose(1)
            End If

            If zpracovani = "COMPARE" Then

                FileOpen(1, souborrzulo(0), OpenMode.Append)

                ' COMPARE appends the compared task with ulohatyp1, the timestamp, rozdilex and
                ' the three totals, so the registry gains one row per compared task.
                PrintLine(1, ulohavedl & odd & ulohatyp1 & odd & Now & odd & rozdilex & odd & rozdilxp & odd & rozdilxm & odd & rozdilr & odd & System.Environment.MachineName & ": " & adresarvar2 & odd & rpm)

                FileClose(1)

            End If


        End If

        'ukončení procedury

        tabarr = New Object(,) {}

ukonceni:

        ' ukonceni is also the target of cancels and of the DELETE and REMOVE endings. An abort
        ' flag raised during processing still diverts to chyba here.
        If ukoncit Then GoTo chyba

        LblUkN.Text = ""

        If varovani = False Then
            logtext = zpracProgress(startproc, 100, "konec zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        Else
            logtext = zpracProgress(startproc, 100, "konec zpracování (zpracování probělo s varovnými zprávami)", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        End If
        ' FileClose without arguments closes every file opened through FileOpen, including any
        ' left open by a branch that jumped here.
        FileClose()

        ' Removing the error file marks the run as finished without error.
        If File.Exists(souborerr) Then
            File.Delete(souborerr)
        End If

        Me.Cursor = Cursors.Default

        ' Y shows the closing message, opens the STD report if one exists and returns to the
        ' dialog. S only opens the report. N writes soubormsg when there were warnings, leaving a
        ' marker file next to the task.
        If paramui = "Y" Then
            If varovani = False Then
                zprava(Me.Text, "Zpracování bylo dokončeno.", False, False, "OK")
            Else
                zprava(Me.Text, "Zpracování bylo dokončeno s varovnými zprávami." & vbCrLf & "Detaily naleznete v souboru protokolu o řešení úlohy.", False, False, "EXCLAMATION")
            End If

            If File.Exists(souborcomp) And rpm = "STD" Then
                fileView(FrmParams.MenuLUStd.Text, souborcomp, True, Me)
            End If

            GoTo lblspustitdialog

        ElseIf paramui = "S" Then
            If File.Exists(souborcomp) And rpm = "STD" Then
                fileView(FrmParams.MenuLUStd.Text, souborcomp, True, Me)
            End If
        ElseIf varovani And soubormsg <> "" Then
            File.WriteAllText(soubormsg, prgfullname)
        End If


        Exit Sub

chyba:

        ' Cleanup ignores its own errors, so a failing step here cannot jump back into chyba.
        On Error Resume Next

        FileClose()

        ' A user abort replaces whatever text logtext held with the abort notice.
        If ukoncit = True Then logtext = "ukončení výpočtu na žádost uživatele"

        If souborerr <> "" Then
            ' The error file now holds the program name and the error text, which takes the place
            ' of the start marker written earlier.
            File.WriteAllText(souborerr, prgfullname & vbCrLf & logtext)
        End If

        zpracProgress(startproc, 100, "výpočet skončil chybou (" & logtext & ")", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        Me.Cursor = Cursors.Default

        ' The message box appears in interactive mode, and also when no error file is configured,
        ' since the error would otherwise be reported only through the progress call.
        If paramui = "Y" Or souborerr = "" Then
            zprava(Me.Text, "Chyba: " & vbCrLf & logtext, False, False, "CRITICAL")
        End If

        LblUk.Text = "Postup zpracování..."

        ' With the dialog in use, the abort flag is reset, the form is enabled again and control
        ' returns to the dialog. Otherwise the method ends here.
        If spustitdialog Then
            ukoncit = False
            Me.Enabled = True
            ' Ends the handling of this error and arms the handler again for the next run.
            On Error GoTo -1
            On Error GoTo chyba
            GoTo lblspustitdialog
        End If

    End Sub


End Class
