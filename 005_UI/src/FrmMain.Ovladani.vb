' Handles the main window's own frame and its menu commands. Moving, resizing, minimising and
' closing are driven by label mouse and click events. Moving and resizing share the mousex and
' mousey offsets, with the drag and rs flags set on MouseDown, read on MouseMove and cleared on
' MouseUp. Load prepares defaults and directories before reading configuration, and FormClosed
' saves before removing the temporary directory. The shared menuClick handler reads a
' '#'-separated tag from its sender and runs, edits, opens help for or rebuilds configuration for
' the items selected in LstVarianta.
Imports System.IO
Imports DLLTOOLS
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form

	'Ovládání proměnných ============================================================================================

	'Minimalizace formuláře
	Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
		Me.WindowState = FormWindowState.Minimized
	End Sub


	'Zavření formulaře
	Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
		Me.Close()

	End Sub

	'Posouvání okna
	Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
		drag = True
		' Stores the cursor's offset from the form's top-left corner. With the cursor at X 500 and
		' Left 300, mousex is 200, so a later cursor X of 550 moves Left to 350 and the grab point
		' stays under the pointer.
		mousex = Cursor.Position.X - Me.Left
		mousey = Cursor.Position.Y - Me.Top
	End Sub
	Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
		' Moves only while the flag from MouseDown is set, and MouseUp clears it, so hovering over
		' the header does nothing.
		If drag = True Then
			Me.Top = Cursor.Position.Y - mousey
			Me.Left = Cursor.Position.X - mousex
		End If
	End Sub
	Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
		drag = False
	End Sub

	'Změna velikosti okna
	Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
		rs = True
		' The offset is taken from the size instead of the position: with Width 800 and cursor X
		' 1000, mousex is 200, and a cursor X of 1050 then gives Width 850. It reuses the dragging
		' offsets, which each MouseDown overwrites.
		mousex = Cursor.Position.X - Me.Width
		mousey = Cursor.Position.Y - Me.Height
	End Sub
	Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
		If rs = True Then
			Me.Height = Cursor.Position.Y - mousey
			Me.Width = Cursor.Position.X - mousex
		End If
	End Sub
	Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
		rs = False
	End Sub

	'Nastavení titulku
	Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
		' Keeps the header label in step with every change of the form's Text.
		LblHead.Text = Me.Text
	End Sub

	Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' With On Error Resume Next, a failing step is skipped silently and the next one still
		' runs, so the temporary directory is deleted even if a save fails.
		On Error Resume Next
		Call infoUlozit(True, adresarvar & "\" & fsouborinfo, True, True, "", "", "", "", "", "", "", "", "")
		Call setUlozit()
		Call ulohaAktivace("D", True)
		My.Computer.FileSystem.DeleteDirectory(adresartmp, FileIO.DeleteDirectoryOption.DeleteAllContents)
	End Sub

	Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Errors are ignored for the whole handler, so a failing step does not stop the form from
		' opening; the later steps simply run with whatever state is left.
		On Error Resume Next

		'Default skupiny
		ReDim ulohamenudefault(5, -1)

		'Načtení položek kontextového menu
		Call menuUlohaItemsGet(MenuUloha)
		Call menuUlohaItemsGet(PanelL1A)
		Call menuUlohaItemsGet(PanelL2A)

		'Načtení výchozího nastavení labelů
		uilabelsdefault(0) = LblUlohaT1.Text
		uilabelsdefault(1) = LblUlohaT2.Text
		uilabelsdefault(2) = LblUlohaT3.Text
		uilabelsdefault(3) = LblUlohaT4.Text
		uilabelsdefault(4) = LblUlohaT5.Text
		uilabelsdefault(5) = LblUlohaT6.Text

		'Vyzkoušení/kontrola dostupnosti adresářů
		If Not Directory.Exists(adresarusr) Then
			Directory.CreateDirectory(adresarusr)
		End If
		If Not Directory.Exists(adresartmp) Then
			Directory.CreateDirectory(adresartmp)
		End If

		'Načtení parametrů spuštění a nastavení z inicializačního souboru
		params = Environment.GetCommandLineArgs()
		' Command-line arguments are stored in params before konfiguraceNacist is called, and the
		' user and temporary directories already exist by then.
		Call konfiguraceNacist(False, True, "")

		'Zobrazení úvodního okna
		If uistartdlg = "Y" Then
			frmuvod.Show()
			frmuvod.Focus()
		End If

		'Nastavení fokusu listview na první vybranou položku ve stromu
		If LstVarianta.SelectedItems.Count > 0 Then
			' Focuses LstVarianta only when it already has a selection, otherwise LstUloziste.
			LstVarianta.Select()
		Else
			LstUloziste.Select()
		End If

		'Manuální nastavení šířky prvního sloupce combolistview
		LstUlozisteC1.Width = LstUloziste.Width - 20
		' Both first columns are sized to their list's width less 20, e.g. a 300-pixel list gets a
		' 280-pixel column.
		LstVariantaC1.Width = LstVarianta.Width - 20

		'Úvodní nastavení počtu vybraných řádků v listview tabulkách
		LblUkN.Text = "0"
	End Sub

	'Uložení nastavení ================================================================================================

	'Tlačítko pro uložení informací o úloze
	Private Sub BtnUlohaSave_Click(sender As Object, e As EventArgs) Handles BtnUlohaSave.Click
		' Sets zmenyinfo before saving, which MenuUlohaSave_Click does not do; both pass False as
		' the third argument, where FormClosed passes True.
		zmenyinfo = True
		Call infoUlozit(True, adresarvar & "\" & fsouborinfo, False, True, "", "", "", "", "", "", "", "", "")
	End Sub

	'Práce s úlohami ==================================================================================================

	'Odstranění úlohy z seznamu
	Private Sub MenuUlohaDel_Click(sender As Object, e As EventArgs) Handles MenuUlohaDel.Click
		Call ulohaDel()
	End Sub

	'Kopie úlohy do dalšího seznamu
	Private Sub MenuUlohaCopy_Click(sender As Object, e As EventArgs) Handles MenuUlohaCopy.Click
		Call ulohaExpImpCopy("COPY")
	End Sub

	'Přidání cesty úloh
	Private Sub MenuUlohaUAdd_Click(sender As Object, e As EventArgs) Handles MenuUlohaUAdd.Click
		Call ulozisteAdd()
	End Sub

	'Odstranění cesty úloh
	Private Sub MenuUlohaUDel_Click(sender As Object, e As EventArgs) Handles MenuUlohaUDel.Click
		Call ulozisteDel()
	End Sub

	'Vytvoření složky pro sdílená data pro složku úloh
	Private Sub MenuUlohaUCreateSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUCreateSF.Click
		If LstUloziste.SelectedItems.Count = 0 Then Exit Sub
		If LstUloziste.SelectedItems.Count < 1 Then FrmMsgBox.zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL") : Exit Sub
		' Only the first selected folder is used, and creation is refused if that folder already
		' contains a subfolder named by fslozkashared.
		If Directory.Exists(Path.Combine(LstUloziste.SelectedItems(0).Text, fslozkashared)) Then FrmMsgBox.zprava(Me.Text, "Vybraná složka úloh již složku pro sdílená data obsahuje.", False, False, "INFORMATION") : Exit Sub
		Call sdilenaSlozkaVytvorit(LstUloziste.SelectedItems(0).Text)
	End Sub

	'Odstranění složky pro sdílená data pro složku úloh
	Private Sub MenuUlohaUDelSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUDelSF.Click
		If LstUloziste.SelectedItems.Count = 0 Then Exit Sub
		If LstUloziste.SelectedItems.Count < 1 Then FrmMsgBox.zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL") : Exit Sub
		' Unlike creation, no existence check is made here; the selected folder path goes straight
		' to sdilenaSlozkaOdstranit.
		Call sdilenaSlozkaOdstranit(LstUloziste.SelectedItems(0).Text)
	End Sub

	'Optimalizace přístupu ke sdíleným parametrům pro složku úloh
	Private Sub MenuUlohaUOptSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUOptSF.Click
		If LstUloziste.SelectedItems.Count = 0 Then Exit Sub
		If LstUloziste.SelectedItems.Count < 1 Then FrmMsgBox.zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL") : Exit Sub
		Call sdilenaSlozkaOptimalizovat(LstUloziste.SelectedItems(0).Text)
	End Sub

	'Vytvoření nové úlohy
	Private Sub MenuUlohaNew_Click(sender As Object, e As EventArgs) Handles MenuUlohaNew.Click
		Call ulohaNova()
	End Sub

	'Zobrazení logu (odkazy na logy)
	Private Sub MenuUlohaLog_Click(sender As Object, e As EventArgs) Handles MenuUlohaLog.Click
		Call ulohaShowLog()
	End Sub

	'Aktivace úloh
	Private Sub MenuUlohaAkt_Click(sender As Object, e As EventArgs) Handles MenuUlohaAkt.Click
		Call ulohaAktivace("A", False)
	End Sub

	'Deaktivace úloh
	Private Sub MenuUlohaDeakt_Click(sender As Object, e As EventArgs) Handles MenuUlohaDeakt.Click
		Call ulohaAktivace("D", False)
	End Sub

	'Ostatní události a nastavení aplikace ===============================================================================

	'Práce s fokusem formuláře
	Private Sub FrmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		' While the intro window is visible, activating the main form hands focus back to it.
		If frmuvod.Visible Then frmuvod.Focus()
	End Sub

	'Aktivace nastavení aplikace
	Private Sub MenuAdminCfg_Click(sender As Object, e As EventArgs) Handles MenuAdminCfg.Click
		FrmConfig.ShowDialog()
	End Sub

	'Kontextové menu (provádění funkcí) ================================================================================

	'Provádění funkcí z menu
	Public Sub menuClick(sender As Object, e As EventArgs)
		' Field 0 of the tag picks the branch, and the later fields differ per branch. For RUN,
		' fields 1 and 2 go to provedeniVypoctu, field 3 is a ';'-list of allowed states, field 4
		' is a confirmation note and field 5 a prefix for the closing message.
		Dim polozka As Object = Split(sender.tag, "#")
		Dim vysledek As Object
		'Následuje aktivace v závislosti na akci
		Dim ukljednotky As Object = LstVarianta.SelectedItems.Count

		'Spouštění úloh
		If polozka(0) = "RUN" Then
			' The note gets two leading line breaks only when it is appended to another
			' confirmation text (several items, or a Button sender); when shown alone it stays
			' bare.
			If polozka(4) <> "" And (ukljednotky > 1 Or sender.GetType().Name = "Button") Then polozka(4) = vbCrLf & vbCrLf & polozka(4)
			' Confirmation order: nothing selected aborts; several items always ask, stating the
			' count; a Button asks for its single item; a menu item asks only if it carries a
			' note.
			If ukljednotky = 0 Then
				FrmMsgBox.zprava(Me.Text, "Zpracování nelze spustit, protože není vybrána žádná úloha." & vbCrLf & "Vyberte úlohu pro zpracování a operaci opakujte.", False, False, "CRITICAL")
				Exit Sub
			ElseIf ukljednotky > 1 Then
				Dim dgresult As Object = FrmMsgBox.zprava(Me.Text, "Bude zpracováno " & ukljednotky & " úloh." & vbCrLf & "V závislosti na typu řešení může zpracování trvat delší dobu (několik desítek minut i několik hodin)." & polozka(4), False, True, "EXCLAMATION")
				If dgresult = "CANCEL" Then Exit Sub
			ElseIf sender.GetType().Name = "Button" Then
				Dim dgresult As Object = FrmMsgBox.zprava(Me.Text, "Úloha " & Chr(34) & LstVarianta.SelectedItems(0).Text & Chr(34) & " bude zpracována!" & polozka(4), False, True, "EXCLAMATION")
				If dgresult = "CANCEL" Then Exit Sub
			ElseIf polozka(4) <> "" Then
				Dim dgresult As Object = FrmMsgBox.zprava(Me.Text, polozka(4), False, True, "EXCLAMATION")
				If dgresult = "CANCEL" Then Exit Sub
			End If

			'provádění jednotlivých úloh - uložení pořadí vybraných listview do pole
			Dim poradi(ukljednotky - 1)
			Dim i As Object
			' Indices are copied first because the selection is cleared and rebuilt one item at a
			' time below, then restored from this array afterwards.
			For i = 0 To ukljednotky - 1
				poradi(i) = LstVarianta.SelectedItems.Item(i).Index
			Next

			'Zrušení výběru a určení středu okna hlavní aplikace
			LstVarianta.SelectedItems.Clear()
			' Centre of the main window as whole-number strings, e.g. Left 100 and Width 800 give
			' "500". It is captured before the window is minimised.
			Dim stredx As Object = Format(Me.Left + (Me.Width / 2), "#")
			Dim stredy As Object = Format(Me.Top + (Me.Height / 2), "#")

			'Pří potlačení okna hlavní aplikace uchování toho, kde tyto stálé prvky v rámci hlavního okna byly a které měla.
			Dim obrazovka As Object = Screen.FromControl(Me)
			' Screen and window state are kept so the window returns to the same state after
			' processing.
			Dim curr_windowstate As Object = Me.WindowState

			'kompletní potlačení okna, aby rušivě semi neblikalo
			Me.WindowState = FormWindowState.Minimized
			Me.ShowInTaskbar = False

			Dim error_text As Object = ""
			Dim error_critical As Object = False
			Dim error_warning As Object = False
			'Provedení operace se všemi úlohami ve vybraném listview (od prvního po poslední)
			For i = 0 To UBound(poradi)
				' Selecting each item alone makes SelectedItems(0) in the messages below name the
				' item being processed, and TxtUlohaStav is read only after that item is selected.
				LstVarianta.SelectedItems.Clear()
				LstVarianta.Items(poradi(i)).Selected = True
				Dim u() As String = Split(polozka(3), ";")
				'Kontrola, zda stav úlohy umožňuje zpracování
				Dim chck As Object = False
				Dim n As Object
				For n = 0 To UBound(u)
					' And binds tighter than Or. An item passes if its state is listed, if the
					' list has an empty entry (an empty field 3 yields one), or if its state is
					' ERR and NOVAULOHA is listed.
					If u(n) = TxtUlohaStav.Tag Or u(n) = "" Or TxtUlohaStav.Tag = "ERR" And u(n) = "NOVAULOHA" Then
						chck = True
						Exit For
					End If
				Next
				If chck = True Then
					vysledek = provedeniVypoctu(polozka(1), polozka(2), i, ukljednotky, stredx, stredy, obrazovka)
					' Only ERR and OKMSG are recorded; any other result counts as success and adds
					' no text.
					If vysledek = "ERR" Then
						error_text &= vbCrLf & "úloha " & Chr(34) & LstVarianta.SelectedItems(0).Text & Chr(34) & " (nezpracováno z důvodu chyby v průběhu výpočtu)"
						error_critical = True
					ElseIf vysledek = "OKMSG" Then
						error_text &= vbCrLf & "úloha " & Chr(34) & LstVarianta.SelectedItems(0).Text & Chr(34) & " (zpracováno s varovnými zprávami)"
						error_warning = True
					End If
				Else
					' Items skipped for their state add text but set neither flag, so if every
					' item is skipped the final message has type OK.
					error_text &= vbCrLf & "úloha " & Chr(34) & LstVarianta.SelectedItems(0).Text & Chr(34) & " (nezpracováno z důvodu stavu řešení úlohy: " & TxtUlohaStav.Text & ")"
				End If
			Next

			'Aktivace základních prvků okna hlavní aplikace
			Me.ShowInTaskbar = True
			Me.WindowState = curr_windowstate
			'Vyčištění a obnova vybraných položek v listview
			LstVarianta.SelectedItems.Clear()
			' Every originally selected item is reselected, whatever happened during processing.
			For i = 0 To UBound(poradi)
				LstVarianta.Items(poradi(i)).Selected = True
			Next

			'Závěrečné zobrazení oznamovacích dialogů do uživatelem focused okna hlavní aplikace
			Dim typzpravy As Object
			' A critical error outranks a warning when choosing the message type.
			If error_critical = True Then
				typzpravy = "CRITICAL"
			ElseIf error_warning = True Then
				typzpravy = "EXCLAMATION"
			Else
				typzpravy = "OK"
			End If
			' The heading, then the count line, then field 5 are each prepended in turn, so field
			' 5 ends up first. With one item, no problems and an empty field 5, no message is
			' shown.
			If error_text <> "" Then
				error_text = "Následující úlohy nebylo možné zpracovat nebo se při pokusu o jejich zpracování vyskytly chyby:" & error_text
			End If
			If ukljednotky > 1 Then
				error_text = "Bylo zpracováno " & ukljednotky & " úloh." & vbCrLf & vbCrLf & error_text
			End If
			If polozka(5) <> "" Then error_text = polozka(5) & vbCrLf & vbCrLf & error_text
			If error_text <> "" Then FrmMsgBox.zprava(Me.Text, error_text, False, False, typzpravy)

			'Editace souborů
		ElseIf polozka(0) = "EDIT" Then
			If ukljednotky = 0 Then
				FrmMsgBox.zprava(Me.Text, "Editor/aplikaci nelze spustit, protože není vybrána žádná úloha." & vbCrLf & "Vyberte úlohu pro editaci a operaci opakujte.", False, False, "CRITICAL")
				Exit Sub
			ElseIf ukljednotky > 1 Then
				FrmMsgBox.zprava(Me.Text, "Editor/aplikaci nelze spustit, protože je vybráno více úloh." & vbCrLf & "Pro editaci vyberte pouze jednu úlohu.", False, False, "EXCLAMATION")
				Exit Sub
			ElseIf polozka(1) = "" Then
				FrmMsgBox.zprava(Me.Text, "Tato funkce není pro stav řešení úlohy " & Chr(34) & TxtUlohaStav.Text & Chr(34) & " dostupná!", False, False, "CRITICAL")
				Exit Sub
			Else
				' Field 3 is an optional question, and cancelling it stops the edit; fields 1, 2
				' and 4 go to editor.
				If polozka(3) <> "" Then
					Dim dgresult As Object = FrmMsgBox.zprava(Me.Text, polozka(3), False, True, "QUESTION")
					If dgresult = "CANCEL" Then Exit Sub
				End If
				Call editor(polozka(1), polozka(2), polozka(4))
			End If

			'Help
		ElseIf polozka(0) = "HELP" Then
			If polozka(1) <> "" Then
				Call napoveda(polozka(1))
			Else
				FrmMsgBox.zprava(Me.Text, "Tato funkce není dostupná!", False, False, "CRITICAL")
			End If

			'Sestavení konfigurace uložení
		ElseIf polozka(0) = "SESTAVENI" Then
			Call setUlozit()
			' setUlozit runs before konfiguraceNacist, which receives field 1 as its third
			' argument.
			Call konfiguraceNacist(True, True, polozka(1))
		End If
	End Sub

	'Uložení dat pro ostatní kontroly/události
	Private Sub MenuUlohaSave_Click(sender As Object, e As EventArgs) Handles MenuUlohaSave.Click
		Call infoUlozit(True, adresarvar & "\" & fsouborinfo, False, True, "", "", "", "", "", "", "", "", "")
	End Sub

	Private Sub TxtUlohaDatum_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaDatum.TextChanged
		' Both the date and state fields call infoUloha on every text change, including changes
		' made by code.
		Call infoUloha()
	End Sub

	Private Sub TxtUlohaStav_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaStav.TextChanged
		Call infoUloha()
	End Sub

	'Vypsání datového modelu
	Private Sub MenuAdminDMSTC_Click(sender As Object, e As EventArgs) Handles MenuAdminDMSTC.Click
		' The four vm fields are assigned immediately before vypisDatovehoModelu, selecting the
		' STC listing with all tables.
		vmTYP = "STC"
		vmFILTRSESTAVENI = False
		vmVSECHNYTABULKY = True
		vmSKRYTPOZADI = False
		Call vypisDatovehoModelu()
	End Sub
End Class
