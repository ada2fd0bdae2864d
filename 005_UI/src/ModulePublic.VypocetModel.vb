Imports System.IO
Imports DLLTOOLS
Partial Public Module ModulePublic

	'Začátek zpracování vybraných úloh (uplynulý čas pro programy)
	Private vypocetzacatek As Date

	'Provedení výpočtu vybrané úlohy: programy ULOHARUN (seznam "PROGRAM parametry;..." ze složky aplikace) spouštěné
	's parametry složka úlohy, UI N, zámek Y, parametry programu, krok, uplynulé sekundy, střed okna; vrací ERR/OKMSG/OK
	Public Function provedeniVypoctu(ByVal programy As Object, ByVal stavvystup As Object, ByVal poradi As Object, ByVal pocet As Object, ByVal stredx As Object, ByVal stredy As Object, ByVal obrazovka As Object) As Object
		Dim sdilene As New List(Of String)
		On Error GoTo chyba
		' The elapsed-seconds argument counts from the first task of a batch (poradi 0). Later
		' tasks reuse that start, so the value keeps growing across the whole batch.
		If poradi = 0 Then vypocetzacatek = Now
		Dim souborerr As String = "", soubormsg As String = ""
		' The @ERR and @MSG FILE rows name marker files in the task folder. A program signals an
		' error or a message by leaving one of these files behind after it exits.
		For Each r In cfgRadky(souborprgcfg, "FILE")
			If r(1) = "@ERR" Then souborerr = adresarvar & "\" & r(2)
			If r(1) = "@MSG" Then soubormsg = adresarvar & "\" & r(2)
		Next
		'sdílená data složky úloh, která v úloze chybí, jsou v úloze po dobu výpočtu
		Dim sdilena As String = FrmMain.LstUloziste.SelectedItems(0).Text & "\" & fslozkashared
		If Directory.Exists(sdilena) Then
			For Each f In Directory.GetFiles(sdilena)
				' A file is copied only when the task has no file of that name, so the task's own
				' version wins. Only the copies made here are recorded in sdilene, and so only
				' they are deleted afterwards.
				If Not File.Exists(adresarvar & "\" & Path.GetFileName(f)) Then File.Copy(f, adresarvar & "\" & Path.GetFileName(f)) : sdilene.Add(adresarvar & "\" & Path.GetFileName(f))
			Next
		End If
		' The result starts as OK. It becomes OKMSG if any program leaves a message file, or ERR
		' on an error.
		provedeniVypoctu = "OK"
		' Each entry of the ";" list is one program run. For example, "CALC -a;REPORT" runs
		' CALC.exe and then REPORT.exe.
		For Each program As String In Split(programy, ";")
			' The entry splits into at most two parts: the program name, and the rest as its own
			' parameters (absent when UBound(p) is 0).
			Dim p() As String = Split(Trim(program), " ", 2)
			' The message marker is removed before each program, so a message file found
			' afterwards belongs to that program. OKMSG is never reset, so a message from an
			' earlier program still counts.
			If File.Exists(soubormsg) Then File.Delete(soubormsg)
			' For example, task C:\data\U1, parameters "-a", poradi 1, pocet 5, 37 seconds elapsed
			' and centre 400,300 give: "C:\data\U1" N Y -a "2/5" 37 "400" "300".
			Dim argumenty As String = Chr(34) & adresarvar & Chr(34) & " N Y " & If(UBound(p) > 0, p(1) & " ", "")
			argumenty &= Chr(34) & (poradi + 1) & "/" & pocet & Chr(34) & " " & Int((Now - vypocetzacatek).TotalSeconds) & " " & Chr(34) & stredx & Chr(34) & " " & Chr(34) & stredy & Chr(34)
			' WaitForExit makes the programs run strictly one after another, so the marker files
			' can be checked after each one.
			Process.Start(Path.Combine(adresarexe, p(0) & ".exe"), argumenty).WaitForExit()
			' An error marker skips the remaining programs and goes to the shared cleanup and ERR
			' path.
			If File.Exists(souborerr) Then GoTo chyba
			If File.Exists(soubormsg) Then provedeniVypoctu = "OKMSG"
		Next
		' On success the temporary shared copies are removed from the task folder before the state
		' is written.
		For Each f In sdilene : File.Delete(f) : Next
		' The state is written, and the info file rewritten, only when the caller passes a target
		' state.
		If stavvystup <> "" Then ulohaStav(stavvystup)
		Exit Function
chyba:
		' Any runtime error also lands here, so the shared copies are removed on the failure path
		' too.
		For Each f In sdilene : File.Delete(f) : Next
		provedeniVypoctu = "ERR"
		ulohaStav("ERR")
	End Function

	'Zápis stavu a data úlohy po výpočtu do info souboru
	Private Sub ulohaStav(ByVal stav As String)
		' The state code goes into Tag, while the visible text is resolved from ULOHA rows by
		' infoNacist. The date uses the same format as the DATUM key of the info file.
		FrmMain.TxtUlohaStav.Tag = stav
		FrmMain.TxtUlohaDatum.Text = Format(Now, "dd.MM.yyyy HH:mm:ss")
		' infoUlozit from the form writes nothing unless zmenyinfo is True, so the flag is forced
		' before saving.
		zmenyinfo = True
		infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
		' Re-reading the info file refreshes the displayed state text, and the editor tags that
		' depend on the new state.
		infoNacist(False)
	End Sub

	'Spuštění editoru dat úlohy (ULOHAEDIT: "PROGRAM soubor", program ze složky aplikace, soubor ze složky úlohy) a čekání na jeho ukončení;
	'u souboru WM3 (UICHECKWM3, sestavení s WM3) nabídka aktualizace z novější verze ve složce aplikace
	Public Sub editor(ByVal editorprg As Object, ByVal stavy As Object, ByVal zprava As Object)
		' editorprg must contain a space; p(1) is the data file name, which is used both in the
		' task folder and in the application folder.
		Dim p() As String = Split(Trim(editorprg), " ", 2)
		Dim soubor As String = adresarvar & "\" & p(1)
		Dim vzor As String = adresarexe & "\" & p(1)
		' WM3 checking applies only when the current build's SESTAVENI row has Y in column 6.
		Dim wm3 As Boolean = cfgRadek(cfgRadky(souborprgcfg, "SESTAVENI"), 1, sestaveni, 6, "Y") IsNot Nothing
		' The update is offered only for .wm3 files, when the application-folder copy exists and
		' was written later than the task's copy.
		If uicheckwm3 = "Y" And wm3 And LCase(Path.GetExtension(soubor)) = ".wm3" AndAlso File.Exists(vzor) AndAlso File.GetLastWriteTime(vzor) > File.GetLastWriteTime(soubor) Then
			' Answering YES overwrites the task's file with the application-folder version.
			If FrmMsgBox.zprava(FrmMain.Text, "Je dostupná novější verze souboru projektu WebMap." & vbCrLf & "Aktualizovat soubor úlohy?", True, False, "QUESTION") = "YES" Then File.Copy(vzor, soubor, True)
		End If
		' The editor receives the quoted data file path, and the UI blocks until the editor exits.
		Process.Start(Path.Combine(adresarexe, p(0) & ".exe"), Chr(34) & soubor & Chr(34)).WaitForExit()
		If zprava <> "" Then FrmMsgBox.zprava(FrmMain.Text, zprava, False, False, "OK")
	End Sub

	'Nápověda (ULOHAHELP): soubor ve složce aplikace, výpis datového modelu (DMS/DMT/DMC/DMSTC, DAT [AKRONYM]), adresa http:// nebo mailto:
	Public Sub napoveda(ByVal cil As Object)
		' "DM" targets carry the view type after the prefix: "DMST" gives vmTYP "ST". Any "DAT..."
		' target gives "D", data view.
		If Left(cil, 2) = "DM" Or Left(cil, 3) = "DAT" Then
			vmTYP = If(Left(cil, 3) = "DAT", "D", Mid(cil, 3))
			vmFILTRSESTAVENI = True
			vmVSECHNYTABULKY = True
			vmSKRYTPOZADI = False
			' For "DAT XYZ", the text after the prefix is trimmed to "XYZ" and matched against the
			' acronym in column 6 of the FILE rows.
			Dim r = cfgRadek(cfgRadky(souborprgcfg, "FILE"), 6, Trim(Mid(cil, 4)))
			' vmTABLE stores the table's system code (column 1). It is set only for a DAT target
			' whose acronym is found; otherwise the previous selection stays.
			If vmTYP = "D" And Trim(Mid(cil, 4)) <> "" And r IsNot Nothing Then vmTABLE = r(1)
			vypisDatovehoModelu()
		ElseIf InStr(cil, "://") > 0 Or LCase(Left(cil, 7)) = "mailto:" Then
			' URLs and mailto: targets are passed to Process.Start to be opened by their default
			' handler.
			Process.Start(cil)
		Else
			' Any other target is treated as a file name relative to the application folder.
			FrmFileView.fileView(FrmMain.Text, adresarexe & "\" & cil, False, FrmMain)
		End If
	End Sub

	'Výpis datového modelu z prg.cfg (vmTYP: S přehled tabulek, T tabulky, C číselníky, STC vše, D data tabulky úlohy) do FrmViewHtml
	Public Sub vypisDatovehoModelu()
		Dim f As FrmViewHtml = FrmViewHtml
		' ULOHACOPYCOMPARE rows link a build (column 1) to a table code (column 2). They also
		' carry per-table notes and required or IO column lists used below.
		Dim radkycc = cfgRadky(souborprgcfg, "ULOHACOPYCOMPARE")
		Dim html As New System.Text.StringBuilder("<html><head><meta charset=""utf-8""><style>body{font-family:Arial;font-size:10pt} table{border-collapse:collapse} td,th{border:1px solid #999;padding:2px 6px;text-align:left;vertical-align:top}")
		If Not vmSKRYTPOZADI Then html.Append(" body{background:#EEF2F6} th{background:#C9D7E6} h2{background:#DDE6EF}")
		html.Append("</style></head><body>")
		f.Text = "Datový model"
		' The menu check marks are synchronised with the module flags, so the form shows the
		' options this listing was built with.
		f.WBMenuFS.Checked = vmFILTRSESTAVENI
		f.WBMenuVT.Checked = vmVSECHNYTABULKY
		f.WBMenuIO.Checked = vmTEXTIO
		f.WBMenuCS.Checked = vmJENSLOUPCESESTAVENI
		If vmTYP = "D" Then f.WBMenuD.Checked = True
		' The left data panel is visible only while data mode is checked; a DAT request forces it
		' on.
		f.SplitContainerMain.Panel1Collapsed = Not f.WBMenuD.Checked

		'tabulky: systémové soubory jen se všemi tabulkami, filtr sestavení dle ULOHACOPYCOMPARE, sdílená (referenční) data dle WBMenuG
		Dim tabulky As New List(Of String())
		' System tables (code starting with @) appear only with "all tables". Other tables must be
		' linked to the current build unless the build filter is off. Tables whose link has Y in
		' column 7 also need WBMenuG checked.
		For Each r In cfgRadky(souborprgcfg, "FILE")
			Dim cc = cfgRadek(radkycc, 1, sestaveni, 2, r(1))
			If Left(r(1), 1) = "@" Then
				If vmVSECHNYTABULKY Then tabulky.Add(r)
			ElseIf (cc IsNot Nothing Or Not vmFILTRSESTAVENI) And (f.WBMenuG.Checked Or cc Is Nothing OrElse cc(7) <> "Y") Then
				tabulky.Add(r)
			End If
		Next

		'přehled tabulek ve vmPOCETSLOUPCU sloupcích
		If InStr(vmTYP, "S") > 0 Then
			html.Append("<h2>Přehled tabulek</h2><table>")
			For i = 0 To tabulky.Count - 1
				' With 7 tables and 3 columns, rows open at i = 0, 3, 6 and close at i = 2, 5 and
				' at the last index 6.
				If i Mod vmPOCETSLOUPCU = 0 Then html.Append("<tr>")
				html.Append("<td>" & nazevTabulky(tabulky(i), f.WBMenuTCS.Checked) & If(f.WBMenuTF.Checked, "<br><i>" & textHtml(tabulky(i)(2)) & "</i>", "") & "</td>")
				If i Mod vmPOCETSLOUPCU = vmPOCETSLOUPCU - 1 Or i = tabulky.Count - 1 Then html.Append("</tr>")
			Next
			html.Append("</table>")
		End If

		'tabulky se sloupci, typy, klíči, relacemi a číselníky
		If InStr(vmTYP, "T") > 0 Then
			html.Append("<h2>Tabulky</h2>")
			For Each r In tabulky
				Dim cc() As String = cfgRadek(radkycc, 1, sestaveni, 2, r(1))
				' A table without a link gets a blank 13-element array, so the cc indexes read
				' below exist.
				If cc Is Nothing Then cc = New String(12) {}
				html.Append("<h3>" & nazevTabulky(r, f.WBMenuTCS.Checked) & "</h3>")
				If f.WBMenuTF.Checked Then html.Append("<p>Soubor: " & textHtml(r(2)) & "</p>")
				If f.WBMenuTS.Checked Then html.Append("<p>Sestavení: " & textHtml(Replace(cfgSloupec(radkycc, 1, True, 2, r(1)), ";", ", ")) & "</p>")
				If f.WBMenuTP.Checked And cc(6) <> "" Then html.Append("<p>Poznámka: " & textHtml(cc(6)) & "</p>")
				' A FILE row without a column list gets only its heading and notes, with no column
				' table.
				If r(3) = "" Then Continue For
				' Each option pairs a header with a ";" list holding one item per column; the rows
				' are built by taking item i from every list.
				Dim volby As New List(Of String()) From {New String() {"Sloupec", r(3)}, New String() {"Název", r(7)}}
				If f.WBMenuCD.Checked Then volby.Add({"Typ", r(4)})
				If f.WBMenuCK.Checked Then volby.Add({"Klíč", r(8)})
				If f.WBMenuCR.Checked Then volby.Add({"Relace", r(9)})
				If f.WBMenuCC.Checked Then volby.Add({"Číselník", r(10)})
				'povinnost a vstup/výstup: seznam po sloupcích, jediná hodnota platí pro celou tabulku
				Dim pocet As Integer = UBound(Split(r(3), ";")) + 1
				' A single value applies to every column. For example, "Y" with 3 columns expands
				' to "Y;Y;Y", because Space(2) becomes ";Y;Y".
				If f.WBMenuCX.Checked Then volby.Add({"Povinná položka", If(InStr(cc(5), ";") > 0, cc(5), cc(5) & Replace(Space(pocet - 1), " ", ";" & cc(5)))})
				If vmTEXTIO Then volby.Add({"Vstup/výstup", If(InStr(cc(3), ";") > 0, cc(3), cc(3) & Replace(Space(pocet - 1), " ", ";" & cc(3)))})
				If f.WBMenuCP.Checked Then volby.Add({"Poznámka", r(11)})
				Dim radky As New List(Of String())
				Dim hlavicka(volby.Count - 1) As String
				For k = 0 To volby.Count - 1 : hlavicka(k) = volby(k)(0) : Next
				For i = 0 To pocet - 1
					' Only when cc(5) is a per-column list, columns whose item is empty are
					' dropped if "only build columns" is on.
					If vmJENSLOUPCESESTAVENI And InStr(cc(5), ";") > 0 And prvekSeznamu(cc(5), i) = "" Then Continue For
					Dim veta(volby.Count - 1) As String
					' Lists shorter than the column count yield empty cells instead of an index
					' error.
					For k = 0 To volby.Count - 1 : veta(k) = prvekSeznamu(volby(k)(1), i) : Next
					radky.Add(veta)
				Next
				html.Append(tabulkaHtml(hlavicka, radky))
			Next
		End If

		'číselníky s hodnotami (s filtrem sestavení jen číselníky vypsaných tabulek)
		If InStr(vmTYP, "C") > 0 Then
			html.Append("<h2>Číselníky</h2>")
			Dim kody = cfgRadky(souborprgcfg, "CODE")
			Dim definice = cfgRadky(souborprgcfg, "CODEDEF")
			' pouzite holds the code-list names referenced in column 10 of the listed tables,
			' wrapped in ";" for exact matching.
			Dim pouzite As String = ";" & cfgSloupec(tabulky, 10) & ";"
			Dim vypsane As String = ";"
			For Each k In kody
				Dim ciselnik As String = k(1)
				' CODE has one row per item, so each code-list name is printed only the first time
				' it is met.
				If InStr(vypsane, ";" & ciselnik & ";") > 0 Then Continue For
				vypsane = vypsane & ciselnik & ";"
				If vmFILTRSESTAVENI And InStr(pouzite, ";" & ciselnik & ";") = 0 Then Continue For
				Dim def = cfgRadek(definice, 1, ciselnik)
				' The heading uses the CODEDEF definition when one exists; otherwise the raw
				' code-list name is shown.
				html.Append("<h3>" & If(def Is Nothing, textHtml(ciselnik), "<b>" & textHtml(def(2)) & "</b> " & textHtml(def(3)) & If(f.WBMenuTCS.Checked, " [" & textHtml(ciselnik) & "]", "")) & "</h3>")
				Dim polozky As New List(Of String())
				For Each x In kody
					If x(1) = ciselnik Then polozky.Add({x(2), x(3), x(4)})
				Next
				html.Append(tabulkaHtml({"Položka", "Hodnota", "Popis"}, polozky))
			Next
		End If

		'seznam tabulek pro výpis dat
		If f.WBMenuD.Checked And Not vmLISTOVANIDATY Then
			f.ListViewData.Items.Clear()
			For Each r In tabulky
				If r(3) = "" Then Continue For
				' Items show the acronym, or the code when there is none. Tag holds the code used
				' as vmTABLE, and the item matching vmTABLE is reselected.
				Dim polozka = f.ListViewData.Items.Add(If(r(6) <> "", r(6), r(1)))
				polozka.SubItems.Add(r(5))
				polozka.Tag = r(1)
				polozka.ToolTipText = r(2)
				polozka.Selected = (r(1) = vmTABLE)
			Next
		End If

		'data tabulky vybrané úlohy po stránkách, s filtrem WBMenuDFiltr (FILTR, SLOUPEC:FILTR, SLOUPEC:NULL, SLOUPEC:NOTNULL)
		If vmTYP = "D" Then
			Dim r = cfgRadek(cfgRadky(souborprgcfg, "FILE"), 1, vmTABLE)
			If r Is Nothing Then
				html.Append("<p>Vyberte tabulku v seznamu vlevo.</p>")
			ElseIf Not File.Exists(adresarvar & "\" & r(2)) Then
				html.Append("<p>Soubor " & textHtml(adresarvar & "\" & r(2)) & " neexistuje (vyberte úlohu).</p>")
			Else
				' The SEPARATOR value "TAB" means a tab character, and a missing value defaults to
				' ";".
				Dim odd As String = cfgHodnota(souborprgcfg, "SEPARATOR")
				If odd = "TAB" Then odd = vbTab
				If odd = "" Then odd = ";"
				' The array is indexed (column, row), as the UBound calls on dimensions 1 and 2
				' below show.
				Dim data = ClassIO.nacistSoubor(adresarvar & "\" & r(2), r(3), r(4), odd, -1)
				Dim filtr As String = Trim(f.WBMenuDFiltr.Text)
				Dim sloupec As Integer = -1
				' "3:abc" filters column 3 (index 2) for "abc". A prefix that is not numeric, as
				' in "x:abc", leaves the whole text as the filter for every column.
				If InStr(filtr, ":") > 1 AndAlso IsNumeric(Split(filtr, ":")(0)) Then
					sloupec = Val(Split(filtr, ":")(0)) - 1
					filtr = Mid(filtr, InStr(filtr, ":") + 1)
				End If
				Dim radky As New List(Of String())
				For j = 0 To UBound(data, 2)
					Dim veta(UBound(data, 1)) As String
					' An empty filter accepts every row, and any matching column accepts it too.
					Dim vyhovuje As Boolean = (filtr = "")
					For i = 0 To UBound(data, 1)
						veta(i) = CStr(data(i, j))
						If sloupec = -1 Or sloupec = i Then
							' NULL and NOTNULL work only with a column prefix; without one, "NULL"
							' is searched for as ordinary text.
							If filtr = "NULL" And sloupec = i Then
								vyhovuje = vyhovuje Or veta(i) = ""
							ElseIf filtr = "NOTNULL" And sloupec = i Then
								vyhovuje = vyhovuje Or veta(i) <> ""
							ElseIf filtr <> "" Then
								' Matching is a case-insensitive substring test.
								vyhovuje = vyhovuje Or InStr(veta(i), filtr, CompareMethod.Text) > 0
							End If
						End If
					Next
					If vyhovuje Then radky.Add(veta)
				Next
				' For example, 250 rows give 3 pages, and 0 rows still give 1 page.
				Dim stran As Integer = Math.Max(1, Math.Ceiling(radky.Count / vmRADKUSTRANKY))
				Dim strana As Integer = If(IsNumeric(f.WBMenuDNum.Tag), f.WBMenuDNum.Tag, 1)
				' The stored page is clamped to the new range. If a filter cuts the rows to one
				' page, page 3 becomes page 1.
				strana = Math.Min(Math.Max(strana, 1), stran)
				f.WBMenuDNum.Tag = strana
				f.WBMenuDNum.Text = strana & " / " & stran
				f.WBMenuDInfo.Tag = stran
				f.WBMenuDInfo.Text = radky.Count & " záznamů"
				f.WBMenuDInfo.ToolTipText = "Filtr: " & If(f.WBMenuDFiltr.Text = "", "všechny záznamy", f.WBMenuDFiltr.Text)
				' Page 3 of 250 rows shows records 201–250.
				html.Append("<h2>" & nazevTabulky(r, True) & "</h2><p>Úloha: " & textHtml(adresarvar) & ", záznamy " & ((strana - 1) * vmRADKUSTRANKY + 1) & "–" & Math.Min(strana * vmRADKUSTRANKY, radky.Count) & " z " & radky.Count & "</p>")
				' The count is whatever remains from the page start, at most one page: 250 − 200 =
				' 50 on page 3, and 0 for an empty result.
				html.Append(tabulkaHtml(Split(r(3), ";"), radky.GetRange((strana - 1) * vmRADKUSTRANKY, Math.Min(vmRADKUSTRANKY, radky.Count - (strana - 1) * vmRADKUSTRANKY))))
			End If
		End If

		'zobrazení (WebBrowser načte stránku z dočasné složky)
		html.Append("</body></html>")
		' The page is written as a UTF-8 file in the temporary folder, then loaded by the browser
		' control from that path.
		Dim soubor As String = adresartmp & "\datovymodel.html"
		File.WriteAllText(soubor, html.ToString, System.Text.Encoding.UTF8)
		f.Show()
		f.WBrowser.Navigate(soubor)
	End Sub

	'Počet záznamů na stránce výpisu dat
	Private Const vmRADKUSTRANKY As Integer = 100

	'Akronym a název tabulky (se systémovým kódem)
	Private Function nazevTabulky(ByVal r() As String, ByVal kod As Boolean) As String
		' Shows the acronym (column 6) or the code, then the name (column 5), and optionally the
		' code in brackets.
		Return "<b>" & textHtml(If(r(6) <> "", r(6), r(1))) & "</b> " & textHtml(r(5)) & If(kod, " [" & textHtml(r(1)) & "]", "")
	End Function

	'Položka i seznamu odděleného středníkem ("" mimo seznam)
	Private Function prvekSeznamu(ByVal seznam As String, ByVal i As Integer) As String
		Dim pole() As String = Split(seznam, ";")
		' For example, "a;b" with i = 2 returns "".
		Return If(i <= UBound(pole), pole(i), "")
	End Function

	'HTML tabulka se záhlavím
	Private Function tabulkaHtml(ByVal hlavicka() As String, ByVal radky As List(Of String())) As String
		Dim t As New System.Text.StringBuilder("<table><tr>")
		For Each h In hlavicka
			t.Append("<th>" & textHtml(h) & "</th>")
		Next
		t.Append("</tr>")
		For Each radek In radky
			t.Append("<tr>")
			For Each h In radek
				t.Append("<td>" & textHtml(h) & "</td>")
			Next
			t.Append("</tr>")
		Next
		Return t.Append("</table>").ToString
	End Function

	Private Function textHtml(ByVal text As String) As String
		' & is replaced first so that the & inside the inserted &lt; and &gt; is not escaped
		' again.
		Return Replace(Replace(Replace(text, "&", "&amp;"), "<", "&lt;"), ">", "&gt;")
	End Function

End Module
