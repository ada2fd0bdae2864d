Imports System.IO
Imports System.IO.Compression
Imports DLLTOOLS
Partial Public Module ModulePublic

	''' <summary>
	''' Identity written into lock files and compared with their trimmed text. It has the form user
	''' name, "@", machine name, so the same user on another machine counts as a different owner.
	''' </summary>
	Private uzivatel As String = Environment.UserName & "@" & Environment.MachineName
	''' <summary>
	''' Folders locked during this session. ulohaAktivace uses this list on closing to decide what
	''' to unlock, and ulohaMove and ulohaDel drop entries for folders that no longer exist at that
	''' path.
	''' </summary>
	Private zamky As New List(Of String)            'úlohy aktivované (uzamčené) uživatelem, odemčení při zavření aplikace

	'Nová úloha
	Public Sub ulohaNova()
		On Error GoTo Nastala_chyba
		' ulohaCil returns "" when the dialog is cancelled or the target folder already exists, so
		' nothing is created in either case.
		Dim cil As String = ulohaCil("")
		If cil = "" Then Exit Sub
		Directory.CreateDirectory(cil)
		' The new task gets the current build, a day-first creation stamp with seconds, state
		' "NOVAULOHA" and six empty text fields.
		Call infoUlozit(False, cil & "\" & fsouborinfo, True, True, sestaveni, Format(Now, "dd.MM.yyyy HH:mm:ss"), "NOVAULOHA", "", "", "", "", "", "")
		' ulohaVybrat reads the storage folder and task name back from FrmKopieUlohy, so it must
		' run after the ulohaCil dialog.
		Call ulohaVybrat()
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Úlohu nebylo možné vytvořit!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Kopie, export, import, kontrola, sestavení a odeslání úlohy
	Public Sub ulohaExpImpCopy(ByVal typ As Object)
		On Error GoTo Nastala_chyba
		Dim nazev As String = ""
		Dim soubor As String
		Dim cil As String
		' Import and the standard comparison need no selected task. Every other type saves the
		' current task's info first, so copies and archives include edits not yet saved.
		If typ <> "IMP" And typ <> "STD" Then
			If adresarvar = "" Then
				FrmMsgBox.zprava(FrmMain.Text, "Není vybrána žádná úloha!", False, False, "CRITICAL")
				Exit Sub
			End If
			nazev = FrmMain.LstVarianta.SelectedItems(0).Text
			Call infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
		End If
		' Each entry is {code, file name, mandatory flag, sharing flag}, filtered by the build
		' recorded in the current task's info file.
		Dim tabulky As List(Of String()) = tabulkyUlohy(cfgHodnota(adresarvar & "\" & fsouborinfo, "SESTAVENI"))

		Select Case typ
			Case "COPY"
				cil = ulohaCil(nazev)
				If cil = "" Then Exit Sub
				Directory.CreateDirectory(cil)
				'tabulky dle ULOHACOPYCOMPARE (sdílené tabulky jen do jiné složky úloh)
				For Each t In tabulky
					soubor = souborUlohy(t(1))
					' A table is copied when the task holds its own file, or when it exists only
					' in the shared folder and the target storage differs from the current one.
					' Within the same storage the copy keeps reading the shared file.
					If File.Exists(adresarvar & "\" & t(1)) Or (File.Exists(soubor) And FrmKopieUlohy.CmbUloziste.Text <> FrmMain.LstUloziste.SelectedItems(0).Text) Then File.Copy(soubor, cil & "\" & t(1))
				Next
				Dim info As String = adresarvar & "\" & fsouborinfo
				' The copy takes every info field of the source, including its date and state,
				' rather than starting as a new task.
				Call infoUlozit(False, cil & "\" & fsouborinfo, True, True, cfgHodnota(info, "SESTAVENI"), cfgHodnota(info, "DATUM"), cfgHodnota(info, "STAV"), cfgHodnota(info, "TEXT1"), cfgHodnota(info, "TEXT2"), cfgHodnota(info, "TEXT3"), cfgHodnota(info, "TEXT4"), cfgHodnota(info, "TEXT5"), cfgHodnota(info, "TEXT6"))
				Call ulohaVybrat()

			Case "CHECK"
				Dim chybi As String = ""
				For Each t In tabulky
					' The flag field is wrapped in ";" so that "Y" matches only as a whole item:
					' "N;Y" counts, "YY" does not. A table found only in the shared folder counts
					' as present.
					If InStr(";" & t(2) & ";", ";Y;") > 0 And Not File.Exists(souborUlohy(t(1))) Then chybi &= vbCrLf & t(0) & " (" & t(1) & ")"
				Next
				If chybi = "" Then
					FrmMsgBox.zprava(FrmMain.Text, "Úloha " & Chr(34) & nazev & Chr(34) & " obsahuje všechny povinné tabulky.", False, False, "OK")
				Else
					FrmMsgBox.zprava(FrmMain.Text, "V úloze " & Chr(34) & nazev & Chr(34) & " chybí povinné tabulky:" & chybi, False, False, "CRITICAL")
				End If

			Case "STD"
				'poslední standardní porovnání úloh (ZENRAFEN)
				Process.Start(Path.Combine(adresarexe, "ZENRAFEN.exe"), "SHOW")

			Case "SESTAV"
				' ulohaZamcena shows its own message, so a task locked by another user is simply
				' left unchanged here.
				If ulohaZamcena(adresarvar) Then Exit Sub
				Dim odpoved As String = FrmMsgBox.zpravaInputList(FrmMain.Text, "Sestavení úlohy " & Chr(34) & nazev & Chr(34) & ":", cfgSloupec(cfgRadky(souborprgcfg, "SESTAVENI"), 1), False, True, "QUESTION")
				' The answer starts with "YES" and is followed by the chosen build, so "YESABC"
				' stores "ABC".
				If Left(odpoved, 3) <> "YES" Then Exit Sub
				FrmMain.TxtUlohaTyp.Text = Mid(odpoved, 4)
				Call infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
				Call ulohyRefresh(nazev)

			Case "EXP", "MAIL"
				' Mail sends a zip from the temporary folder, which is deleted when FrmMain
				' closes. Export asks for a path.
				soubor = adresartmp & "\" & nazev & ".zip"
				If typ = "EXP" Then
					FrmMain.SaveFileDialog.FileName = nazev & ".zip"
					FrmMain.SaveFileDialog.Filter = "archiv zip|*.zip|všechny soubory|*.*"
					If FrmMain.SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
					soubor = FrmMain.SaveFileDialog.FileName
				End If
				' ZipArchiveMode.Create fails on an existing file, so any earlier archive of that
				' name is removed first.
				If File.Exists(soubor) Then File.Delete(soubor)
				Using zip As ZipArchive = ZipFile.Open(soubor, ZipArchiveMode.Create)
					For Each f In Directory.GetFiles(adresarvar)
						' The lock file is left out so the archive carries no lock of this user.
						If Path.GetFileName(f) <> fsouborlock Then zip.CreateEntryFromFile(f, Path.GetFileName(f))
					Next
					For Each t In tabulky
						' Tables the task reads from the shared folder are added under their plain
						' names, so the archive holds the full task.
						If Not File.Exists(adresarvar & "\" & t(1)) And File.Exists(souborUlohy(t(1))) Then zip.CreateEntryFromFile(souborUlohy(t(1)), t(1))
					Next
				End Using
				If typ = "MAIL" Then
					PostovniKlient.novaZprava("Úloha " & nazev, "Úloha " & nazev & " (" & FrmMain.Text & ")", soubor)
				Else
					FrmMsgBox.zprava(FrmMain.Text, "Úloha " & Chr(34) & nazev & Chr(34) & " byla exportována.", False, False, "INFORMATION")
				End If

			Case "IMP"
				FrmMain.OpenFileDialog.FileName = ""
				FrmMain.OpenFileDialog.Filter = "archiv zip|*.zip|všechny soubory|*.*"
				If FrmMain.OpenFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
				soubor = FrmMain.OpenFileDialog.FileName
				' The archive name is proposed as the task name. ulohaCil guarantees the target
				' folder does not yet exist before extraction creates it.
				cil = ulohaCil(Path.GetFileNameWithoutExtension(soubor))
				If cil = "" Then Exit Sub
				ZipFile.ExtractToDirectory(soubor, cil)
				Call ulohaVybrat()

			Case "EXPUPD"
				With FrmFiles
					.Text = "Export aktualizační sady úlohy " & nazev
					.ChkLstBoxFiles.Tag = adresarvar
					.ChkLstBoxFiles.Items.Clear()
					For Each f In Directory.GetFiles(adresarvar)
						' The info and lock files are not offered. The info content is written
						' instead from the text list below.
						If Path.GetFileName(f) <> fsouborinfo And Path.GetFileName(f) <> fsouborlock Then .ChkLstBoxFiles.Items.Add(Path.GetFileName(f))
					Next
					.LstBoxText.Items.Clear()
					For n = 1 To 6
						' Each text line starts as "[TEXTn] +", an addition with nothing to add.
						' The user edits these lines in FrmFiles.
						.LstBoxText.Items.Add("[TEXT" & n & "] +")
					Next
					' Only a Tag of "OK" set by FrmFiles continues; closing the dialog any other
					' way leaves Tag empty and stops here.
					.Tag = ""
					.ShowDialog()
					If .Tag <> "OK" Then Exit Sub
					FrmMain.SaveFileDialog.FileName = nazev & "_upd.zip"
					FrmMain.SaveFileDialog.Filter = "archiv zip|*.zip|všechny soubory|*.*"
					If FrmMain.SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
					soubor = FrmMain.SaveFileDialog.FileName
					If File.Exists(soubor) Then File.Delete(soubor)
					Using zip As ZipArchive = ZipFile.Open(soubor, ZipArchiveMode.Create)
						For Each f In .ChkLstBoxFiles.CheckedItems
							zip.CreateEntryFromFile(adresarvar & "\" & f, f)
						Next
						'textové položky sady (+ přidat, @ nahradit)
						Using w As New StreamWriter(zip.CreateEntry(fsouborinfo).Open(), System.Text.Encoding.Default)
							For Each p As String In .LstBoxText.Items
								' "[TEXT3] +extra" is written as "TEXT3#+extra": the text between
								' "[" and "]" becomes the key, and the trimmed rest, sign
								' included, becomes the value. On import "+" appends and "@"
								' replaces.
								w.WriteLine(Mid(p, 2, InStr(p, "]") - 2) & "#" & Trim(Mid(p, InStr(p, "]") + 1)))
							Next
						End Using
					End Using
				End With
				FrmMsgBox.zprava(FrmMain.Text, "Aktualizační sada úlohy " & Chr(34) & nazev & Chr(34) & " byla exportována.", False, False, "INFORMATION")

			Case "IMPUPD"
				If ulohaZamcena(adresarvar) Then Exit Sub
				' Loading an update set is allowed only when the ULOHA configuration lookup for
				' the task's current state tag returns a row.
				If cfgRadek(cfgRadky(souborprgcfg, "ULOHA"), 1, FrmMain.TxtUlohaStav.Tag, 4, "Y") Is Nothing Then
					FrmMsgBox.zprava(FrmMain.Text, "Pro stav řešení úlohy " & Chr(34) & FrmMain.TxtUlohaStav.Text & Chr(34) & " nelze aktualizační sadu načíst!", False, False, "CRITICAL")
					Exit Sub
				End If
				FrmMain.OpenFileDialog.FileName = ""
				FrmMain.OpenFileDialog.Filter = "archiv zip|*.zip|všechny soubory|*.*"
				If FrmMain.OpenFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
				Dim sada As String = adresartmp & "\upd"
				' A set extracted earlier is deleted, because ExtractToDirectory fails on existing
				' files and old files would mix into the list.
				If Directory.Exists(sada) Then Directory.Delete(sada, True)
				ZipFile.ExtractToDirectory(FrmMain.OpenFileDialog.FileName, sada)
				With FrmFiles
					.Text = "Import aktualizační sady do úlohy " & nazev
					.ChkLstBoxFiles.Tag = sada
					.ChkLstBoxFiles.Items.Clear()
					For Each f In Directory.GetFiles(sada)
						' Files are listed already checked. The info file is excluded because its
						' values appear in the text list.
						If Path.GetFileName(f) <> fsouborinfo Then .ChkLstBoxFiles.Items.Add(Path.GetFileName(f), True)
					Next
					.LstBoxText.Items.Clear()
					For n = 1 To 6
						' An empty or missing TEXTn value is shown as "+", which adds nothing.
						.LstBoxText.Items.Add("[TEXT" & n & "] " & If(cfgHodnota(sada & "\" & fsouborinfo, "TEXT" & n) = "", "+", cfgHodnota(sada & "\" & fsouborinfo, "TEXT" & n)))
					Next
					.Tag = ""
					.ShowDialog()
					If .Tag <> "OK" Then Exit Sub
					For Each f In .ChkLstBoxFiles.CheckedItems
						' Checked files overwrite task files of the same name.
						File.Copy(sada & "\" & f, adresarvar & "\" & f, True)
					Next
					For Each p As String In .LstBoxText.Items
						' From "[TEXT3] ..." the characters from position 6 up to "]" give "3", so
						' the target control is TxtUlohaT3.
						Dim txt As Control = FrmMain.Controls.Find("TxtUlohaT" & Mid(p, 6, InStr(p, "]") - 6), True)(0)
						Dim h As String = Trim(Mid(p, InStr(p, "]") + 1))
						' "@" replaces the field with the rest of the value. Any other first
						' character is dropped as the add sign: "+ more" appends "more" after a
						' space, and a lone "+" changes nothing.
						If Left(h, 1) = "@" Then
							txt.Text = Mid(h, 2)
						ElseIf Mid(h, 2) <> "" Then
							txt.Text = Trim(txt.Text & " " & Mid(h, 2))
						End If
					Next
				End With
				' The changed text fields are saved once, after every line has been applied.
				Call infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
				FrmMsgBox.zprava(FrmMain.Text, "Aktualizační sada byla do úlohy " & Chr(34) & nazev & Chr(34) & " načtena.", False, False, "INFORMATION")
		End Select
		Exit Sub

Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Operaci nebylo možné provést!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Přesun úlohy do jiné složky úloh
	Public Sub ulohaMove()
		On Error GoTo Nastala_chyba
		If adresarvar = "" Then
			FrmMsgBox.zprava(FrmMain.Text, "Není vybrána žádná úloha!", False, False, "CRITICAL")
			Exit Sub
		End If
		If ulohaZamcena(adresarvar) Then Exit Sub
		Dim zdroj As String = adresarvar
		Dim cil As String = ulohaCil(FrmMain.LstVarianta.SelectedItems(0).Text)
		If cil = "" Then Exit Sub
		' Info is saved in the source folder before the folder is moved away.
		Call infoUlozit(True, zdroj & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
		' The lock file is deleted only for a lock taken in this session, so the moved task
		' arrives unlocked. A lock file of this user from an earlier session moves with the task.
		If zamky.Remove(zdroj) Then File.Delete(zdroj & "\" & fsouborlock)
		Directory.Move(zdroj, cil)
		Call ulohaVybrat()
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Úlohu nebylo možné přesunout!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Odstranění vybraných úloh
	Public Sub ulohaDel()
		On Error GoTo Nastala_chyba
		With FrmMain
			If .LstVarianta.SelectedItems.Count = 0 Then
				FrmMsgBox.zprava(.Text, "Není vybrána žádná úloha!", False, False, "CRITICAL")
				Exit Sub
			End If
			' Only an explicit "YES" continues; any other answer keeps all tasks.
			If FrmMsgBox.zprava(.Text, "Vybrané úlohy (" & .LstVarianta.SelectedItems.Count & ") budou odstraněny včetně všech jejich dat." & vbCrLf & "Pokračovat?", False, True, "QUESTION") <> "YES" Then Exit Sub
			zmenyinfo = False
			For Each polozka As ListViewItem In .LstVarianta.SelectedItems
				' Each path combines the first selected storage folder with the item text.
				Dim slozka As String = .LstUloziste.SelectedItems(0).Text & "\" & polozka.Text
				' A task locked by another user is skipped after ulohaZamcena's message, and the
				' loop goes on with the rest.
				If Not ulohaZamcena(slozka) Then
					Directory.Delete(slozka, True)
					zamky.Remove(slozka)
				End If
			Next
		End With
		Call ulohyRefresh(Nothing)
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Úlohu nebylo možné odstranit!" & vbCrLf & Err.Description, False, False, "CRITICAL")
		' The list is refreshed on error too, so it matches whatever was already deleted before
		' the failure.
		Call ulohyRefresh(Nothing)
	End Sub

	'Aktivace (A, uzamčení pro ostatní uživatele) / deaktivace (D) vybraných úloh, při zavření aplikace odemčení všech
	Public Sub ulohaAktivace(ByVal stav As Object, ByVal zavreni As Object)
		Dim slozky As New List(Of String)
		' On closing, the folders come from zamky rather than the selection, so this session's
		' locks are released without any dialog.
		If zavreni Then
			slozky.AddRange(zamky)
		Else
			With FrmMain
				If .LstVarianta.SelectedItems.Count = 0 Then
					FrmMsgBox.zprava(.Text, "Není vybrána žádná úloha!", False, False, "CRITICAL")
					Exit Sub
				End If
				' The confirmation is asked only when locks are enabled ("Y"). AndAlso keeps the
				' dialog from opening otherwise.
				If uilocks = "Y" AndAlso FrmMsgBox.zprava(.Text, If(stav = "A", "Vybrané úlohy budou aktivovány (uzamčeny pro ostatní uživatele).", "Vybrané úlohy budou deaktivovány (odemčeny pro ostatní uživatele)."), False, True, "QUESTION") <> "YES" Then Exit Sub
				For Each polozka As ListViewItem In .LstVarianta.SelectedItems
					slozky.Add(.LstUloziste.SelectedItems(0).Text & "\" & polozka.Text)
				Next
			End With
		End If
		For Each slozka In slozky
			Dim vlastnik As String = zamekUlohy(slozka)
			' Activation takes a free lock or rewrites this user's own lock, and a lock held by
			' another user is left alone. Deactivation removes only this user's locks.
			If stav = "A" And (vlastnik = "" Or vlastnik = uzivatel) Then
				File.WriteAllText(slozka & "\" & fsouborlock, uzivatel)
				If Not zamky.Contains(slozka) Then zamky.Add(slozka)
			ElseIf stav = "D" And vlastnik = uzivatel Then
				File.Delete(slozka & "\" & fsouborlock)
				zamky.Remove(slozka)
			End If
		Next
		' On closing, the button state is not refreshed.
		If Not zavreni Then Call ulohaAktivaceStav()
	End Sub

	'Stav aktivace vybrané úlohy (A aktivována uživatelem, D neaktivována, L uzamčena jiným uživatelem) a popis tlačítka BtnUlohaAkt
	'(ULOHAMENU BTNULOHAAKT: neaktivní; aktivní; uzamčená jiným uživatelem; zámky vypnuty; nevybrána žádná úloha)
	Public Sub ulohaAktivaceStav()
		' Default texts in index order: not active, active, locked by another user, locks
		' disabled, no task selected.
		Dim texty() As String = Split("Úloha není aktivována;Úloha je aktivována (uzamčena pro ostatní uživatele);Úloha je uzamčena uživatelem;Zámky úloh nejsou zapnuty;Není vybrána žádná úloha", ";")
		For Each r In cfgRadky(souborprgcfg, "ULOHAMENU")
			' The configured texts replace the defaults only for the current build and only when
			' they have exactly five ";" items, which is UBound 4.
			If r(1) = sestaveni And UCase(r(2)) = "BTNULOHAAKT" And UBound(Split(r(4), ";")) = 4 Then texty = Split(r(4), ";")
		Next
		Dim vlastnik As String = If(adresarvar = "", "", zamekUlohy(adresarvar))
		' The index is 0 for a free task, 1 for this user's lock and 2 for another user's lock.
		' For example, an own lock gives 1, and aktivace becomes "A".
		Dim i As Integer = If(vlastnik = "", 0, If(vlastnik = uzivatel, 1, 2))
		aktivace = Mid("DAL", i + 1, 1)
		' These overrides come after aktivace is set, so aktivace stays "D" for a free task. No
		' selected task wins over every other case.
		If i = 0 And uilocks = "N" Then i = 3
		If adresarvar = "" Then i = 4
		' For a task locked by another user, the owner's identity is appended to the tooltip.
		FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, texty(i) & If(i = 2, " " & vlastnik, ""))
	End Sub

	'Zobrazení protokolu úlohy
	Public Sub ulohaShowLog()
		If adresarvar = "" Then
			FrmMsgBox.zprava(FrmMain.Text, "Není vybrána žádná úloha!", False, False, "CRITICAL")
			Exit Sub
		End If
		FrmFileView.fileView("Protokol o řešení úlohy " & FrmMain.LstVarianta.SelectedItems(0).Text, adresarvar & "\" & fsouborlog, False, FrmMain)
	End Sub

	'Vytvoření složky pro sdílená data složky úloh
	Public Sub sdilenaSlozkaVytvorit(ByVal uloziste As Object)
		On Error GoTo Nastala_chyba
		Directory.CreateDirectory(uloziste & "\" & fslozkashared)
		FrmMsgBox.zprava(FrmMain.Text, "Složka pro sdílená data byla vytvořena.", False, False, "INFORMATION")
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Složku pro sdílená data nebylo možné vytvořit!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Odstranění složky pro sdílená data (soubory se vrátí do úloh, kterým chybí)
	Public Sub sdilenaSlozkaOdstranit(ByVal uloziste As Object)
		On Error GoTo Nastala_chyba
		Dim sdilena As String = uloziste & "\" & fslozkashared
		If Not Directory.Exists(sdilena) Then
			FrmMsgBox.zprava(FrmMain.Text, "Vybraná složka úloh neobsahuje složku pro sdílená data.", False, False, "INFORMATION")
			Exit Sub
		End If
		If FrmMsgBox.zprava(FrmMain.Text, "Sdílená data budou zkopírována do úloh složky a složka pro sdílená data bude odstraněna." & vbCrLf & "Pokračovat?", False, True, "QUESTION") <> "YES" Then Exit Sub
		' Each shared file is copied into every task that lacks it. A task's own version is kept,
		' not overwritten.
		For Each f In Directory.GetFiles(sdilena)
			For Each u In ulohySlozky(uloziste)
				If Not File.Exists(u & "\" & Path.GetFileName(f)) Then File.Copy(f, u & "\" & Path.GetFileName(f))
			Next
		Next
		' The shared folder is deleted only after all the copies succeed; an error jumps to the
		' handler first.
		Directory.Delete(sdilena, True)
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Složku pro sdílená data nebylo možné odstranit!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Optimalizace: sdílitelné tabulky (ULOHACOPYCOMPARE) shodné ve všech úlohách složky se přesunou do složky pro sdílená data
	Public Sub sdilenaSlozkaOptimalizovat(ByVal uloziste As Object)
		On Error GoTo Nastala_chyba
		Dim sdilena As String = uloziste & "\" & fslozkashared
		If Not Directory.Exists(sdilena) Then
			FrmMsgBox.zprava(FrmMain.Text, "Vybraná složka úloh neobsahuje složku pro sdílená data.", False, False, "CRITICAL")
			Exit Sub
		End If
		Dim ulohy As List(Of String) = ulohySlozky(uloziste)
		Dim pocet As Integer = 0
		For Each t In tabulkyUlohy("")
			' Only tables with sharing flag "Y" are considered, and only when the storage holds at
			' least one task.
			Dim stejne As Boolean = (t(3) = "Y" And ulohy.Count > 0)
			For Each u In ulohy
				' Every task is compared with the first one. A missing file or one differing byte
				' makes the result false, and it stays false.
				If stejne Then stejne = File.Exists(u & "\" & t(1)) AndAlso stejneSoubory(u & "\" & t(1), ulohy(0) & "\" & t(1))
			Next
			If stejne Then
				' The first task's file goes to the shared folder, overwriting any file there, and
				' is then deleted from every task. souborUlohy later falls back to the shared
				' copy.
				File.Copy(ulohy(0) & "\" & t(1), sdilena & "\" & t(1), True)
				For Each u In ulohy
					File.Delete(u & "\" & t(1))
				Next
				pocet += 1
			End If
		Next
		FrmMsgBox.zprava(FrmMain.Text, "Do složky pro sdílená data bylo přesunuto souborů: " & pocet, False, False, "INFORMATION")
		Exit Sub
Nastala_chyba:
		FrmMsgBox.zprava(FrmMain.Text, "Optimalizaci nebylo možné provést!" & vbCrLf & Err.Description, False, False, "CRITICAL")
	End Sub

	'Název a složka úlohy (FrmKopieUlohy); vrací cestu úlohy, která dosud neexistuje ("" = storno)
	Private Function ulohaCil(ByVal nazev As String) As String
		ulohaCil = ""
		With FrmKopieUlohy
			.CmbUloziste.Items.Clear()
			For Each polozka As ListViewItem In FrmMain.LstUloziste.Items
				.CmbUloziste.Items.Add(polozka.Text)
			Next
			' The storage selected in the main list is preselected, or adresardata when nothing is
			' selected.
			.CmbUloziste.SelectedItem = If(FrmMain.LstUloziste.SelectedItems.Count > 0, FrmMain.LstUloziste.SelectedItems(0).Text, adresardata)
			.TextUloha.Text = nazev
			.ShowDialog()
			' An empty name counts as cancel, and the function returns "".
			If .TextUloha.Text = "" Then Exit Function
			If Directory.Exists(.CmbUloziste.Text & "\" & .TextUloha.Text) Then
				FrmMsgBox.zprava(FrmMain.Text, "Úloha " & Chr(34) & .TextUloha.Text & Chr(34) & " ve složce úloh již existuje!", False, False, "CRITICAL")
				Exit Function
			End If
			ulohaCil = .CmbUloziste.Text & "\" & .TextUloha.Text
		End With
	End Function

	'Výběr úlohy z FrmKopieUlohy v seznamech
	Private Sub ulohaVybrat()
		With FrmMain
			' LstVarianta.Tag is "NOREFRESH" only while the storage item is being selected, and it
			' is cleared before ulohyRefresh is called with the task name.
			.LstVarianta.Tag = "NOREFRESH"
			.LstUloziste.Items(FrmKopieUlohy.CmbUloziste.Text).Selected = True
			.LstVarianta.Tag = ""
		End With
		Call ulohyRefresh(FrmKopieUlohy.TextUloha.Text)
	End Sub

	'Tabulky úloh sestavení dle ULOHACOPYCOMPARE ("" = všech sestavení): kód, soubor, povinnost, sdílení
	Private Function tabulkyUlohy(ByVal ses As String) As List(Of String())
		tabulkyUlohy = New List(Of String())
		Dim soubory As List(Of String()) = cfgRadky(souborprgcfg, "FILE")
		For Each r In cfgRadky(souborprgcfg, "ULOHACOPYCOMPARE")
			For Each f In soubory
				' The ULOHACOPYCOMPARE code in column 2 is matched with the FILE code in column 1.
				' The file name comes from FILE column 2, and the mandatory and sharing flags from
				' columns 5 and 7.
				If (r(1) = ses Or ses = "") And f(1) = r(2) Then tabulkyUlohy.Add({r(2), f(2), r(5), r(7)})
			Next
		Next
	End Function

	'Soubor vybrané úlohy; chybí-li v úloze, soubor ze složky pro sdílená data
	Private Function souborUlohy(ByVal soubor As String) As String
		souborUlohy = adresarvar & "\" & soubor
		' The shared path is returned without checking that the file exists there; callers test
		' File.Exists themselves.
		If Not File.Exists(souborUlohy) Then souborUlohy = FrmMain.LstUloziste.SelectedItems(0).Text & "\" & fslozkashared & "\" & soubor
	End Function

	'Úlohy složky úloh (podsložky s info souborem)
	Private Function ulohySlozky(ByVal uloziste As String) As List(Of String)
		ulohySlozky = New List(Of String)
		For Each s In Directory.GetDirectories(uloziste)
			' A subfolder counts as a task only if it is not the shared folder and holds an info
			' file.
			If Path.GetFileName(s) <> fslozkashared And File.Exists(s & "\" & fsouborinfo) Then ulohySlozky.Add(s)
		Next
	End Function

	'Soubory se stejným obsahem (bajt po bajtu)
	Private Function stejneSoubory(ByVal soubor1 As String, ByVal soubor2 As String) As Boolean
		Dim b1() As Byte = File.ReadAllBytes(soubor1)
		Dim b2() As Byte = File.ReadAllBytes(soubor2)
		' Equal UBound means equal length. Two empty files both give -1 and count as equal.
		If UBound(b1) <> UBound(b2) Then Return False
		For i = 0 To UBound(b1)
			If b1(i) <> b2(i) Then Return False
		Next
		Return True
	End Function

	'Uživatel, který úlohu uzamkl ("" = úloha není uzamčena)
	Private Function zamekUlohy(ByVal slozka As String) As String
		zamekUlohy = ""
		' The text is trimmed, so a trailing newline or spaces still match uzivatel.
		If File.Exists(slozka & "\" & fsouborlock) Then zamekUlohy = Trim(File.ReadAllText(slozka & "\" & fsouborlock))
	End Function

	'Úloha uzamčená jiným uživatelem (se zprávou)
	Private Function ulohaZamcena(ByVal slozka As String) As Boolean
		Dim vlastnik As String = zamekUlohy(slozka)
		' No lock, or a lock held by this user, returns False.
		ulohaZamcena = (vlastnik <> "" And vlastnik <> uzivatel)
		' The task name shown is the part of the path after the last "\".
		If ulohaZamcena Then FrmMsgBox.zprava(FrmMain.Text, "Úloha " & Chr(34) & Mid(slozka, InStrRev(slozka, "\") + 1) & Chr(34) & " je uzamčena uživatelem " & vlastnik & "!", False, False, "EXCLAMATION")
	End Function

End Module
