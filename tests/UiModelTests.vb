Imports UI

' UI: výpis datového modelu (vypisDatovehoModelu) do FrmViewHtml; stránka se čte ze souboru, který WebBrowser zobrazuje.
<Collection("UI")>
Public Class UiModelTests

    ''' <summary>
    ''' Each menu click re-renders datovymodel.html in adresartmp, so the page is read again after
    ''' every click; a string kept from an earlier read describes the previous view.
    ''' </summary>
    Private Shared Function Stranka() As String
        Return File.ReadAllText(Path.Combine(adresartmp, "datovymodel.html"))
    End Function

    ''' <summary>
    ''' The default instance is the same form the Admin menu fills, so its menu items can be clicked
    ''' directly between reads of the page.
    ''' </summary>
    Private Shared Function Pohled() As FrmViewHtml
        Return UI.My.MyProject.Forms.FrmViewHtml
    End Function

    ''' <summary>
    ''' Otevrit writes ui.cfg after UiPripravit has set souboruicfg and before Show, so the window
    ''' starts with the Admin menu available and no intro dialog.
    ''' </summary>
    Private Shared Sub Otevrit(ParamArray prgcfg() As String)
        UiPripravit(prgcfg)
        File.WriteAllLines(souboruicfg, {"UIADMIN#Y", "UISTARTDLG#N"})
        ' These view flags are shared module fields that keep their values between tests in the
        ' process, so they are reset here and a toggle from one test cannot leak into the next.
        vmTEXTIO = False
        vmJENSLOUPCESESTAVENI = False
        Hlavni.Show()
    End Sub

    ' Admin > datový model (vše) z dodaného prg.cfg: tabulky, jejich sloupce a typy, číselníky s hodnotami; menu přepne na přehled
    <Fact>
    Public Sub DodanyPrgCfg_TabulkySloupceCiselniky()
        Otevrit()
        Try
            ' With no arguments Otevrit copied the repository prg.cfg, so the expected table,
            ' column and codelist rows come from that file.
            Hlavni.MenuAdminDMSTC.PerformClick()
            Dim html = Stranka()
            Assert.Contains("<h2>Přehled tabulek</h2>", html)
            Assert.Contains("<b>NADRZ</b> Nadrze", html)
            Assert.Contains("<td>OBJ_ZASOBNI</td><td>Zasobni objem</td><td>N</td>", html)
            Assert.Contains("<td>4</td><td>4</td><td>shodny zaznam</td>", html)
            Assert.True(Pohled().Visible)

            ' příznak vstup/výstup tabulky (jediná hodnota ULOHACOPYCOMPARE) u každého sloupce
            Pohled().WBMenuIO.PerformClick()
            ' The I/O column comes from ULOHACOPYCOMPARE and is added after the type column, so
            ' the same row now ends with I.
            Assert.Contains("<td>OBJ_ZASOBNI</td><td>Zasobni objem</td><td>N</td><td>I</td>", Stranka())

            ' The overview view still names every table, but the table and codelist sections are
            ' left out.
            Pohled().WBMenuS.PerformClick()
            html = Stranka()
            Assert.Contains("<b>NACHAR</b> Charakteristiky nadrzi", html)
            Assert.DoesNotContain("<h2>Tabulky</h2>", html)
            Assert.DoesNotContain("<h2>Číselníky</h2>", html)
        Finally
            UiZavrit()
        End Try
    End Sub

    ' filtr sestavení, systémové soubory, sloupce sestavení, příznak vstup/výstup, volby sloupců, počet sloupců přehledu
    <Fact>
    Public Sub Volby_FiltrSestaveniSloupceAPocetSloupcu()
        ' TA's column lists give key Y;N;N, relation ;TB:1;, codelist CA;; and notes ;;pozn3;
        ' ULOHACOPYCOMPARE puts TA in build VS with I/O I;;O and mandatory Y;;P, and puts TB in
        ' XX; codelist CB has no CODEDEF.
        Otevrit("SEPARATOR#;", "FILE#@LOG#log.txt", "SESTAVENI#VS#Test",
                "FILE#TA#ta.txt#A1;A2;A3#C;N;N#Tabulka A#TAA#Prvni;Druhy;Treti#Y;N;N#;TB:1;#CA;;#;;pozn3",
                "FILE#TB#tb.txt#B1#C#Tabulka B#TBB#Jediny#Y###",
                "ULOHACOPYCOMPARE#VS#TA#I;;O#interni#Y;;P#poznamka A#N", "ULOHACOPYCOMPARE#XX#TB#O#interni#Y##N",
                "CODEDEF#CA#CIS_A#Ciselnik A", "CODE#CA#P1#1#jedna", "CODE#CB#P2#2#dva")
        Try
            Hlavni.MenuAdminDMT.PerformClick()
            Dim html = Stranka()
            Assert.Contains("<b>TBB</b> Tabulka B", html)
            Assert.Contains("<b>@LOG</b>", html)
            Assert.Contains("<td>A2</td><td>Druhy</td><td>N</td></tr>", html)
            Assert.Contains("<p>Sestavení: VS</p>", html)
            Assert.Contains("<p>Sestavení: XX</p>", html)

            Dim f = Pohled()
            ' Each item toggles one option. FS sets the build filter, VT clears vmVSECHNYTABULKY,
            ' CS keeps only build columns and IO adds the I/O column. The other five add the key,
            ' relation, codelist, mandatory and note columns seen in the header.
            f.WBMenuFS.PerformClick()
            f.WBMenuVT.PerformClick()
            f.WBMenuCS.PerformClick()
            f.WBMenuIO.PerformClick()
            f.WBMenuCK.PerformClick()
            f.WBMenuCR.PerformClick()
            f.WBMenuCC.PerformClick()
            f.WBMenuCX.PerformClick()
            f.WBMenuCP.PerformClick()
            html = Stranka()
            Assert.True(vmFILTRSESTAVENI And vmJENSLOUPCESESTAVENI And vmTEXTIO And Not vmVSECHNYTABULKY)
            Assert.DoesNotContain("TBB", html)
            Assert.DoesNotContain("@LOG", html)
            Assert.Contains("<th>Sloupec</th><th>Název</th><th>Typ</th><th>Klíč</th><th>Relace</th><th>Číselník</th><th>Povinná položka</th><th>Vstup/výstup</th><th>Poznámka</th>", html)
            ' A2 is missing because its I/O entry in I;;O is empty, and only-build-columns drops
            ' it; A1 and A3 carry values from the position-matched lists.
            Assert.Contains("<tr><td>A1</td><td>Prvni</td><td>C</td><td>Y</td><td></td><td>CA</td><td>Y</td><td>I</td><td></td></tr><tr><td>A3</td><td>Treti</td><td>N</td><td>N</td><td></td><td></td><td>P</td><td>O</td><td>pozn3</td></tr></table>", html)
            Assert.Contains("<p>Poznámka: poznamka A</p>", html)

            ' číselníky s filtrem sestavení: jen číselník vypsané tabulky
            f.WBMenuC.PerformClick()
            html = Stranka()
            Assert.Contains("<b>CIS_A</b> Ciselnik A", html)
            Assert.Contains("<td>P1</td><td>1</td><td>jedna</td>", html)
            Assert.DoesNotContain("CB", html)

            ' přehled ve dvou sloupcích (volba se uloží do ui.cfg; bez filtru): @LOG, TAA | TBB
            f.WBMenuFS.PerformClick()
            ' A second click toggles the filter and the table option back off, so TBB and @LOG
            ' return for the two-column overview.
            f.WBMenuVT.PerformClick()
            ' The column-count prompt is modal and blocks PerformClick, so the timer is armed
            ' before the click; it types 2 and confirms.
            PriDialogu(Of DLLTOOLS.FrmMsgBox)(Sub(m)
                                                  m.Controls.Find("CmbMsg", True)(0).Text = "2"
                                                  CType(m.Controls.Find("BtnYes", True)(0), Button).PerformClick()
                                              End Sub)
            f.WBMenuSC.PerformClick()
            Assert.Contains("VMPOCETSLOUPCU#2", File.ReadAllLines(souboruicfg))
            f.WBMenuS.PerformClick()
            html = Stranka()
            ' With three entries in two columns, @LOG and TAA fill the first row, so the TBB cell
            ' opens the second row.
            Assert.Contains("<i>ta.txt</i></td></tr><tr><td><b>TBB</b>", html)
        Finally
            UiZavrit()
        End Try
    End Sub

    ' Admin > data: tabulky úlohy vlevo, 150 záznamů po 100 na stránku, další stránka, filtr z dialogu a ze sloupce
    <Fact>
    Public Sub Data_StrankyAFiltr()
        Otevrit()
        Dim u = Path.Combine(adresardata, "U1")
        UiUloha(u, "SESTAVENI#VS", "STAV#NOVAULOHA")
        Dim radky As New List(Of String) From {"NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI"}
        For i = 1 To 150
            ' Every 50th row has an empty PRF_ID, so the rows N50, N100 and N150 later match the
            ' NULL filter.
            radky.Add("N" & i & ";Nadrz " & i & ";" & If(i Mod 50 = 0, "", "P" & i) & ";1;" & i)
        Next
        Zapsat(Path.Combine(u, "nadrz.txt"), radky.ToArray())
        Try
            Hlavni.BtnUlohaRefresh.PerformClick()
            Hlavni.LstVarianta.Items(0).Selected = True
            Hlavni.MenuAdminDAT.PerformClick()
            Dim f = Pohled()
            Assert.False(f.SplitContainerMain.Panel1Collapsed)
            ' hledání bez vybrané tabulky v seznamu
            f.ListViewData.SelectedItems.Clear()
            f.WBMenuDDo.PerformClick()
            Dim nadrz = f.ListViewData.Items.Cast(Of ListViewItem).First(Function(p) p.Text = "NADRZ")
            nadrz.Selected = True
            f.WBMenuDDo.PerformClick()
            Dim html = Stranka()
            ' At 100 rows per page, 150 records give 2 pages, and page 1 ends at N100.
            Assert.Equal({"1 / 2", "150 záznamů"}, {f.WBMenuDNum.Text, f.WBMenuDInfo.Text})
            Assert.Contains("<th>NADRZ_ID</th><th>NAZEV</th>", html)
            Assert.Contains("<td>N100</td>", html)
            Assert.DoesNotContain("<td>N101</td>", html)

            f.WBMenuDNext.PerformClick()
            html = Stranka()
            Assert.Equal("2 / 2", f.WBMenuDNum.Text)
            Assert.Contains("<td>N101</td><td>Nadrz 101</td>", html)
            Assert.DoesNotContain("<td>N100</td>", html)

            ' filtr zadaný v dialogu se použije (celý text, obsahuje)
            PriDialogu(Of Form)(Sub(d)
                                    d.Controls.OfType(Of TextBox).First().Text = "Nadrz 14"
                                    d.AcceptButton.PerformClick()
                                End Sub)
            f.WBMenuDInfo.PerformClick()
            Assert.Equal("Nadrz 14", f.WBMenuDFiltr.Text)
            ' A contains-match on "Nadrz 14" hits Nadrz 14 and Nadrz 140 to 149, which gives 11
            ' records on a single page.
            Assert.Equal({"1 / 1", "11 záznamů", "Filtr: Nadrz 14"}, {f.WBMenuDNum.Text, f.WBMenuDInfo.Text, f.WBMenuDInfo.ToolTipText})
            Assert.Contains("<td>N149</td>", Stranka())

            ' prázdné hodnoty sloupce 3
            f.WBMenuDFiltr.Text = "3:NULL"
            f.WBMenuDDo.PerformClick()
            html = Stranka()
            Assert.Equal("3 záznamů", f.WBMenuDInfo.Text)
            Assert.Contains("<td>N50</td>", html)
            Assert.Contains("<td>N150</td>", html)
        Finally
            ' Closing in Finally keeps a failed assert from leaving default forms alive for the
            ' next test in the UI collection.
            UiZavrit()
        End Try
    End Sub
End Class
