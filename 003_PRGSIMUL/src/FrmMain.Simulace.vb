Imports System.IO
Imports System.Threading

Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.FrmMsgBox


Partial Public Class FrmMain
    Inherits Form


    ''' <summary>
    ''' Runs one simulation of flows and reservoir storage over every time step and profile, then
    ''' writes per-profile and per-demand result tables. Options come from the command line or from
    ''' the FrmParams dialog. The config file then gives table paths, the separator and code values;
    ''' the tables are loaded, KontrolaCasoveRady checks the series, and series values go into the
    ''' rady dictionary keyed by object and date. Each step walks the profiles in order, passing
    ''' outflows through prutoky to the profiles below and end volumes through objemy to the next
    ''' step.
    ''' </summary>
    Public Sub Simulace()
        Dim hodnota As Object, i As Object, j As Object, t As Object, ip As Object, iu As Object, k As Object, logtext As Object, soubor As Object
        Dim paramui As Object, separator As Object, povzobrazeni As Object, klic As Object, datum As Object
        Dim typvypoctu, poradikta, poradiprf, elektrina, zapornepritoky As Object
        Dim p, inadrz, krivka, radavyparid, mesic, typpoz As Object
        Dim qn, mezi, pritok, voda, dolni, odtok, uvolneno, odber, vypust, vypar, preliv, nedostatek As Double
        Dim s0, stn, kap, kota0, kota1, omezeni, pozad, dodano, vk As Double
        Dim cmdargs() As Object
        Dim spustitdialog As Boolean
        Dim radaqm(,), nadrz(,), pozadavky(,) As Object
        Dim rady As New Dictionary(Of String, Object)
        Dim prutoky As New Dictionary(Of String, Object)
        Dim objemy As New Dictionary(Of String, Object)

        ' Any runtime error jumps to chyba, which reports the progress text last held in logtext
        ' with Err.Description appended.
        On Error GoTo chyba
        ' ukoncit is checked between phases and in every step, so it is cleared here to keep an
        ' earlier cancel request from stopping this run.
        ukoncit = False

        Me.Cursor = Cursors.WaitCursor

        LblUkN.Text = ""

        '*** parametry aplikace (složka úlohy, uživatelské rozhraní, zámek, volby výpočtu)

        cmdargs = System.Environment.GetCommandLineArgs()

        ' With exactly povparams + 4 arguments, the trailing four give the progress start value,
        ' the seconds already elapsed and the window position. Subtracting the elapsed seconds
        ' from Now lets the elapsed-time display continue from that count.
        If UBound(cmdargs) = povparams + 4 Then
            startproc = cmdargs(povparams + 1)
            starttime = Now.AddSeconds(-1 * cmdargs(povparams + 2))

            Me.Left = progressPositionX(cmdargs(povparams + 3), Me.Width, Screen.PrimaryScreen)
            Me.Top = progressPositionY(cmdargs(povparams + 4), Me.Height, Screen.PrimaryScreen)
        Else
            startproc = 0
            starttime = Now

            ' Without those arguments the window sits in the bottom-right corner of the primary
            ' screen's working area.
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        End If

        Me.Show()

        logtext = zpracProgress(startproc, 0, "spouštění programu", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        ' Argument 1 is the task folder; quote characters are removed so Directory.Exists can test
        ' it.
        If UBound(cmdargs) >= 1 Then cmdargs(1) = Replace(cmdargs(1), Chr(34), "")

        povzobrazeni = True
        ' The splash screen appears unless argument 2 is N or S.
        If UBound(cmdargs) >= 2 Then
            If cmdargs(2) = "N" Or cmdargs(2) = "S" Then povzobrazeni = False
        End If

        If povzobrazeni = True Then
            FrmSplash.Show()
            FrmSplash.Refresh()
            Thread.Sleep(3000)
            FrmSplash.Hide()
        End If

        spustitdialog = True
        ' Argument 2 can suppress the dialog only when at least povparams arguments are present.
        ' With fewer, the dialog opens even when argument 2 is N.
        If UBound(cmdargs) >= povparams Then
            If cmdargs(2) = "N" Or cmdargs(2) = "S" Then spustitdialog = False
        End If

' Both the normal end (with paramui Y) and the error handler (in dialog mode) jump back here, so
' the code below runs once per run.
lblspustitdialog:
        If spustitdialog Then

            ' With no folder argument the array is rebuilt without Preserve, which drops argument
            ' 0. The dialog starts from the folder held in adresarvar.
            If UBound(cmdargs) < 1 Then
                ReDim cmdargs(1)
                FrmParams.TxtData.Text = adresarvar
            Else
                FrmParams.TxtData.Text = cmdargs(1)
            End If

            FrmParams.Tag = souborcfg
            FrmParams.ShowDialog()

            ' An empty folder box after the dialog closes ends the sub without an error.
            If FrmParams.TxtData.Text = "" Then Exit Sub

            cmdargs(1) = FrmParams.TxtData.Text

            ' Missing arguments get defaults: UI on (Y) and lock off (N). The array then grows to
            ' povparams so that indices 4 to 8 exist.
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

            If FrmParams.RBVypT.Checked = True Then
                cmdargs(4) = "T"
            Else
                cmdargs(4) = "Z"
            End If

            If FrmParams.RBKTAZ.Checked = True Then
                cmdargs(5) = "Z"
            ElseIf FrmParams.RBKTAP.Checked = True Then
                cmdargs(5) = "P"
            Else
                cmdargs(5) = "K"
            End If

            cmdargs(6) = IIf(FrmParams.ChkPorPrf.Checked, "Y", "N")
            cmdargs(7) = IIf(FrmParams.ChkEl.Checked, "Y", "N")
            cmdargs(8) = IIf(FrmParams.ChkIZP.Checked, "Y", "N")
        End If

        '*** globální proměnné programu

        dokonceno = False
        varovani = False

        ' The rest of the run reads the folder only from adresarvar. It keeps this value for the
        ' next dialog.
        adresarvar = cmdargs(1)

        If Directory.Exists(adresarvar) = False Then
            logtext = "Chybné parametry volání programu (neplatná složka úlohy) !"
            GoTo chyba
        End If

        Me.Text = prgfullname & " [" & Dir(adresarvar, FileAttribute.Directory) & "]"

        'cesty k souborům
        logtext = zpracProgress(startproc, 0, "načítání konfigurace cfg", ProgressUk, LblUk, LblUkT, "", starttime, prgname)

        ' Each line is matched by a case-insensitive prefix (InStr with CompareMethod.Text
        ' returning 1). Keys not listed are ignored, and a later line with the same key overwrites
        ' an earlier one.
        If File.Exists(souborcfg) Then
            FileOpen(1, souborcfg, OpenMode.Input)

            Do While EOF(1) = False

                hodnota = LineInput(1)

                ' FILE# lines: field 2 file name in the task folder, 3 header, 4 column types, 6 table name.
                separator = Split(hodnota, "#")
                ' Resizing to seven fields lets short lines be indexed up to 6 without an index
                ' error.
                ReDim Preserve separator(6)

                If InStr(hodnota, "SEPARATOR#", CompareMethod.Text) = 1 Then
                    odd = separator(1)
                    If odd = "" Then odd = "#"

                ElseIf InStr(hodnota, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                    souborlog = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#@ERR#", CompareMethod.Text) = 1 Then
                    souborerr = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#@MSG#", CompareMethod.Text) = 1 Then
                    soubormsg = adresarvar & "\" & separator(2)

                ElseIf InStr(hodnota, "FILE#", CompareMethod.Text) = 1 Then
                    ' Each table descriptor holds 0 the full path, 1 the header, 2 the column
                    ' types and 3 the table name. The table name appears in error messages.
                    soubor = New Object() {adresarvar & "\" & separator(2), separator(3), separator(4), separator(6)}
                    Select Case UCase(separator(1))
                        Case "PRFJEV" : souborprfjev = soubor
                        Case "RADAQM" : souborradaqm = soubor
                        Case "NADRZ" : soubornadrz = soubor
                        Case "NACHAR" : soubornachar = soubor
                        Case "NAVYPAR" : soubornavypar = soubor
                        Case "RADAVYPAR" : souborradavypar = soubor
                        Case "NAKKVP" : soubornakkvp = soubor
                        Case "KKVPDAT" : souborkkvpdat = soubor
                        Case "NAOSHL" : soubornaoshl = soubor
                        Case "POZDAT" : souborpozdat = soubor
                        Case "JEVPOZ" : souborjevpoz = soubor
                        Case "RADAPOZ" : souborradapoz = soubor
                        Case "JEVZDR" : souborjevzdr = soubor
                        Case "ZDRPOZ" : souborzdrpoz = soubor
                        Case "PRFVSCAS" : souborprfvscas = soubor
                        Case "POZCAS" : souborpozcas = soubor
                    End Select

                ElseIf InStr(hodnota, "CODE#ANONE#ANO#", CompareMethod.Text) = 1 Then
                    ' The code values sit in field 3. They are compared with cell contents: ANO
                    ' and NE values in the repeat column, and profile and demand type codes.
                    anoneAno = separator(3)
                ElseIf InStr(hodnota, "CODE#ANONE#NE#", CompareMethod.Text) = 1 Then
                    anoneNe = separator(3)
                ElseIf InStr(hodnota, "CODE#PRF#NAD#", CompareMethod.Text) = 1 Then
                    prfNAD = separator(3)
                ElseIf InStr(hodnota, "CODE#UZV#POD#", CompareMethod.Text) = 1 Then
                    uzvPOD = separator(3)
                ElseIf InStr(hodnota, "CODE#UZV#POV#", CompareMethod.Text) = 1 Then
                    uzvPOV = separator(3)
                ElseIf InStr(hodnota, "CODE#UZV#VYP#", CompareMethod.Text) = 1 Then
                    uzvVYP = separator(3)
                ElseIf InStr(hodnota, "CODE#UZV#MQ#", CompareMethod.Text) = 1 Then
                    uzvMQ = separator(3)
                ElseIf InStr(hodnota, "CODE#UZV#KTA#", CompareMethod.Text) = 1 Then
                    uzvKTA = separator(3)
                End If

            Loop

            FileClose(1)

        Else
            logtext = "Soubor " & souborcfg & " neexistuje !"
            GoTo chyba
        End If

        If souborerr <> "" Then
            File.WriteAllText(souborerr, prgfullname)
        End If

        'aktivace lock
        paramui = cmdargs(2)
        ' Any value other than N or S switches the UI on.
        If paramui <> "N" And paramui <> "S" Then
            paramui = "Y"
        End If

        If cmdargs(3) = "Y" Then
            paramlock = "Y"
        Else
            paramlock = "N"
        End If

        'volby výpočtu z FrmParams
        typvypoctu = cmdargs(4)
        poradikta = cmdargs(5)
        poradiprf = cmdargs(6)
        elektrina = cmdargs(7)
        zapornepritoky = cmdargs(8)

        ' The choices are checked in order, and only the first failing group is reported.
        If typvypoctu <> "Z" And typvypoctu <> "T" Then
            logtext = "Chybné parametry volání programu (typ simulačního výpočtu: Z/T) !"
            GoTo chyba
        ElseIf poradikta <> "Z" And poradikta <> "P" And poradikta <> "K" Then
            logtext = "Chybné parametry volání programu (pořadí požadavků na kótu hladiny: Z/P/K) !"
            GoTo chyba
        ElseIf (poradiprf <> "Y" And poradiprf <> "N") Or (elektrina <> "Y" And elektrina <> "N") Or (zapornepritoky <> "Y" And zapornepritoky <> "N") Then
            logtext = "Chybné parametry volání programu (pořadí profilů, výroba elektrické energie, záporné přítoky: Y/N) !"
            GoTo chyba
        End If

        If UCase(odd) = "TAB" Then
            odd = Chr(9)
        End If

        If ukoncit Then GoTo chyba

        '*** zápis souboru logu
        logtext = zpracProgress(startproc, 0, "zápis do log souboru", ProgressUk, LblUk, LblUkT, "", starttime, prgname)
        logtext = zpracProgress(startproc, 0, "verze: " & prgfullname & " " & prgverze, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "začátek zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "data: " & adresarvar, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace uživatelského rozhraní                : " & paramui, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "aktivace zámku aplikace během výpočtu          : " & paramlock, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "typ simulačního výpočtu                        : " & typvypoctu, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "požadavky na kótu hladiny (KTA) řešit          : " & poradikta, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "pořadí profilů podle úseku toku a polohy       : " & poradiprf, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "výpočet výroby elektrické energie              : " & elektrina, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        logtext = zpracProgress(startproc, 0, "ignorovat záporné přítoky z mezipovodí         : " & zapornepritoky, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        If ukoncit Then GoTo chyba

        '*** načtení dat úlohy
        logtext = zpracProgress(startproc, 1, "načítání dat úlohy", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        ' rady and objemy are locals, but a jump back to lblspustitdialog does not recreate them,
        ' so they must be cleared for each run.
        rady.Clear()
        objemy.Clear()

        ' An upper bound of -1 in the record dimension means no records. For the profile table and
        ' the flow series this is a load error.
        prfjev = nacistSoubor(souborprfjev(0), souborprfjev(1), souborprfjev(2), odd, -1, LblUkN)
        If UBound(prfjev, 2) = -1 Then
            logtext = "Chyba při načítání souboru (" & souborprfjev(3) & ") !" & vbCrLf & souborprfjev(0)
            GoTo chyba
        End If

        radaqm = nacistSoubor(souborradaqm(0), souborradaqm(1), souborradaqm(2), odd, -1, LblUkN)
        If UBound(radaqm, 2) = -1 Then
            logtext = "Chyba při načítání souboru (" & souborradaqm(3) & ") !" & vbCrLf & souborradaqm(0)
            GoTo chyba
        End If

        ' The other tables may be missing; they are then empty.
        nadrz = nacistSoubor(soubornadrz(0), soubornadrz(1), soubornadrz(2), odd, -1, LblUkN)
        ' nachar and kkvpdat are sorted by object and then by their second key column before use.
        nachar = raditPole2d(nacistSoubor(soubornachar(0), soubornachar(1), soubornachar(2), odd, -1, LblUkN), "0;2", "C;N", "A;A", LblUkN)
        navypar = nacistSoubor(soubornavypar(0), soubornavypar(1), soubornavypar(2), odd, -1, LblUkN)
        radavypar = nacistSoubor(souborradavypar(0), souborradavypar(1), souborradavypar(2), odd, -1, LblUkN)
        nakkvp = nacistSoubor(soubornakkvp(0), soubornakkvp(1), soubornakkvp(2), odd, -1, LblUkN)
        kkvpdat = raditPole2d(nacistSoubor(souborkkvpdat(0), souborkkvpdat(1), souborkkvpdat(2), odd, -1, LblUkN), "0;1", "C;N", "A;A", LblUkN)
        naoshl = nacistSoubor(soubornaoshl(0), soubornaoshl(1), soubornaoshl(2), odd, -1, LblUkN)
        pozdat = nacistSoubor(souborpozdat(0), souborpozdat(1), souborpozdat(2), odd, -1, LblUkN)
        jevpoz = nacistSoubor(souborjevpoz(0), souborjevpoz(1), souborjevpoz(2), odd, -1, LblUkN)
        radapoz = nacistSoubor(souborradapoz(0), souborradapoz(1), souborradapoz(2), odd, -1, LblUkN)
        jevzdr = nacistSoubor(souborjevzdr(0), souborjevzdr(1), souborjevzdr(2), odd, -1, LblUkN)
        zdrpoz = nacistSoubor(souborzdrpoz(0), souborzdrpoz(1), souborzdrpoz(2), odd, -1, LblUkN)

        ' Sorting by object, year, month, day and hour makes each object's records contiguous and
        ' in time order. Step detection and pocetkroku depend on this.
        radaqm = raditPole2d(radaqm, "0;1;2;3;4", "C;N;N;N;N", "A;A;A;A;A", LblUkN)

        'časový krok a období podle řady průtoků prvního profilu: mění-li se hodina, jde o krok H, den D, jinak M
        If radaqm(4, 0) <> radaqm(4, 1) Then
            krok = "H"
        ElseIf radaqm(3, 0) <> radaqm(3, 1) Then
            krok = "D"
        Else
            krok = "M"
        End If

        rokod = radaqm(1, 0)
        mesod = radaqm(2, 0)
        denod = Val(radaqm(3, 0))
        hodod = Val(radaqm(4, 0))
        ' pocetkroku counts the leading records of the first object. For example, 120 records of
        ' profile A before the first record of B gives 120 steps. The dates of step t are taken
        ' from row t.
        pocetkroku = 0
        Do While pocetkroku <= UBound(radaqm, 2)
            If radaqm(0, pocetkroku) <> radaqm(0, 0) Then Exit Do
            pocetkroku = pocetkroku + 1
        Loop

        logtext = zpracProgress(startproc, 2, "kontrola časových řad (krok " & krok & ", počet kroků " & pocetkroku & ")", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        ' Columns 1 to 5 hold year, month, day, hour and value. Evaporation is always checked as
        ' monthly, and only demand series have a repeat column (6). The first error found stops
        ' the checks.
        logtext = KontrolaCasoveRady(radaqm, krok, souborradaqm(3), 1, 2, 3, 4, 5, -1)
        If logtext = "" Then logtext = KontrolaCasoveRady(radavypar, "M", souborradavypar(3), 1, 2, 3, 4, 5, -1)
        If logtext = "" Then logtext = KontrolaCasoveRady(radapoz, krok, souborradapoz(3), 1, 2, 3, 4, 5, 6)
        If logtext <> "" Then GoTo chyba

        ' Series values by object and date; evaporation is a monthly depth.
        For i = 0 To UBound(radaqm, 2)
            rady("Q|" & radaqm(0, i) & "|" & radaqm(1, i) & "|" & radaqm(2, i) & "|" & radaqm(3, i) & "|" & radaqm(4, i)) = radaqm(5, i)
        Next
        For i = 0 To UBound(radapoz, 2)
            rady("P|" & radapoz(0, i) & "|" & radapoz(1, i) & "|" & radapoz(2, i) & "|" & radapoz(3, i) & "|" & radapoz(4, i)) = radapoz(5, i)
        Next
        ' Evaporation is keyed by year and month only, so one monthly value serves every daily or
        ' hourly step in that month.
        For i = 0 To UBound(radavypar, 2)
            rady("V|" & radavypar(0, i) & "|" & radavypar(1, i) & "|" & radavypar(2, i)) = radavypar(5, i)
        Next

        ' Profile order matters: a profile receives simulated outflow only from upstream profiles
        ' already handled in the same step.
        If poradiprf = "Y" Then
            prfjev = raditPole2d(prfjev, "6;5", "C;N", "A;A", LblUkN)
        End If

        ' Demands with the profile that serves them (the profile of their source, if any) and their order:
        ' 0 id, 1 profile, 2 use type, 3 order key (KTA demands last, first, or by the required reliability).
        ReDim pozadavky(3, UBound(pozdat, 2))
        For i = 0 To UBound(pozdat, 2)
            pozadavky(0, i) = pozdat(0, i)
            pozadavky(1, i) = ""
            pozadavky(2, i) = pozdat(1, i)
            ' A demand taken from a source gets the profile of that source's object, because this
            ' mapping runs after the direct one and overwrites it. A demand with no match keeps an
            ' empty profile and is never processed.
            For j = 0 To UBound(jevpoz, 2)
                If jevpoz(1, j) = pozdat(0, i) Then pozadavky(1, i) = jevpoz(0, j)
            Next
            For j = 0 To UBound(zdrpoz, 2)
                If zdrpoz(1, j) = pozdat(0, i) Then
                    For k = 0 To UBound(jevzdr, 2)
                        If jevzdr(1, k) = zdrpoz(0, j) Then pozadavky(1, i) = jevzdr(0, k)
                    Next
                End If
            Next
            ' In Z mode, higher required reliability sorts first. For example, 99 at index 3 gives
            ' 1000003 and 95 at index 2 gives 5000002. Adding i keeps input order among ties.
            If poradikta = "Z" Then
                pozadavky(3, i) = (100 - Val(pozdat(2, i))) * 1000000 + i
            ElseIf (pozdat(1, i) = uzvKTA) = (poradikta = "P") Then
                pozadavky(3, i) = i
            Else
                pozadavky(3, i) = 1000000 + i
            End If
        Next
        pozadavky = raditPole2d(pozadavky, "3", "N", "A", LblUkN)

        ' prfvscas has 44 columns and one row per profile and step. pozcas has one row per demand
        ' and step.
        ReDim prfvscas(43, pocetkroku * (UBound(prfjev, 2) + 1) - 1)
        ReDim pozcas(7, pocetkroku * (UBound(pozadavky, 2) + 1) - 1)

        If ukoncit Then GoTo chyba

        '*** simulace po časových krocích a profilech
        For t = 0 To pocetkroku - 1

            ' Progress runs from 5 to 95 across the steps. For example, t = 6 of 12 gives 50.
            logtext = zpracProgress(startproc, 5 + 90 * t / pocetkroku, "simulace: krok " & t + 1 & " z " & pocetkroku, ProgressUk, LblUk, LblUkT, "", starttime, prgname)
            If ukoncit Then GoTo chyba

            ' The step date is taken from the first object's row t. Every profile must have a flow
            ' record with the same date text.
            datum = radaqm(1, t) & "|" & radaqm(2, t) & "|" & radaqm(3, t) & "|" & radaqm(4, t)
            mesic = CInt(radaqm(2, t))
            prutoky.Clear()

            For ip = 0 To UBound(prfjev, 2)
                p = prfjev(0, ip)

                If Not rady.ContainsKey("Q|" & p & "|" & datum) Then
                    logtext = "Chybí průtok profilu " & p & " v kroku " & Replace(datum, "|", " ") & " (" & souborradaqm(3) & ") !"
                    GoTo chyba
                End If

                ' Inflow from the intermediate catchment and from the profiles just above; a profile not yet
                ' simulated in this step (order of profiles) passes on its natural flow.
                qn = rady("Q|" & p & "|" & datum)
                ' mezi is the profile's natural flow minus the natural flows of profiles whose
                ' column 4 names it. For example, 10 - 4 - 3 = 3; if those upstream profiles
                ' release 2 and 3, pritok becomes 2 + 3 + 3 = 8.
                mezi = qn
                pritok = 0
                For iu = 0 To UBound(prfjev, 2)
                    If prfjev(4, iu) = p Then
                        ' A missing upstream series raises a KeyNotFoundException here, which goes
                        ' to chyba.
                        mezi = mezi - rady("Q|" & prfjev(0, iu) & "|" & datum)
                        If prutoky.ContainsKey(prfjev(0, iu)) Then
                            pritok = pritok + prutoky(prfjev(0, iu))
                        Else
                            pritok = pritok + rady("Q|" & prfjev(0, iu) & "|" & datum)
                        End If
                    End If
                Next
                If mezi < 0 And zapornepritoky = "Y" Then mezi = 0
                pritok = pritok + mezi

                ' The last matching reservoir row is used, and only when the profile's type equals
                ' the prfNAD code.
                inadrz = -1
                For i = 0 To UBound(nadrz, 2)
                    If nadrz(0, i) = p Then inadrz = i
                Next
                If prfjev(1, ip) <> prfNAD Then inadrz = -1

                ' These totals are kept per profile and step and become columns 9 to 13 and the
                ' outflow.
                odber = 0 : vypust = 0 : vypar = 0 : preliv = 0 : nedostatek = 0 : uvolneno = 0 : dolni = 0

                If inadrz > -1 Then
                    ' Storage above dead storage is carried in thousand m3 from step to step, the reservoir starts full.
                    stn = ObjemNaPrutok(nadrz(3, inadrz) * 1000, 1000, mesic, krok)
                    kap = ObjemNaPrutok(nadrz(4, inadrz) * 1000, 1000, mesic, krok)
                    If Not objemy.ContainsKey(p) Then objemy(p) = nadrz(4, inadrz) * 1000
                    s0 = ObjemNaPrutok(objemy(p), 1000, mesic, krok)
                    kota0 = VypocetKotyHladiny(mesic, p, s0, stn)

                    radavyparid = ""
                    For i = 0 To UBound(navypar, 2)
                        If navypar(0, i) = p Then radavyparid = navypar(1, i)
                    Next
                    klic = "V|" & radavyparid & "|" & radaqm(1, t) & "|" & radaqm(2, t)
                    ' Evaporation stays 0 when no evaporation series is linked to the reservoir or
                    ' the month has no value.
                    If rady.ContainsKey(klic) Then vypar = VypocetVyparu(rady(klic), mesic, p, s0, stn)

                    voda = s0 + pritok - vypar
                    ' A negative balance lowers evaporation by the deficit. For example, 2 + 1 - 5
                    ' = -2 makes vypar 3 and voda 0.
                    If voda < 0 Then
                        vypar = vypar + voda
                        voda = 0
                    End If

                    omezeni = VypocetOmezeniZdrojeZOmezeniPoklesuHladin(p, voda, s0, mesic, stn)
                    ' A result of -1 means no restriction. Otherwise draws may take at most
                    ' omezeni: voda 100 and omezeni 30 give dolni 70.
                    If omezeni <> -1 Then dolni = Math.Max(0, voda - Math.Max(0, omezeni))
                Else
                    voda = pritok
                End If

                ' Demands of the profile in their order: draws may not go below the bound that the allowed fall
                ' of the level, the KTA demands already served (level) and MQ demands (flow) have set.
                For i = 0 To UBound(pozadavky, 2)
                    If pozadavky(1, i) = p Then
                        typpoz = pozadavky(2, i)
                        pozad = 0
                        If rady.ContainsKey("P|" & pozadavky(0, i) & "|" & datum) Then pozad = rady("P|" & pozadavky(0, i) & "|" & datum)
                        dodano = 0

                        ' A KTA demand holds a target level and removes no water. It raises dolni
                        ' to the volume at that level and reports the target, or the level
                        ' actually reached when voda is below that volume. On river profiles it
                        ' delivers 0.
                        If typpoz = uzvKTA And inadrz > -1 Then
                            vk = VypocetObjemuZKoty(mesic, p, pozad, PrutokNaObjem(stn, 1000, mesic, krok))
                            dolni = Math.Max(dolni, vk)
                            dodano = IIf(voda >= vk, pozad, VypocetKotyHladiny(mesic, p, voda, stn))
                        ElseIf typpoz = uzvPOV Or typpoz = uzvPOD Or (typpoz = uzvMQ And inadrz > -1) Then
                            ' For example, voda 50, dolni 40 and demand 15 deliver 10 with a
                            ' shortage of 5. At a reservoir, MQ is counted as release and not as
                            ' withdrawal or shortage.
                            dodano = Math.Min(pozad, Math.Max(0, voda - dolni))
                            voda = voda - dodano
                            If typpoz = uzvMQ Then
                                uvolneno = uvolneno + dodano
                            Else
                                odber = odber + dodano
                                nedostatek = nedostatek + pozad - dodano
                            End If
                        ElseIf typpoz = uzvMQ Then
                            ' On a river profile MQ takes no water. It only keeps pozad in the
                            ' river for the demands that follow: voda 8 and MQ 5 leave a later
                            ' demand of 6 with 3.
                            dodano = Math.Min(pozad, voda)
                            dolni = Math.Max(dolni, pozad)
                        ElseIf typpoz = uzvVYP Then
                            ' VYP adds its full value to the water, for example a discharge into
                            ' the profile.
                            dodano = pozad
                            voda = voda + pozad
                            vypust = vypust + pozad
                        End If

                        ' Rows are grouped by step, and i is the demand's position after sorting.
                        ' Demands of other profiles leave their rows to be filled when their own
                        ' profile runs.
                        k = t * (UBound(pozadavky, 2) + 1) + i
                        pozcas(0, k) = pozadavky(0, i)
                        pozcas(1, k) = p
                        pozcas(2, k) = radaqm(1, t) : pozcas(3, k) = radaqm(2, t) : pozcas(4, k) = radaqm(3, t) : pozcas(5, k) = radaqm(4, t)
                        pozcas(6, k) = pozad
                        pozcas(7, k) = dodano
                    End If
                Next

                ' Rows are grouped by profile. For example, with 12 steps, profile index 1 at step
                ' 4 uses row 16.
                k = ip * pocetkroku + t
                If inadrz > -1 Then
                    ' Type T: the outflow through the outlet follows its rating curve at the level reached.
                    If typvypoctu = "T" Then
                        krivka = ""
                        For i = 0 To UBound(nakkvp, 2)
                            If nakkvp(0, i) = p Then krivka = nakkvp(1, i)
                        Next
                        ' The curve gives the outflow at the level after demands. -1 means the
                        ' level lies outside the curve, and the run stops with an error.
                        odtok = VypocetPrutokuZKonzumpcniKrivky(krivka, VypocetKotyHladiny(mesic, p, voda, stn))
                        If odtok = -1 Then
                            logtext = "Kota hladiny nádrže " & p & " je mimo konzumpční křivku výpusti " & krivka & " (" & souborkkvpdat(3) & ") !"
                            GoTo chyba
                        End If
                        ' The release cannot exceed the water left in the reservoir.
                        odtok = Math.Min(odtok, voda)
                        voda = voda - odtok
                        uvolneno = uvolneno + odtok
                    End If

                    ' Water above capacity spills. For example, voda 120 with kap 100 gives preliv
                    ' 20.
                    If voda > kap Then
                        preliv = voda - kap
                        voda = kap
                    End If
                    ' The outflow passed downstream is release plus spill. Withdrawals are not
                    ' part of it.
                    odtok = uvolneno + preliv
                    objemy(p) = PrutokNaObjem(voda, 1000, mesic, krok)
                    kota1 = VypocetKotyHladiny(mesic, p, voda, stn)

                    prfvscas(24, k) = voda
                    prfvscas(25, k) = kota1
                    ' Výroba energie (MWh za krok) z údajů turbín nádrže: hltnost (m3/s), kóta spodní vody (m), účinnost.
                    If elektrina = "Y" And IsNumeric(nadrz(5, inadrz)) And IsNumeric(nadrz(6, inadrz)) And IsNumeric(nadrz(7, inadrz)) Then
                        ' The release is capped at the turbine capacity and the head is floored at
                        ' 0. For example, release 20 with capacity 15 uses 15. Column 23 stays
                        ' unset unless all three turbine values are numeric.
                        prfvscas(23, k) = 9.81 * nadrz(7, inadrz) * Math.Min(uvolneno, CDbl(nadrz(5, inadrz))) * Math.Max(0, kota1 - nadrz(6, inadrz)) * PrutokNaObjem(1, 1, mesic, krok) / 3600000
                    End If
                    prfvscas(30, k) = stn : prfvscas(31, k) = kap
                    ' The level change is multiplied by 100. For example, a rise of 0.25 gives 25.
                    prfvscas(32, k) = (kota1 - kota0) * 100
                    ' Column 33 marks a reservoir with N and a river profile with Y.
                    prfvscas(33, k) = "N"
                    prfvscas(38, k) = stn : prfvscas(39, k) = kap
                Else
                    ' Without a reservoir, what remains after withdrawals flows on.
                    odtok = voda
                    prfvscas(33, k) = "Y"
                End If
                ' Stored so that profiles later in this step that name p as upstream use this
                ' outflow instead of p's natural flow.
                prutoky(p) = odtok

                prfvscas(0, k) = p
                prfvscas(1, k) = radaqm(1, t) : prfvscas(2, k) = radaqm(2, t) : prfvscas(3, k) = radaqm(3, t) : prfvscas(4, k) = radaqm(4, t)
                prfvscas(5, k) = qn : prfvscas(6, k) = mezi : prfvscas(7, k) = pritok : prfvscas(8, k) = odtok
                prfvscas(9, k) = odber : prfvscas(10, k) = vypust : prfvscas(11, k) = vypar : prfvscas(12, k) = preliv : prfvscas(13, k) = nedostatek
                ' Columns 14 to 22 are set to 0, and 35 and 40 to 43 to -1. Columns not assigned
                ' in this step stay empty in the output.
                For i = 14 To 22
                    prfvscas(i, k) = 0
                Next
                prfvscas(35, k) = -1
                For i = 40 To 43
                    prfvscas(i, k) = -1
                Next
            Next
        Next

        If ukoncit Then GoTo chyba

        '*** zápis výsledků
        logtext = zpracProgress(startproc, 96, "zápis výsledků", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        ' The header is written first and then the data. A return value of -1 from zapsatSoubor
        ' means the write failed.
        zapsatHlavicku(souborprfvscas(0), odd, souborprfvscas(1))
        If zapsatSoubor(prfvscas, souborprfvscas(0), True, odd, "ALL", souborprfvscas(1), souborprfvscas(2), LblUkN) = -1 Then
            logtext = "Chyba při zápisu souboru (" & souborprfvscas(3) & ") !" & vbCrLf & souborprfvscas(0)
            GoTo chyba
        End If

        zapsatHlavicku(souborpozcas(0), odd, souborpozcas(1))
        If zapsatSoubor(pozcas, souborpozcas(0), True, odd, "ALL", souborpozcas(1), souborpozcas(2), LblUkN) = -1 Then
            logtext = "Chyba při zápisu souboru (" & souborpozcas(3) & ") !" & vbCrLf & souborpozcas(0)
            GoTo chyba
        End If

' A cancel requested during writing is still caught here before success is reported.
ukonceni:

        If ukoncit Then GoTo chyba

        LblUkN.Text = ""

        If varovani = False Then
            logtext = zpracProgress(startproc, 100, "konec zpracování", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        Else
            logtext = zpracProgress(startproc, 100, "konec zpracování (zpracování probělo s varovnými zprávami)", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
        End If
        ' Closes every file opened with FileOpen.
        FileClose()

        If File.Exists(souborerr) Then
            File.Delete(souborerr)
        End If

        Me.Cursor = Cursors.Default

        ' With the UI on, the result is shown and control jumps back to lblspustitdialog. With
        ' spustitdialog set, the dialog opens again for another run.
        If paramui = "Y" Then
            If varovani = False Then
                zprava(Me.Text, "Zpracování bylo dokončeno.", False, False, "OK")
            Else
                zprava(Me.Text, "Zpracování bylo dokončeno s varovnými zprávami." & vbCrLf & "Detaily naleznete v souboru protokolu o řešení úlohy.", False, False, "EXCLAMATION")
            End If

            GoTo lblspustitdialog

        ElseIf varovani And soubormsg <> "" Then
            File.WriteAllText(soubormsg, prgfullname)
        End If

        Exit Sub

chyba:

        ' Err.Number is 0 when a check jumped here with its own message in logtext.
        If Err.Number <> 0 Then logtext = logtext & " (" & Err.Description & ")"

        ' From here on, errors during cleanup are ignored, so the handler cannot call itself
        ' again.
        On Error Resume Next

        FileClose()

        ' A cancel request replaces whatever message was gathered.
        If ukoncit = True Then logtext = "ukončení výpočtu na žádost uživatele"

        ' The error file is rewritten with the message after the program name.
        If souborerr <> "" Then
            File.WriteAllText(souborerr, prgfullname & vbCrLf & logtext)
        End If

        zpracProgress(startproc, 100, "výpočet skončil chybou (" & logtext & ")", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)

        Me.Cursor = Cursors.Default

        ' The message is also shown when no error file is configured, so the error is reported
        ' even without the UI.
        If paramui = "Y" Or souborerr = "" Then
            zprava(Me.Text, "Chyba: " & vbCrLf & logtext, False, False, "CRITICAL")
        End If

        LblUk.Text = "Postup zpracování..."

        ' In dialog mode the form is re-enabled, the cancel flag is cleared, and control returns
        ' to the dialog for a new run.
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
