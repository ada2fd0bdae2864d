Imports System.IO
Imports DLLTOOLS
Partial Public Module ModulePublic

	'Adresáře a soubory ================================================================================================
	Public adresarexe As String = Application.StartupPath
	Public adresarusr As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\VSTOOLS"
	''' <summary>
	''' The temporary folder receives the generated data-model HTML page.
	''' </summary>
	Public adresartmp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\~VSTOOLS"
	Public adresardata As String = adresarexe & "\data"             'výchozí složka úloh
	''' <summary>
	''' Set only by infoNacist from the two list selections. The job runner, the editor and the data
	''' view build their file paths on it.
	''' </summary>
	Public adresarvar As String = ""                                'vybraná úloha (<složka úloh>\<úloha>)
	Public souborprgcfg As String = adresarexe & "\prg.cfg"
	Public souboruicfg As String = adresarusr & "\ui.cfg"
	Public souboruiset As String = adresarusr & "\uiset.cfg"        'složky úloh a výběr uživatele
	''' <summary>
	''' The three file names are filled from the FILE rows of prg.cfg each time the configuration is
	''' loaded.
	''' </summary>
	Public fsouborinfo As String = ""                               'FILE#@INFO#
	Public fsouborlog As String = ""                                'FILE#@LOG#
	Public fsouborlock As String = ""                               'FILE#@LOCK#
	''' <summary>
	''' The shared data subfolder is excluded from the task list and merged into a task only while
	''' it runs.
	''' </summary>
	Public fslozkashared As String = "SHARED"

	'Nastavení (ui.cfg) ================================================================================================
	Public uimode As String = ""
	Public uiadmin As String = "N"
	Public uilocks As String = "N"
	Public uistartdlg As String = "Y"
	Public uicolorvsu As String = "N"
	Public uicheckwm3 As String = "Y"
	Public vmPOCETSLOUPCU As Integer = 3

	'Stav aplikace =====================================================================================================
	Public sestaveni As String = ""
	''' <summary>
	''' Default captions of LblUlohaT1..6, at index i−1, restored before the UI TEXTn overrides are
	''' applied.
	''' </summary>
	Public uilabelsdefault(5) As String
	''' <summary>
	''' One column per item. The rows are: 0 upper-case name, 1 control, 2 text, 3 tooltip, 4
	''' visibility, 5 "MENU" or "BTN". menuUlohaItemsGet fills it.
	''' </summary>
	Public ulohamenudefault(,) As Object
	Public params() As String
	''' <summary>
	''' The info file is rewritten from the form only while this is True.
	''' </summary>
	Public zmenyinfo As Boolean = False
	Public aktivace As String = "D"
	Public vmTYP As String = "S"
	Public vmFILTRSESTAVENI As Boolean
	Public vmVSECHNYTABULKY As Boolean
	Public vmSKRYTPOZADI As Boolean
	Public vmLISTOVANIDATY As Boolean
	Public vmTEXTIO As Boolean
	Public vmJENSLOUPCESESTAVENI As Boolean
	Public vmTABLE As Object
	''' <summary>
	''' While True, infoUloha does not mark the task as changed, so loading values into the form is
	''' not taken as an edit.
	''' </summary>
	Private nacitani As Boolean = False
	''' <summary>
	''' Pairs of (menu item or button, ULOHAEDIT row), so the edit tags can be rebuilt whenever the
	''' task state changes.
	''' </summary>
	Private editpolozky As New List(Of Object())

	'Řádky konfiguračního souboru s daným klíčem (pole(0) = klíč, pole(n) = hodnota n, chybějící hodnoty jsou prázdné)
	Public Function cfgRadky(ByVal soubor As String, ByVal klic As String) As List(Of String())
		' For example, "FILE#@LOG#log.txt" becomes {"FILE", "@LOG", "log.txt", …}. A missing file
		' gives an empty list.
		cfgRadky = New List(Of String())
		If Not File.Exists(soubor) Then Exit Function
		For Each radek As String In File.ReadAllLines(soubor, System.Text.Encoding.Default)
			Dim pole() As String = Split(radek, "#")
			' Short lines are padded to 13 fields so that indexes up to 12 can be read on any row;
			' longer lines keep all their fields.
			If UBound(pole) < 12 Then ReDim Preserve pole(12)
			If pole(0) = klic Then cfgRadky.Add(pole)
		Next
	End Function

	'První řádek konfigurace s hodnotou v sloupci (a hodnotou2 v sloupci2), jinak Nothing
	Public Function cfgRadek(ByVal radky As List(Of String()), ByVal sloupec As Integer, ByVal hodnota As String, Optional ByVal sloupec2 As Integer = 0, Optional ByVal hodnota2 As String = Nothing) As String()
		For Each r In radky
			' With hodnota2 omitted, only the first column is compared.
			If r(sloupec) = hodnota And (hodnota2 Is Nothing OrElse r(sloupec2) = hodnota2) Then Return r
		Next
		Return Nothing
	End Function

	'Hodnoty sloupce řádků konfigurace oddělené ";" (ruzne: každá jednou; sloupecfiltru: jen řádky s hodnotou filtr)
	Public Function cfgSloupec(ByVal radky As List(Of String()), ByVal sloupec As Integer, Optional ByVal ruzne As Boolean = False, Optional ByVal sloupecfiltru As Integer = -1, Optional ByVal filtr As String = "") As String
		Dim seznam As String = ""
		Dim pocet As Integer = 0
		For Each r In radky
			If sloupecfiltru >= 0 AndAlso r(sloupecfiltru) <> filtr Then Continue For
			' With ruzne, rows holding A, B, A give "A;B"; without it, they give "A;B;A".
			If ruzne And pocet > 0 AndAlso InStr(";" & seznam & ";", ";" & r(sloupec) & ";") > 0 Then Continue For
			seznam = seznam & If(pocet > 0, ";", "") & r(sloupec)
			pocet += 1
		Next
		Return seznam
	End Function

	'První hodnota klíče (ui.cfg, uiset.cfg, info soubor úlohy)
	Public Function cfgHodnota(ByVal soubor As String, ByVal klic As String) As String
		For Each pole In cfgRadky(soubor, klic)
			Return pole(1)
		Next
		Return ""
	End Function

	'Načtení konfigurace, sestavení menu a seznamu složek úloh
	Public Sub konfiguraceNacist(ByVal obnovit As Boolean, ByVal zobrazitsplash As Boolean, ByVal ses As String)
		' On first run a ui.cfg with default keys is created, so the reads below find every key.
		If Not File.Exists(souboruicfg) Then File.WriteAllLines(souboruicfg, {"UIMODE#", "UIADMIN#N", "UILOCKS#N", "UISTARTDLG#Y", "UICOLORVSU#N", "UICHECKWM3#Y"})
		uimode = cfgHodnota(souboruicfg, "UIMODE")
		uiadmin = cfgHodnota(souboruicfg, "UIADMIN")
		uilocks = cfgHodnota(souboruicfg, "UILOCKS")
		uistartdlg = cfgHodnota(souboruicfg, "UISTARTDLG")
		uicolorvsu = cfgHodnota(souboruicfg, "UICOLORVSU")
		uicheckwm3 = cfgHodnota(souboruicfg, "UICHECKWM3")
		If cfgHodnota(souboruicfg, "VMPOCETSLOUPCU") <> "" Then vmPOCETSLOUPCU = cfgHodnota(souboruicfg, "VMPOCETSLOUPCU")
		' The names are cleared first, so a FILE row missing from prg.cfg leaves the name empty.
		fsouborinfo = ""
		fsouborlog = ""
		fsouborlock = ""
		For Each r In cfgRadky(souborprgcfg, "FILE")
			If r(1) = "@INFO" Then fsouborinfo = r(2)
			If r(1) = "@LOG" Then fsouborlog = r(2)
			If r(1) = "@LOCK" Then fsouborlock = r(2)
		Next

		'sestavení: zadané, jinak aktuální/uložené, není-li v UIMODE, pak první z UIMODE
		Dim sestavenirady = cfgRadky(souborprgcfg, "SESTAVENI")
		' Allowed builds come from UIMODE, or from all SESTAVENI rows when it is empty. They are
		' wrapped in ";" for exact matching.
		Dim seznam As String = ";" & uimode & ";"
		If uimode = "" Then seznam = ";" & cfgSloupec(sestavenirady, 1) & ";"
		' An explicit build wins. Otherwise a refresh keeps the current build and a fresh load
		' takes the saved one.
		If ses = "" Then ses = If(obnovit, sestaveni, cfgHodnota(souboruiset, "SESTAVENI"))
		' A build that is not allowed falls back to the first allowed one. For example, UIMODE
		' "A;B" with a saved "C" gives "A".
		If InStr(seznam, ";" & ses & ";") = 0 Or ses = "" Then ses = Split(seznam, ";")(1)
		sestaveni = ses

		With FrmMain
			.MenuAdmin.Visible = (uiadmin = "Y")
			.MenuSestaveni.DropDownItems.Clear()
			For Each r In sestavenirady
				' Builds marked Y in column 5 are listed only for administrators.
				If InStr(seznam, ";" & r(1) & ";") > 0 And (r(5) <> "Y" Or uiadmin = "Y") Then
					Dim polozka As New ToolStripMenuItem(r(2)) With {.Tag = "SESTAVENI#" & r(1), .Checked = (r(1) = sestaveni), .ToolTipText = r(9)}
					AddHandler polozka.Click, AddressOf FrmMain.menuClick
					.MenuSestaveni.DropDownItems.Add(polozka)
				End If
				If r(1) = sestaveni Then
					.Text = "VSTOOLS.UI - " & r(2) & " " & r(4)
					FrmSplash.LblSplashSestaveni.Text = r(2)
					FrmSplash.LblSplash2.Text = r(9)
					If File.Exists(adresarexe & "\" & r(3)) Then FrmSplash.BackgroundImage = Image.FromFile(adresarexe & "\" & r(3))
					' The header stripe is the splash image with "-stripe" before its extension:
					' "logo.png" becomes "logo-stripe.png". The same image is shared by the
					' message and file-view forms.
					Dim pruh As String = adresarexe & "\" & Path.GetFileNameWithoutExtension(r(3)) & "-stripe" & Path.GetExtension(r(3))
					If r(3) <> "" And File.Exists(pruh) Then
						.LblHead.Image = Image.FromFile(pruh)
						FrmMsgBox.msgboxstripeimage = .LblHead.Image
						FrmFileView.fileviewstripeimage = .LblHead.Image
					End If
				End If
			Next

			'menu a tlačítka výpočtů, editace a nápovědy
			editpolozky.Clear()
			.PanelL2B.Controls.Clear()
			' The arguments are the admin, tooltip and button columns; the button column 0 for
			' help means no buttons are made.
			menuNaplnit(.MenuSim, "ULOHARUN", 6, 8, 11)
			menuNaplnit(.MenuEdit, "ULOHAEDIT", 6, 7, 10)
			menuNaplnit(.MenuNap, "ULOHAHELP", 5, 6, 0)
			Dim uvod As New ToolStripMenuItem("Úvodní dialog")
			AddHandler uvod.Click, AddressOf uvodClick
			.MenuNap.DropDownItems.Add(uvod)

			'položky menu Úloha a tlačítka dle ULOHAMENU (S standard, N skrýt, A admin, Y vždy)
			For n = 0 To UBound(ulohamenudefault, 2)
				Dim prvek As Object = ulohamenudefault(1, n)
				prvek.Visible = ulohamenudefault(4, n)
				prvek.Text = ulohamenudefault(2, n)
				Dim popis As String = ulohamenudefault(3, n)
				For Each r In cfgRadky(souborprgcfg, "ULOHAMENU")
					If r(1) = sestaveni And UCase(r(2)) = ulohamenudefault(0, n) Then
						prvek.Visible = (r(3) = "S" Or r(3) = "Y" Or (r(3) = "A" And uiadmin = "Y"))
						If r(4) <> "" And ulohamenudefault(5, n) = "MENU" Then prvek.Text = r(4)
						If r(4) <> "" And ulohamenudefault(5, n) = "BTN" Then popis = r(4)
					End If
				Next
				' Menu items carry their own ToolTipText, while buttons get the text through the
				' form's ToolTip component.
				If ulohamenudefault(5, n) = "MENU" Then prvek.ToolTipText = popis Else .ToolTip.SetToolTip(prvek, popis)
			Next

			'popisy textů úlohy
			For i = 1 To 6
				' Captions start from the defaults, then UI rows TEXT1..TEXT6 of the current build
				' replace them.
				Dim lbl As Control = .Controls.Find("LblUlohaT" & i, True)(0)
				lbl.Text = uilabelsdefault(i - 1)
				For Each r In cfgRadky(souborprgcfg, "UI")
					If r(1) = sestaveni And r(2) = "TEXT" & i Then lbl.Text = r(3)
				Next
			Next

			'složky úloh a obnovení výběru
			Dim vybranauloziste As String = cfgHodnota(souboruiset, "ULOZISTEVYBER")
			Dim vybranauloha As String = cfgHodnota(souboruiset, "ULOHAVYBER")
			' A refresh keeps the on-screen selections. A full load rebuilds the storage list from
			' uiset.cfg, with the default folder first and duplicate paths skipped.
			If obnovit Then
				vybranauloziste = If(.LstUloziste.SelectedItems.Count > 0, .LstUloziste.SelectedItems(0).Text, "")
				vybranauloha = If(.LstVarianta.SelectedItems.Count > 0, .LstVarianta.SelectedItems(0).Text, Nothing)
			Else
				.LstUloziste.Items.Clear()
				.LstUloziste.Items.Add(adresardata, adresardata, -1)
				For Each r In cfgRadky(souboruiset, "ULOZISTE")
					If Not .LstUloziste.Items.ContainsKey(r(1)) Then .LstUloziste.Items.Add(r(1), r(1), -1)
				Next
			End If
			resetForm()
			' Tag is "NOREFRESH" only while the storage selection is set; the task list is then
			' filled once by ulohyRefresh.
			.LstVarianta.Tag = "NOREFRESH"
			' A saved folder that is no longer in the list falls back to the default folder.
			If Not .LstUloziste.Items.ContainsKey(vybranauloziste) Then vybranauloziste = adresardata
			.LstUloziste.Items(vybranauloziste).Selected = True
			.LstVarianta.Tag = ""
			ulohyRefresh(vybranauloha)
		End With
		If zobrazitsplash Then FrmSplash.Show()
	End Sub

	'Položky menu (a tlačítka) z řádků ULOHARUN/ULOHAEDIT/ULOHAHELP aktuálního sestavení, řazené dle pořadí
	Private Sub menuNaplnit(ByVal menu As ToolStripMenuItem, ByVal klic As String, ByVal coladmin As Integer, ByVal colpopis As Integer, ByVal coltlacitko As Integer)
		menu.DropDownItems.Clear()
		Dim radky As New List(Of String())
		For Each x In cfgRadky(souborprgcfg, klic)
			' Only rows of the current build are used, and rows marked Y in the admin column only
			' in admin mode.
			If x(1) = sestaveni And (x(coladmin) <> "Y" Or uiadmin = "Y") Then
				Dim j As Integer = radky.Count
				' Insertion sort by the order in column 2. Only strictly greater entries are
				' shifted, so equal orders keep file order: 2, 1, 2 becomes 1, 2, 2.
				While j > 0 AndAlso Val(radky(j - 1)(2)) > Val(x(2))
					j -= 1
				End While
				radky.Insert(j, x)
			End If
		Next
		For Each r In radky
			' The row with order 0 renames the menu itself instead of adding an item.
			If Val(r(2)) = 0 Then
				menu.Text = r(3)
			ElseIf r(3) = "-" Then
				menu.DropDownItems.Add(New ToolStripSeparator)
			Else
				Dim polozka As New ToolStripMenuItem(r(3)) With {.Tag = tagPolozky(klic, r), .ToolTipText = r(colpopis)}
				AddHandler polozka.Click, AddressOf FrmMain.menuClick
				menu.DropDownItems.Add(polozka)
				If klic = "ULOHAEDIT" Then editpolozky.Add({polozka, r})
				If coltlacitko > 0 AndAlso Left(r(coltlacitko), 1) = "Y" Then
					' A button value such as "Y:Run" uses the text from the third character on,
					' "Run". A plain "Y" uses the menu text.
					Dim tlacitko As New Button With {.Text = If(Mid(r(coltlacitko), 3) <> "", Mid(r(coltlacitko), 3), r(3)), .Tag = polozka.Tag, .Dock = DockStyle.Left, .AutoSize = True}
					FrmMain.ToolTip.SetToolTip(tlacitko, r(colpopis))
					AddHandler tlacitko.Click, AddressOf FrmMain.menuClick
					FrmMain.PanelL2B.Controls.Add(tlacitko)
					' Each new button is moved to index 0, so the left-docked buttons appear left
					' to right in menu order.
					FrmMain.PanelL2B.Controls.SetChildIndex(tlacitko, 0)
					If klic = "ULOHAEDIT" Then editpolozky.Add({tlacitko, r})
				End If
			End If
		Next
	End Sub

	'Nápověda - Úvodní dialog
	Private Sub uvodClick(ByVal sender As Object, ByVal e As EventArgs)
		FrmUvod.Show()
	End Sub

	'Tag položky pro FrmMain.menuClick (EDIT bez editoru, není-li stav úlohy mezi povolenými)
	Private Function tagPolozky(ByVal klic As String, ByVal r() As String) As String
		' The fields of the run tag are taken from fixed columns of the ULOHARUN row.
		If klic = "ULOHARUN" Then Return "RUN#" & r(4) & "#" & r(5) & "#" & r(7) & "#" & r(9) & "#" & r(10)
		If klic = "ULOHAHELP" Then Return "HELP#" & r(4)
		' Column 4 lists the allowed task states; an empty list allows any state. For example,
		' "A;B" with state B is allowed, and a disallowed state leaves the editor field empty.
		Dim povoleno As Boolean = (r(4) = "" Or InStr(";" & r(4) & ";", ";" & FrmMain.TxtUlohaStav.Tag & ";") > 0)
		Return "EDIT#" & If(povoleno, r(5), "") & "#" & r(4) & "#" & r(8) & "#" & r(9)
	End Function

	'Zápis jednoho klíče do ui.cfg
	Public Sub konfiguraceUiCfgModifikovat(ByVal klic As String, ByVal hodnota As String)
		' A read-only ui.cfg is left untouched.
		If File.Exists(souboruicfg) AndAlso New FileInfo(souboruicfg).IsReadOnly Then Exit Sub
		Dim radky As New List(Of String)
		If File.Exists(souboruicfg) Then radky.AddRange(File.ReadAllLines(souboruicfg))
		Dim i As Integer = -1
		' The loop runs backwards, so i ends on the first line with the key, and only that line is
		' replaced.
		For j = radky.Count - 1 To 0 Step -1
			If Split(radky(j), "#")(0) = klic Then i = j
		Next
		If i < 0 Then radky.Add(klic & "#" & hodnota) Else radky(i) = klic & "#" & hodnota
		File.WriteAllLines(souboruicfg, radky)
	End Sub

	'Uložení složek úloh, výběru a sestavení uživatele (a přepínače admin)
	Public Sub setUlozit()
		Dim radky As New List(Of String)
		With FrmMain
			For Each polozka As ListViewItem In .LstUloziste.Items
				' The default folder is not saved, because every load adds it again.
				If polozka.Text <> adresardata Then radky.Add("ULOZISTE#" & polozka.Text)
			Next
			If .LstUloziste.SelectedItems.Count > 0 Then radky.Add("ULOZISTEVYBER#" & .LstUloziste.SelectedItems(0).Text)
			If .LstVarianta.SelectedItems.Count > 0 Then radky.Add("ULOHAVYBER#" & .LstVarianta.SelectedItems(0).Text)
		End With
		radky.Add("SESTAVENI#" & sestaveni)
		File.WriteAllLines(souboruiset, radky, System.Text.Encoding.Default)
		konfiguraceUiCfgModifikovat("UIADMIN", uiadmin)
	End Sub

	'Výchozí stav položek menu Úloha a tlačítek panelů (jméno, objekt, text, popis, viditelnost, druh)
	Public Sub menuUlohaItemsGet(ByVal kontejner As Object)
		' Items are accessed late-bound, so both menu items and panel controls can be walked with
		' the same code.
		Dim polozky As IEnumerable = If(TypeOf kontejner Is ToolStripMenuItem, kontejner.DropDownItems, kontejner.Controls)
		For Each polozka As Object In polozky
			Dim n As Integer = UBound(ulohamenudefault, 2) + 1
			' ReDim Preserve may grow only the last dimension, which is why items are stored as
			' columns.
			ReDim Preserve ulohamenudefault(5, n)
			ulohamenudefault(0, n) = UCase(polozka.Name)
			ulohamenudefault(1, n) = polozka
			ulohamenudefault(2, n) = polozka.Text
			ulohamenudefault(4, n) = True
			If TypeOf polozka Is ToolStripItem Then
				ulohamenudefault(3, n) = polozka.ToolTipText
				ulohamenudefault(5, n) = "MENU"
			Else
				ulohamenudefault(3, n) = FrmMain.ToolTip.GetToolTip(polozka)
				ulohamenudefault(5, n) = "BTN"
			End If
			' Submenus are captured recursively, after their parent item.
			If TypeOf polozka Is ToolStripMenuItem Then menuUlohaItemsGet(polozka)
		Next
	End Sub

	'Zvýraznění výchozí složky úloh (UICOLORVSU)
	Public Sub resetForm()
		For Each polozka As ListViewItem In FrmMain.LstUloziste.Items
			polozka.ForeColor = If(uicolorvsu = "Y" And polozka.Text = adresardata, Color.Blue, Color.Black)
		Next
	End Sub

	'Seznam úloh vybrané složky úloh (podsložky s info souborem aktuálního sestavení)
	Public Sub ulohyRefresh(ByVal vyber As String)
		With FrmMain
			.LstVarianta.Items.Clear()
			If .LstUloziste.SelectedItems.Count > 0 Then
				Dim uloziste As String = .LstUloziste.SelectedItems(0).Text
				If Directory.Exists(uloziste) Then
					Dim slozky() As String = Directory.GetDirectories(uloziste)
					Array.Sort(slozky)
					For Each slozka In slozky
						Dim nazev As String = Path.GetFileName(slozka)
						' A subfolder is listed when it is not the shared folder and its info file
						' names the current build.
						If nazev <> fslozkashared And cfgHodnota(slozka & "\" & fsouborinfo, "SESTAVENI") = sestaveni Then .LstVarianta.Items.Add(nazev, nazev, -1)
					Next
				End If
			End If
			If vyber <> "" AndAlso .LstVarianta.Items.ContainsKey(vyber) Then .LstVarianta.Items(vyber).Selected = True
			' The task details are reloaded even when nothing is reselected, which clears
			' adresarvar.
			infoNacist(False)
		End With
	End Sub

	'Načtení informací o vybrané úloze (předtím uložení změn předchozí)
	Public Sub infoNacist(ByVal ulozit As Boolean)
		' The previous task is saved before adresarvar changes, because infoUlozit writes to the
		' path derived from it.
		If ulozit Then infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
		With FrmMain
			adresarvar = ""
			' adresarvar is set only when both a storage folder and a task are selected.
			If .LstVarianta.SelectedItems.Count > 0 And .LstUloziste.SelectedItems.Count > 0 Then adresarvar = .LstUloziste.SelectedItems(0).Text & "\" & .LstVarianta.SelectedItems(0).Text
			Dim soubor As String = adresarvar & "\" & fsouborinfo
			nacitani = True
			.TxtUlohaID.Text = cfgHodnota(soubor, "ULOHA_ID")
			.TxtUlohaTyp.Text = cfgHodnota(soubor, "SESTAVENI")
			.TxtUlohaDatum.Text = cfgHodnota(soubor, "DATUM")
			.TxtUlohaStav.Tag = cfgHodnota(soubor, "STAV")
			Dim stav As String = .TxtUlohaStav.Tag
			' The state code is shown through its ULOHA display name; an unknown code is shown as
			' is.
			For Each r In cfgRadky(souborprgcfg, "ULOHA")
				If r(1) = .TxtUlohaStav.Tag Then stav = r(2)
			Next
			.TxtUlohaStav.Text = stav
			For i = 1 To 6
				.Controls.Find("TxtUlohaT" & i, True)(0).Text = cfgHodnota(soubor, "TEXT" & i)
			Next
			.LblUkN.Text = .LstVarianta.SelectedItems.Count
			nacitani = False
		End With
		' zmenyinfo is cleared last, so freshly loaded data counts as unchanged even after
		' infoUloha runs.
		ulohaAktivaceStav()
		infoUloha()
		zmenyinfo = False
	End Sub

	'Změna informací o úloze (a dostupnost editorů dle stavu úlohy)
	Public Sub infoUloha()
		For Each p In editpolozky
			' The tags are rebuilt because tagPolozky reads the current TxtUlohaStav.Tag.
			p(0).Tag = tagPolozky("ULOHAEDIT", p(1))
		Next
		If Not nacitani Then zmenyinfo = True
	End Sub

	'Zápis info souboru úlohy: z formuláře (jen při změnách), jinak z hodnot s1..s9 (SESTAVENI, DATUM, STAV, TEXT1..6) s novým ULOHA_ID
	Public Sub infoUlozit(ByVal zformulare As Boolean, ByVal soubor As String, ByVal tichy As Boolean, ByVal zapis As Boolean, ByVal s1 As String, ByVal s2 As String, ByVal s3 As String, ByVal s4 As String, ByVal s5 As String, ByVal s6 As String, ByVal s7 As String, ByVal s8 As String, ByVal s9 As String)
		' A new ID is a 14-digit timestamp; a save from the form keeps the ID already shown.
		Dim id As String = Format(Now, "yyyyMMddHHmmss")
		If zformulare Then
			' A save from the form happens only when something changed and a task is selected.
			If Not zmenyinfo Or adresarvar = "" Then Exit Sub
			With FrmMain
				id = .TxtUlohaID.Text
				s1 = .TxtUlohaTyp.Text : s2 = .TxtUlohaDatum.Text : s3 = .TxtUlohaStav.Tag
				s4 = .TxtUlohaT1.Text : s5 = .TxtUlohaT2.Text : s6 = .TxtUlohaT3.Text
				s7 = .TxtUlohaT4.Text : s8 = .TxtUlohaT5.Text : s9 = .TxtUlohaT6.Text
			End With
		End If
		Dim klice() As String = Split("ULOHA_ID;SESTAVENI;DATUM;STAV;TEXT1;TEXT2;TEXT3;TEXT4;TEXT5;TEXT6", ";")
		Dim hodnoty() As String = {id, s1, s2, s3, s4, s5, s6, s7, s8, s9}
		Dim cislo As Integer = FreeFile()
		FileOpen(cislo, soubor, OpenMode.Output)
		For i = 0 To 9
			' #, CR and LF become spaces, so each value stays one line and one field for cfgRadky.
			' For example, "a#b" is saved as "a b".
			PrintLine(cislo, klice(i) & "#" & Replace(Replace(Replace(hodnoty(i), "#", " "), vbCr, " "), vbLf, " "))
		Next
		FileClose(cislo)
		If zformulare Then zmenyinfo = False
		If Not tichy Then FrmMsgBox.zprava(FrmMain.Text, "Informace o úloze byly uloženy.", False, False, "OK")
	End Sub

	'Přidání složky úloh
	Public Sub ulozisteAdd()
		With FrmMain
			If .FolderBrowserDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
			Dim cesta As String = .FolderBrowserDialog.SelectedPath
			' The chosen path is added unless it is already listed, and then selected either way.
			If Not .LstUloziste.Items.ContainsKey(cesta) Then .LstUloziste.Items.Add(cesta, cesta, -1)
			.LstUloziste.Items(cesta).Selected = True
		End With
		resetForm()
		setUlozit()
	End Sub

	'Odebrání složky úloh ze seznamu (výchozí složka zůstává)
	Public Sub ulozisteDel()
		With FrmMain
			' The default folder can never be removed.
			If .LstUloziste.SelectedItems.Count = 0 OrElse .LstUloziste.SelectedItems(0).Text = adresardata Then Exit Sub
			.LstUloziste.SelectedItems(0).Remove()
			' After a removal, the default folder becomes the selection.
			.LstUloziste.Items(adresardata).Selected = True
		End With
		setUlozit()
	End Sub

	'Editace řádku konfigurace (FrmConfig): položka, hodnota (původní v Tag pro ESC), počet hodnot pole
	Public Sub editConfigRow(ByVal dg As DataGridView, ByVal row As Integer)
		If row < 0 Then Exit Sub
		With FrmConfigRow
			.DGRow.Rows.Clear()
			For i = 0 To dg.ColumnCount - 1
				Dim hodnota As Object = dg.Rows(row).Cells(i).Value
				' The third column counts the ";" items: "a;b" shows 2.
				.DGRow.Rows.Add(dg.Columns(i).HeaderText, hodnota, UBound(Split(hodnota, ";", , CompareMethod.Binary)) + 1)
				' The original value is kept in Tag so it can be restored on Esc.
				.DGRow.Rows(i).Cells(1).Tag = hodnota
			Next
			.Text = dg.Parent.Text
			.Tag = ""
			.ShowDialog()
			If .Tag <> "OK" Then Exit Sub
			dg.EndEdit()
			' Editing the placeholder new row first creates a real row to receive the values.
			If dg.Rows(row).IsNewRow Then row = dg.Rows.Add()
			For i = 0 To dg.ColumnCount - 1
				dg.Rows(row).Cells(i).Value = .DGRow.Rows(i).Cells(1).Value
			Next
		End With
	End Sub

	'Editace hodnot pole (oddělených ";") položky řádku konfigurace (FrmConfigRow)
	Public Sub editConfigRowA(ByVal row As Integer)
		If row < 0 Then Exit Sub
		Dim bunka As DataGridViewCell = FrmConfigRow.DGRow.Rows(row).Cells(1)
		With FrmConfigRowA
			.DGRowA.Rows.Clear()
			' Each ";" item becomes one numbered row: 00, 01 and so on.
			Dim hodnoty() As String = Split(bunka.Value, ";")
			For i = 0 To UBound(hodnoty)
				.DGRowA.Rows.Add(Format(i, "00"), hodnoty(i))
			Next
			.Text = FrmConfigRow.DGRow.Rows(row).Cells(0).Value
			.Tag = ""
			.ShowDialog()
			If .Tag <> "OK" Then Exit Sub
			Dim pole As New List(Of String)
			For Each radek As DataGridViewRow In .DGRowA.Rows
				' The empty new-row placeholder is skipped, and the remaining rows are joined back
				' in grid order.
				If Not radek.IsNewRow Then pole.Add(radek.Cells(1).Value)
			Next
			bunka.Value = String.Join(";", pole)
		End With
	End Sub

End Module
