Imports UI

' UI: výpočty (provedeniVypoctu spouští PRGSIMUL, PRGSTATG, ZENRAFEN z bin/), editor dat (stand-in EDITOR.exe) a nápověda,
' spouštěné z menu hlavního okna nad úlohami, které zapíše test; dodaný prg.cfg.
<Collection("UI")>
Public Class UiVypocetTests

    ' úloha s daty příkladu PRGSIMUL (examples/PRGSIMUL) ve výchozí složce úloh, vybraná v seznamu
    Private Shared Function Uloha(nazev As String, stav As String) As String
        Dim u = Path.Combine(adresardata, nazev)
        Directory.CreateDirectory(u)
        For Each f In Directory.GetFiles(Path.Combine(Koren, "examples", "PRGSIMUL"))
            File.Copy(f, Path.Combine(u, Path.GetFileName(f)))
        Next
        UiUloha(u, "ULOHA_ID#1", "SESTAVENI#VS", "DATUM#01.01.2026 00:00:00", "STAV#" & stav, "TEXT1#" & nazev)
        Return u
    End Function

    Private Shared Sub Vybrat(nazev As String)
        Hlavni.BtnUlohaRefresh.PerformClick()
        Hlavni.LstVarianta.SelectedItems.Clear()
        Hlavni.LstVarianta.Items(nazev).Selected = True
    End Sub

    Private Shared Function Polozka(menu As ToolStripMenuItem, text As String) As ToolStripItem
        Return menu.DropDownItems.Cast(Of ToolStripItem).First(Function(p) p.Text = text)
    End Function

    Private Shared Function Info(u As String, klic As String) As String
        Return File.ReadAllLines(Path.Combine(u, "info.txt")).First(Function(r) r.StartsWith(klic & "#")).Substring(klic.Length + 1)
    End Function

    ' Simulace > Simulace, Statistiky, registr porovnání: výsledky programů v úloze, stav a datum úlohy dle řádku ULOHARUN
    <Fact>
    Public Sub Simulace_PakStatistiky_VysledkyAStavUlohy()
        UiPripravit()
        adresarexe = BinDir
        Dim u = Uloha("U1", "NOVAULOHA")
        ' řada průtoků ve složce pro sdílená data (po optimalizaci) slouží výpočtu a v úloze nezůstane
        Directory.CreateDirectory(Path.Combine(adresardata, "SHARED"))
        File.Move(Path.Combine(u, "radaqm.txt"), Path.Combine(adresardata, "SHARED", "radaqm.txt"))
        Hlavni.Show()
        Try
            Vybrat("U1")
            Polozka(Hlavni.MenuSim, "Simulace").PerformClick()
            Assert.True(File.Exists(Path.Combine(u, "prfvscas.txt")))
            Assert.False(File.Exists(Path.Combine(u, "radaqm.txt")))
            Assert.False(File.Exists(Path.Combine(u, "err.txt")))
            Assert.Equal("SIMULACE", Info(u, "STAV"))
            Assert.NotEqual("01.01.2026 00:00:00", Info(u, "DATUM"))
            Assert.Equal("1", Info(u, "ULOHA_ID"))
            Assert.Equal("Simulovano", Hlavni.TxtUlohaStav.Text)

            Polozka(Hlavni.MenuSim, "Statistiky").PerformClick()
            Assert.True(File.Exists(Path.Combine(u, "grafprf.txt")))
            Assert.EndsWith("PRGSTATG [1/1] konec zpracování", File.ReadAllLines(Path.Combine(u, "log.txt")).Last())
            Assert.Equal("STATISTIKY", Info(u, "STAV"))
            Assert.Equal("U1", Hlavni.LstVarianta.SelectedItems(0).Text)

            ' ZENRAFEN: registr porovnání úlohy; řádek bez výstupního stavu stav úlohy nemění
            Polozka(Hlavni.MenuSim, "Zalozit registr porovnani").PerformClick()
            Assert.StartsWith("U1;0;", File.ReadAllLines(Path.Combine(u, "rz_ulo.txt"))(1))
            Assert.Equal("STATISTIKY", Info(u, "STAV"))
        Finally
            UiZavrit()
        End Try
    End Sub

    ' stav úlohy nedovoluje statistiky: úloha se přeskočí se zprávou; chybný vstup simulace: ERR, stav Chyba
    <Fact>
    Public Sub NepovolenyStavAChybnyVstup()
        UiPripravit()
        adresarexe = BinDir
        Dim u = Uloha("U2", "NOVAULOHA")
        File.Delete(Path.Combine(u, "prfjev.txt"))
        Hlavni.Show()
        Try
            Vybrat("U2")
            Dim zpravy As New List(Of String)
            OdpovedetMsgBox("BtnYes", zpravy)
            Polozka(Hlavni.MenuSim, "Statistiky").PerformClick()
            Assert.Contains("(nezpracováno z důvodu stavu řešení úlohy: Nova uloha)", zpravy(0))
            Assert.False(File.Exists(Path.Combine(u, "log.txt")))
            Assert.Equal("NOVAULOHA", Info(u, "STAV"))

            OdpovedetMsgBox("BtnYes", zpravy)
            Polozka(Hlavni.MenuSim, "Simulace").PerformClick()
            Assert.Contains("úloha ""U2"" (nezpracováno z důvodu chyby v průběhu výpočtu)", zpravy(1))
            Assert.Contains("(PRFJEV)", File.ReadAllText(Path.Combine(u, "err.txt")))
            Assert.Equal("ERR", Info(u, "STAV"))
            Assert.Equal("Chyba", Hlavni.TxtUlohaStav.Text)
        Finally
            UiZavrit()
        End Try
    End Sub

    ' Editace > Nadrze spustí editor se souborem úlohy; soubor WM3 se před editací nabídne aktualizovat z novější verze aplikace
    <Fact>
    Public Sub Editor_SouborUlohyAKontrolaWm3()
        Dim d = UiPripravit()
        File.Copy(Path.Combine(BinDir, "EDITOR.exe"), Path.Combine(d, "EDITOR.exe"))
        Dim u = Uloha("U3", "NOVAULOHA")
        Hlavni.Show()
        Try
            Vybrat("U3")
            Polozka(Hlavni.MenuEdit, "Nadrze").PerformClick()
            Dim zaznam = File.ReadAllLines(Path.Combine(u, "nadrz.txt.editor.txt"))
            Assert.Single(zaznam)
            Assert.EndsWith("U3\nadrz.txt", zaznam(0))
        Finally
            UiZavrit()
        End Try

        d = UiPripravit("FILE#@INFO#info.txt", "SESTAVENI#VS#Mapy####Y#N#N", "ULOHAEDIT#VS#1#Mapa##EDITOR mapa.wm3#N####N")
        File.Copy(Path.Combine(BinDir, "EDITOR.exe"), Path.Combine(d, "EDITOR.exe"))
        u = Uloha("U4", "NOVAULOHA")
        File.WriteAllText(Path.Combine(u, "mapa.wm3"), "verze 1")
        File.SetLastWriteTime(Path.Combine(u, "mapa.wm3"), Now.AddDays(-1))
        File.WriteAllText(Path.Combine(d, "mapa.wm3"), "verze 2")
        Hlavni.Show()
        Try
            Vybrat("U4")
            Dim zpravy As New List(Of String)
            OdpovedetMsgBox("BtnYes", zpravy)
            Polozka(Hlavni.MenuEdit, "Mapa").PerformClick()
            Assert.StartsWith("Je dostupná novější verze souboru projektu WebMap.", zpravy(0))
            Assert.Equal("verze 2", File.ReadAllText(Path.Combine(u, "mapa.wm3")))
            Assert.True(File.Exists(Path.Combine(u, "mapa.wm3.editor.txt")))
        Finally
            UiZavrit()
        End Try
    End Sub

    ' Nápověda > Data nadrzi ulohy (DAT NADRZ): výpis dat tabulky nádrží vybrané úlohy
    <Fact>
    Public Sub Napoveda_DataTabulkyUlohy()
        UiPripravit()
        Uloha("U5", "NOVAULOHA")
        Hlavni.Show()
        Try
            Vybrat("U5")
            Polozka(Hlavni.MenuNap, "Data nadrzi ulohy").PerformClick()
            Dim html = File.ReadAllText(Path.Combine(adresartmp, "datovymodel.html"))
            Assert.Contains("<h2><b>NADRZ</b> Nadrze [NADRZ]</h2>", html)
            Assert.Contains("<td>N1</td>", html)
            ' hledání v seznamu tabulek bere vybranou tabulku z nápovědy
            UI.My.MyProject.Forms.FrmViewHtml.WBMenuDDo.PerformClick()
            Assert.Contains("<td>N1</td>", File.ReadAllText(Path.Combine(adresartmp, "datovymodel.html")))
        Finally
            UiZavrit()
        End Try
    End Sub
End Class
