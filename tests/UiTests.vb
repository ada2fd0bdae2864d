Imports UI

' UI: hlavní okno v procesu testů (pod Xvfb), jeho obslužné procedury a soubory, které zapisuje.
<Collection("UI")>
Public Class UiTests

    ''' <summary>
    ''' CStr of a missing Tag gives Nothing, which is how the separator appears in the expected
    ''' arrays.
    ''' </summary>
    Private Shared Function Tagy(menu As ToolStripMenuItem) As String()
        Return menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(p) CStr(p.Tag)).ToArray()
    End Function

    Private Shared Function Polozky(lst As ListView) As String()
        Return lst.Items.Cast(Of ListViewItem).Select(Function(p) p.Text).ToArray()
    End Function

    <Fact>
    Public Sub Start_KonfiguraceDodanehoPrgCfgDavaMenuAPopisy()
        UiPripravit()
        Hlavni.Show()
        Try
            Assert.Equal("VS", sestaveni)
            Assert.Equal({"SESTAVENI#VS"}, Tagy(Hlavni.MenuSestaveni))
            Assert.Equal({"HELP#prgsimul.pdf", "HELP#ZENRAFEN.pdf", "HELP#licence.pdf"}, Tagy(Hlavni.MenuNap).Take(3))
            Assert.Equal("Úvodní dialog", Hlavni.MenuNap.DropDownItems.Cast(Of ToolStripItem).Last().Text)
            Assert.Equal("Nazev ulohy", Hlavni.LblUlohaT1.Text)
            Assert.Equal("Text 4", Hlavni.LblUlohaT4.Text)
            Assert.False(Hlavni.MenuAdmin.Available)
            Assert.Equal(adresardata, Hlavni.LstUloziste.SelectedItems(0).Text)
            ' Show writes UISTARTDLG#Y when ui.cfg lacks it, so this also checks that the default
            ' was saved.
            Assert.Contains("UISTARTDLG#Y", File.ReadAllLines(souboruicfg))
        Finally
            UiZavrit()
        End Try
    End Sub

    ' dvě úlohy sestavení VS; úloha jiného sestavení, složka bez info souboru a složka sdílených dat se nevypisují
    <Fact>
    Public Sub Ulohy_SeznamVyberInfoUlozeniAObnova()
        UiPripravit()
        Dim u1 = adresardata & "\U1", u2 = adresardata & "\U2"
        UiUloha(u1, "ULOHA_ID#11", "SESTAVENI#VS", "DATUM#01.02.2026", "STAV#NOVAULOHA", "TEXT1#Prvni")
        UiUloha(u2, "ULOHA_ID#22", "SESTAVENI#VS", "STAV#ERR", "TEXT1#Druha")
        ' A task of another build, the shared-data folder and a folder without info.txt are
        ' created so the test can check that the list skips all three.
        UiUloha(Path.Combine(adresardata, "JINA"), "SESTAVENI#XX")
        UiUloha(Path.Combine(adresardata, fslozkashared), "SESTAVENI#VS")
        Directory.CreateDirectory(Path.Combine(adresardata, "BEZINFO"))
        Hlavni.Show()
        Try
            Assert.Equal({"U1", "U2"}, Polozky(Hlavni.LstVarianta))
            Hlavni.LstVarianta.Items(0).Selected = True
            Assert.Equal(u1, adresarvar)
            ' The status box shows the display name of the STAV code and keeps the raw code in
            ' Tag; TEXT2 is empty because info.txt has no such key.
            Assert.Equal({"11", "VS", "01.02.2026", "Nova uloha", "NOVAULOHA", "Prvni", ""},
                         {Hlavni.TxtUlohaID.Text, Hlavni.TxtUlohaTyp.Text, Hlavni.TxtUlohaDatum.Text, Hlavni.TxtUlohaStav.Text, Hlavni.TxtUlohaStav.Tag, Hlavni.TxtUlohaT1.Text, Hlavni.TxtUlohaT2.Text})
            Assert.False(zmenyinfo)

            ' uložení tlačítkem (se zprávou), "#" se nahradí mezerou; prázdné TEXTn zůstávají prázdné
            Hlavni.TxtUlohaT2.Text = "Novak#Praha"
            Dim zpravy As New List(Of String)
            ' The confirmation box is modal, so the answer timer is armed before the save click.
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.BtnUlohaSave.PerformClick()
            ' The save writes all six TEXTn keys, empty ones included, after the original keys.
            Assert.Equal({"ULOHA_ID#11", "SESTAVENI#VS", "DATUM#01.02.2026", "STAV#NOVAULOHA", "TEXT1#Prvni", "TEXT2#Novak Praha", "TEXT3#", "TEXT4#", "TEXT5#", "TEXT6#"},
                         File.ReadAllLines(Path.Combine(u1, "info.txt")))
            Assert.Equal({"Informace o úloze byly uloženy."}, zpravy)
            ' uložení z menu
            Hlavni.TxtUlohaT3.Text = "menu"
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuUlohaSave.PerformClick()
            Assert.Contains("TEXT3#menu", File.ReadAllLines(Path.Combine(u1, "info.txt")))
            ' výběr jiné úlohy uloží změny předchozí bez dotazu
            Hlavni.TxtUlohaT1.Text = "Zmena"
            Hlavni.LstVarianta.Items(0).Selected = False
            Hlavni.LstVarianta.Items(1).Selected = True
            Assert.Contains("TEXT1#Zmena", File.ReadAllLines(Path.Combine(u1, "info.txt")))
            Assert.Equal("Chyba", Hlavni.TxtUlohaStav.Text)

            ' obnova seznamu najde novou úlohu a ponechá výběr
            UiUloha(Path.Combine(adresardata, "U0"), "SESTAVENI#VS")
            Hlavni.BtnUlohaRefresh.PerformClick()
            Assert.Equal({"U0", "U1", "U2"}, Polozky(Hlavni.LstVarianta))
            Assert.Equal(u2, adresarvar)
            ' zavření uloží info a výběr
            Hlavni.TxtUlohaT6.Text = "pri zavreni"
        Finally
            UiZavrit()
        End Try
        ' These checks run after UiZavrit because closing the main window is what writes info.txt
        ' and the selection to uiset.cfg.
        Assert.Contains("TEXT6#pri zavreni", File.ReadAllLines(Path.Combine(u2, "info.txt")))
        Assert.Contains("ULOHAVYBER#U2", File.ReadAllLines(souboruiset))
    End Sub

    ' přidaná složka úloh se uloží a po startu se obnoví i s výběrem; zmizí-li, je šedá a bez úloh; výchozí složku nelze odebrat
    <Fact>
    Public Sub Uloziste_PridatObnovitChybejiciOdebrat()
        UiPripravit()
        Dim e = NovaSlozka()
        UiUloha(Path.Combine(e, "A"), "SESTAVENI#VS")
        Hlavni.Show()
        Try
            ' The path is preset, so accepting whatever modal form opens is enough to add the
            ' folder.
            Hlavni.FolderBrowserDialog.SelectedPath = e
            PriDialogu(Of Form)(Sub(f) f.AcceptButton.PerformClick())
            Hlavni.BtnUlozisteAdd.PerformClick()
            Assert.Equal({adresardata, e}, Polozky(Hlavni.LstUloziste))
            Assert.Equal({"A"}, Polozky(Hlavni.LstVarianta))
        Finally
            UiZavrit()
        End Try
        Assert.Contains("ULOZISTE#" & e, File.ReadAllLines(souboruiset))
        Hlavni.Show()
        Try
            ' After a restart the added storage from uiset.cfg is selected again and its task is
            ' listed.
            Assert.Equal(e, Hlavni.LstUloziste.SelectedItems(0).Text)
            Assert.Equal({"A"}, Polozky(Hlavni.LstVarianta))
        Finally
            UiZavrit()
        End Try
        ' Deleting the folder leaves the entry in uiset.cfg, so the next start lists a storage
        ' that has no tasks.
        Directory.Delete(e, True)
        Hlavni.Show()
        Try
            Assert.Empty(Polozky(Hlavni.LstVarianta))
            ' The first click removes the selected missing storage. The second click, on the
            ' default data folder, leaves the list unchanged.
            Hlavni.BtnUlozisteDel.PerformClick()
            Assert.Equal({adresardata}, Polozky(Hlavni.LstUloziste))
            Hlavni.BtnUlozisteDel.PerformClick()
            Assert.Equal({adresardata}, Polozky(Hlavni.LstUloziste))
        Finally
            UiZavrit()
        End Try
        Assert.DoesNotContain("ULOZISTE#" & e, File.ReadAllLines(souboruiset))
    End Sub

    ' úvodní dialog: tři volby se zapíší do ui.cfg; vypnutý dialog se při dalším startu neotevře
    <Fact>
    Public Sub Uvod_TriNastaveniSeUlozi()
        UiPripravit()
        Hlavni.Show()
        Try
            ' The intro dialog is open because the fresh ui.cfg does not disable it.
            Dim uvod = Application.OpenForms.OfType(Of FrmUvod).Single()
            uvod.ChkDisable.Checked = True
            uvod.ChkZvyraznitVSU.Checked = True
            uvod.ChkCheckWM3.Checked = False
            uvod.BtnOK.PerformClick()
            Assert.False(uvod.Visible)
            ' ChkZvyraznitVSU takes effect at once and colours the default storage blue.
            Assert.Equal(Drawing.Color.Blue, Hlavni.LstUloziste.Items(0).ForeColor)
        Finally
            UiZavrit()
        End Try
        Dim cfg = File.ReadAllLines(souboruicfg)
        Assert.Contains("UISTARTDLG#N", cfg)
        Assert.Contains("UICOLORVSU#Y", cfg)
        Assert.Contains("UICHECKWM3#N", cfg)
        Hlavni.Show()
        Try
            Assert.Empty(Application.OpenForms.OfType(Of FrmUvod).Where(Function(f) f.Visible))
        Finally
            UiZavrit()
        End Try
    End Sub

    ' dvě sestavení: menu výpočtů/editace, tlačítka a úlohy dle sestavení, přepnutí z menu, klávesa A na úvodní obrazovce
    <Fact>
    Public Sub Sestaveni_PrepnutiZMenuAAdminKlavesouA()
        ' For build A: order 0 gives the menu title, 2 with "-" gives a separator, 1 gives a run
        ' item with the button label "Y:Sim", and 3 is an item that appears only in admin mode.
        ' ULOHAEDIT limits the editor to NOVAULOHA.
        UiPripravit("FILE#@INFO#info.txt", "UI#B#TEXT1#Popis B", "SESTAVENI#A#Sestaveni A", "SESTAVENI#B#Sestaveni B",
                    "ULOHAMENU#B#MenuUlohaMail#N", "ULOHARUN#A#2#-", "ULOHARUN#A#1#Simulace#PRGSIMUL#OK##NOVAULOHA;ERR#popis#dotaz#konec#Y:Sim",
                    "ULOHARUN#A#0#Vypocty A", "ULOHARUN#A#3#Spravce#X##Y", "ULOHARUN#B#1#Statistiky#PRGSTATG",
                    "ULOHAEDIT#A#1#Editor#NOVAULOHA#editor.exe###otazka#hotovo")
        UiUloha(Path.Combine(adresardata, "TA"), "SESTAVENI#A", "STAV#NOVAULOHA")
        UiUloha(Path.Combine(adresardata, "TA2"), "SESTAVENI#A", "STAV#ERR")
        UiUloha(Path.Combine(adresardata, "TB"), "SESTAVENI#B")
        Hlavni.Show()
        Try
            Assert.Equal("Vypocty A", Hlavni.MenuSim.Text)
            ' The run tag keeps the program, OK, the states, the question and the end text, but
            ' drops the description. Before admin mode the menu holds the item and the separator.
            Assert.Equal({"RUN#PRGSIMUL#OK#NOVAULOHA;ERR#dotaz#konec", Nothing}, Tagy(Hlavni.MenuSim))
            Assert.Equal("Sim", Hlavni.PanelL2B.Controls(0).Text)
            Assert.Equal({"TA", "TA2"}, Polozky(Hlavni.LstVarianta))
            Hlavni.LstVarianta.Items(0).Selected = True
            Assert.Equal({"EDIT#editor.exe#NOVAULOHA#otazka#hotovo"}, Tagy(Hlavni.MenuEdit))
            Hlavni.LstVarianta.Items(0).Selected = False
            Hlavni.LstVarianta.Items(1).Selected = True
            ' TA2 is in state ERR, outside the editor's state list, so its edit tag has an empty
            ' program field.
            Assert.Equal({"EDIT##NOVAULOHA#otazka#hotovo"}, Tagy(Hlavni.MenuEdit))

            ' Build B has no button label, no ULOHAEDIT line and a UI#B text. Its ULOHAMENU line
            ' with N hides the mail item.
            Hlavni.MenuSestaveni.DropDownItems(1).PerformClick()
            Assert.Equal("B", sestaveni)
            Assert.Equal({"RUN#PRGSTATG####"}, Tagy(Hlavni.MenuSim))
            Assert.Empty(Hlavni.PanelL2B.Controls)
            Assert.Equal({"TB"}, Polozky(Hlavni.LstVarianta))
            Assert.Equal("Popis B", Hlavni.LblUlohaT1.Text)
            Assert.False(Hlavni.MenuUlohaMail.Available)

            Hlavni.MenuSestaveni.DropDownItems(0).PerformClick()
            Assert.True(Hlavni.MenuUlohaMail.Available)
            ' Pressing A on the splash form turns admin mode on: the third run item appears and
            ' UIADMIN#Y is saved.
            Udalost(UI.My.MyProject.Forms.FrmSplash, "OnKeyPress", New KeyPressEventArgs("A"c))
            Assert.True(Hlavni.MenuAdmin.Available)
            Assert.Equal(3, Hlavni.MenuSim.DropDownItems.Count)
            Assert.Contains("UIADMIN#Y", File.ReadAllLines(souboruicfg))
        Finally
            UiZavrit()
        End Try
    End Sub

    ' Konfigurace (FrmConfig z menu Admin) ----------------------------------------------------------------------

    Private Shared ReadOnly Klice() As String = Split("SEPARATOR;UI;SESTAVENI;FILE;CODEDEF;CODE;GRAF;GRAFCODE;STAT;STATCODE;ULOHA;ULOHAMENU;ULOHARUN;ULOHAEDIT;ULOHAHELP;ULOHACOPYCOMPARE;PROJEKTWEBMAP", ";")

    ' řádky seskupené v pořadí klíčů, v němž je FrmConfig zapisuje, bez prázdných polí na konci
    Private Shared Function Radky(soubor As String) As String()
        ' Trailing "#" and blank lines are dropped before comparing. OrderBy is stable, so lines
        ' of the same key keep their file order; an unknown key gets index -1 and sorts first.
        Return File.ReadAllLines(soubor).Where(Function(r) r <> "").Select(Function(r) r.TrimEnd("#"c)).OrderBy(Function(r) Array.IndexOf(Klice, Split(r, "#")(0))).ToArray()
    End Function

    <Fact>
    Public Sub Konfigurace_DodanyPrgCfgUlozenyBezZmenDavaStejneRadky()
        UiPripravit()
        File.WriteAllLines(souboruicfg, {"UIMODE#VS", "UIADMIN#Y", "UILOCKS#A", "UISTARTDLG#N", "UICOLORVSU#Y", "UICHECKWM3#N"})
        Dim puvodni = Radky(souborprgcfg)
        Hlavni.Show()
        Try
            Dim zpravy As New List(Of String)
            ' The outer timer waits for FrmConfig, which the menu click opens modally. Inside, the
            ' message-box timer is armed before the save click.
            PriDialogu(Of FrmConfig)(Sub(c)
                OdpovedetMsgBox("BtnYes", zpravy)
                c.BtnSaveCfg.PerformClick()
                c.Close()
            End Sub)
            Hlavni.MenuAdminCfg.PerformClick()
            Assert.Equal({"Změny v konfiguraci byly uloženy."}, zpravy)
        Finally
            UiZavrit()
        End Try
        ' Saving an unchanged config gives the same normalised lines, and ui.cfg is left exactly
        ' as it was written.
        Assert.Equal(puvodni, Radky(souborprgcfg))
        Assert.Equal({"UIMODE#VS", "UIADMIN#Y", "UILOCKS#A", "UISTARTDLG#N", "UICOLORVSU#Y", "UICHECKWM3#N"}, File.ReadAllLines(souboruicfg))
    End Sub

    ' seřazení záložky dvojklikem, úprava řádku (FrmConfigRow) a hodnoty pole (FrmConfigRowA), uložení při zavření a nové menu
    <Fact>
    Public Sub Konfigurace_RazeniUpravaRadkuAPoleUlozeniAObnovaMenu()
        UiPripravit("FILE#@INFO#info.txt", "SESTAVENI#A#Sestaveni A",
                    "ULOHAHELP#A#10#Desata#d.pdf", "ULOHAHELP#A#2#Druha#b.pdf", "ULOHARUN#A#1#Vypocet#PRGSIMUL#OK##NOVAULOHA;ERR", "ULOHAMENU#A#MenuUlohaMail#N")
        Hlavni.Show()
        Try
            ' záporný počet hodnot pole se nepřijme (jinak by se otevřel i dialog předvyplnění)
            Dim pole As New FrmConfigRowA
            pole.Show()
            Dim zaporny As Action(Of Form) = Sub(d)
                                                 d.Controls.OfType(Of TextBox).First().Text = "-5"
                                                 d.AcceptButton.PerformClick()
                                             End Sub
            Dim predvyplneni As Timer = Nothing
            PriDialogu(Of Form)(Sub(d)
                                    zaporny(d)
                                    predvyplneni = PriDialogu(zaporny)
                                End Sub)
            Udalost(pole.DGRowA, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
            predvyplneni.Stop()
            Assert.Equal(1, pole.DGRowA.RowCount)
            pole.Dispose()

            PriDialogu(Of FrmConfig)(Sub(c)
                ' vybraný poslední řádek: pohled zůstane nahoře (počet viditelných řádků z řazené mřížky)
                c.TabsConfig.SelectedTab = c.TabUlohaHelp
                c.DGUlohaHelp.CurrentCell = c.DGUlohaHelp.Rows(2).Cells(1)
                Udalost(c.TabsConfig, "OnDoubleClick", EventArgs.Empty)
                ' The expected order is 2 then 10, so the column sorts numerically; a string sort
                ' would put 10 first.
                Assert.Equal({"2", "10"}, c.DGUlohaHelp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
                Assert.Equal(0, c.DGUlohaHelp.FirstDisplayedScrollingRowIndex)
                ' FrmConfigRow opens from the double-click on DGUlohaRun below. Its row 9 holds
                ' the state list with a count of 2, and a double-click opens FrmConfigRowA, where
                ' the second value becomes OK.
                PriDialogu(Of FrmConfigRow)(Sub(r)
                    Assert.Equal({"NOVAULOHA;ERR", "2"}, {r.DGRow.Rows(9).Cells(1).Value, r.DGRow.Rows(9).Cells(2).Value.ToString()})
                    PriDialogu(Of FrmConfigRowA)(Sub(a)
                        a.DGRowA.Rows(1).Cells(1).Value = "OK"
                        Udalost(a.LblCloseOk, "OnClick", EventArgs.Empty)
                    End Sub)
                    r.DGRow.CurrentCell = r.DGRow.Rows(9).Cells(1)
                    Udalost(r.DGRow, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 9))
                    r.DGRow.Rows(2).Cells(1).Value = "Prepocet"
                    Udalost(r.LblCloseOk, "OnClick", EventArgs.Empty)
                End Sub)
                ' dvojklik uvede buňku do editace; hodnota z okna řádku ji přepíše
                c.DGUlohaRun.CurrentCell = c.DGUlohaRun.Rows(0).Cells(2)
                ' The cell is put into edit mode first, so the check covers a double-click while
                ' editing; the value returned from the row window must still replace the cell.
                c.DGUlohaRun.BeginEdit(False)
                Assert.True(c.DGUlohaRun.IsCurrentCellInEditMode)
                Udalost(c.DGUlohaRun, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, 0))
                c.DGUlohaRun.EndEdit()
                OdpovedetMsgBox("BtnYes")
                c.Close()
            End Sub)
            Hlavni.MenuAdminCfg.PerformClick()
            ' The help menu follows the numeric order 2, 10, not the file order 10, 2.
            Assert.Equal({"Druha", "Desata", "Úvodní dialog"}, Hlavni.MenuNap.DropDownItems.Cast(Of ToolStripItem).Select(Function(p) p.Text))
            Assert.Equal("Prepocet", Hlavni.MenuSim.DropDownItems(0).Text)
            Assert.Equal("RUN#PRGSIMUL#OK#NOVAULOHA;OK##", Hlavni.MenuSim.DropDownItems(0).Tag)
        Finally
            UiZavrit()
        End Try
        ' The rewritten lines follow the Klice group order, sort ULOHAHELP by number and pad each
        ' line with empty trailing fields.
        Assert.Equal({"ULOHAMENU#A#MenuUlohaMail#N##", "ULOHARUN#A#1#Prepocet#PRGSIMUL#OK##NOVAULOHA;OK####", "ULOHAHELP#A#2#Druha#b.pdf##", "ULOHAHELP#A#10#Desata#d.pdf##"},
                     File.ReadAllLines(souborprgcfg).Skip(3))
    End Sub
End Class
