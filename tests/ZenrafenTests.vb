' ZENRAFEN spuštěný tak, jak ho spouští uživatel (bez dialogu: UI N), na úlohách zapsaných testem.
Public Class ZenrafenTests

    ''' <summary>složka úlohy: info soubor a tabulka nádrží (klíč NADRZ_ID)</summary>
    Private Shared Function Uloha(slozka As String, sestaveni As String, ParamArray radky() As String) As String
        Zapsat(Path.Combine(slozka, "nadrz.txt"), {"NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI"}.Concat(radky).ToArray())
        ' info soubor bez BOM (ZENRAFEN čte klíče řádků přes LineInput, BOM by klíč ULOHA_ID změnil)
        File.WriteAllLines(Path.Combine(slozka, "info.txt"), {"ULOHA_ID#" & Path.GetFileName(slozka), "SESTAVENI#" & sestaveni, "DATUM#01.01.2026", "STAV#1", "TEXT1#test"})
        Return slozka
    End Function

    Private Shared Function Radky(soubor As String) As String()
        Return File.ReadAllLines(soubor, Text.Encoding.Default)
    End Function

    ' N1 stejný, N2 změněný, N3 jen v hlavní úloze, N4 jen v porovnávané (je poslední ve svém souboru);
    ' charakteristika N1/101 jen v hlavní úloze, za posledním nalezeným záznamem porovnávané
    Private Shared Sub DveUlohy(koren As String, ByRef u1 As String, ByRef u2 As String, Optional sestaveni2 As String = "VS")
        u1 = Uloha(Path.Combine(koren, "hlavni"), "VS", "N1;Alfa;P1;1.5;10", "N2;Beta;P2;2;20", "N3;Gama;P3;3;30")
        u2 = Uloha(Path.Combine(koren, "varianta"), sestaveni2, "N1;Alfa;P1;1.5;10", "N2;Beta;P2;2.5;20", "N4;Delta;P4;4;40")
        Zapsat(Path.Combine(u1, "nachar.txt"), "NADRZ_ID;KOTA;OBJEM;PLOCHA;CHAR", "N1;100;1;1;A", "N1;101;2;2;A")
        Zapsat(Path.Combine(u2, "nachar.txt"), "NADRZ_ID;KOTA;OBJEM;PLOCHA;CHAR", "N1;100;1;1;A")
    End Sub

    <Fact>
    Public Sub StdCompare_VypiseZmenenyChybejiciAPridanyZaznam()
        Dim koren = NovaSlozka(), u1 As String = Nothing, u2 As String = Nothing
        DveUlohy(koren, u1, u2)
        Dim usr = Path.Combine(koren, "usr")
        ' klíčem úseků toku je USEK_ID (sloupec 2): úsek U1 je jen v hlavní úloze
        Zapsat(Path.Combine(u1, "utok.txt"), "TOK_ID;NAZEV;USEK_ID", "T1;A;U1", "T1;B;U2")
        Zapsat(Path.Combine(u2, "utok.txt"), "TOK_ID;NAZEV;USEK_ID", "T1;B;U2", "T1;C;U3")

        Assert.Equal(0, Spustit("ZENRAFEN", usr, u1, "N", "N", u2, "STD", "COMPARE", "ALL"))

        Dim r = Radky(Path.Combine(usr, "VSTOOLS", "compare.tmp"))
        Dim i = Array.FindIndex(r, Function(x) x.Contains(";N2;Beta;P2;2;20"))
        Assert.Contains(";N2;Beta;P2;2.5;20", r(i + 1))
        i = Array.FindIndex(r, Function(x) x.Contains(";N3;Gama;P3;3;30"))
        Assert.EndsWith("nenalezen", r(i + 1))
        i = Array.FindIndex(r, Function(x) x.Contains(";N4;Delta;P4;4;40"))
        Assert.EndsWith("nenalezen", r(i - 1))
        Assert.DoesNotContain(r, Function(x) x.Contains(";N1;Alfa"))
        i = Array.FindIndex(r, Function(x) x.Contains(";N1;101;2;2;A"))
        Assert.EndsWith("nenalezen", r(i + 1))
        i = Array.FindIndex(r, Function(x) x.EndsWith(";T1;A;U1"))
        Assert.EndsWith("nenalezen", r(i + 1))
        Assert.Contains(r, Function(x) x.EndsWith(": 6 (v 3 tabulkách)"))
        ' úspěšný konec: chybový soubor je smazán, log končí
        Assert.False(File.Exists(Path.Combine(u1, "err.txt")))
        Assert.EndsWith("konec zpracování", Radky(Path.Combine(u1, "log.txt")).Last())

        ' prázdný soubor nádrží porovnávané úlohy: další tabulky se porovnají
        File.WriteAllText(Path.Combine(u2, "nadrz.txt"), "")
        Assert.Equal(0, Spustit("ZENRAFEN", usr, u1, "N", "N", u2, "STD", "COMPARE", "ALL"))
        Assert.Contains(Radky(Path.Combine(usr, "VSTOOLS", "compare.tmp")), Function(x) x.Contains(";N1;101;2;2;A"))
    End Sub

    <Fact>
    Public Sub Registr_CreateCompareDelete()
        Dim koren = NovaSlozka(), u1 As String = Nothing, u2 As String = Nothing
        DveUlohy(koren, u1, u2)
        Dim usr = Path.Combine(koren, "usr")

        Assert.Equal(0, Spustit("ZENRAFEN", usr, u1, "N", "N", "X", "RZ", "CREATE", "ALL"))
        Assert.StartsWith("hlavni;0;", Radky(Path.Combine(u1, "rz_ulo.txt"))(1))
        Assert.Single(Radky(Path.Combine(u1, "rz_datnadrz.txt")))

        Assert.Equal(0, Spustit("ZENRAFEN", usr, u1, "N", "N", u2, "RZ", "COMPARE", "ALL"))
        ' řádek úlohy: ULOHA;ULOHA_TYP;DTM_POROV;ROZDIL_EX;ROZDILR;ROZDILXP;ROZDILXM;...
        Dim ulo = Radky(Path.Combine(u1, "rz_ulo.txt"))(2).Split(";"c)
        Assert.Equal({"varianta", "1"}, ulo.Take(2))
        Assert.Equal({"1", "1", "1", "2"}, ulo.Skip(3).Take(4))
        Assert.StartsWith("varianta;varianta;VS;", Radky(Path.Combine(u1, "rz_inf.txt"))(2))
        ' data: hlavní úloha (ROZDIL_TYP 0), změněný (1), chybějící jen s klíčem (2), přidaný (3)
        Dim dat = Radky(Path.Combine(u1, "rz_datnadrz.txt"))
        Assert.Contains(dat, Function(x) x.StartsWith("hlavni;0;0;N2;Beta;P2;2;20"))
        Assert.Contains(dat, Function(x) x.StartsWith("varianta;1;1;N2;Beta;P2;2.5;20"))
        Assert.Contains(dat, Function(x) x.StartsWith("varianta;1;2;N3;;"))
        Assert.Contains(dat, Function(x) x.StartsWith("varianta;1;3;N4;Delta;P4;4;40"))
        Assert.DoesNotContain(dat, Function(x) x.Contains(";N1;"))
        Assert.Contains(Radky(Path.Combine(u1, "rz_datnachar.txt")), Function(x) x.StartsWith("varianta;1;2;N1;101;;"))

        Assert.Equal(0, Spustit("ZENRAFEN", usr, u1, "N", "N", "X", "RZ", "DELETE", "ALL"))
        Assert.Empty(Directory.GetFiles(u1, "rz_*"))
        Assert.False(File.Exists(Path.Combine(u1, "err.txt")))

        ' zkratka tabulky (sloupec 6 v prg.cfg) jiná než její název (sloupec 1): kopie programu s vlastním prg.cfg (Spustit bere i celou cestu)
        Dim prg = Path.Combine(koren, "prg")
        Directory.CreateDirectory(prg)
        For Each f In Directory.GetFiles(BinDir, "*.dll").Append(Path.Combine(BinDir, "ZENRAFEN.exe"))
            File.Copy(f, Path.Combine(prg, Path.GetFileName(f)))
        Next
        File.WriteAllText(Path.Combine(prg, "prg.cfg"), File.ReadAllText(Path.Combine(BinDir, "prg.cfg")).Replace("FILE#NADRZ#", "FILE#NADRZE#"))
        Assert.Equal(0, Spustit(Path.Combine(prg, "ZENRAFEN"), usr, u1, "N", "N", "X", "RZ", "CREATE", "ALL"))
        Assert.StartsWith("ULOHA;ULOHA_TYP;ROZDIL_TYP;NADRZ_ID;", Radky(Path.Combine(u1, "rz_datnadrz.txt"))(0))
        Assert.False(File.Exists(Path.Combine(u1, "err.txt")))
    End Sub

    <Fact>
    Public Sub UlohyRuznehoSestaveni_ChybaVErrSouboru()
        Dim koren = NovaSlozka(), u1 As String = Nothing, u2 As String = Nothing
        DveUlohy(koren, u1, u2, "JINE")
        Dim usr = Path.Combine(koren, "usr")

        Spustit("ZENRAFEN", usr, u1, "N", "N", u2, "STD", "COMPARE", "ALL")

        Dim err = File.ReadAllText(Path.Combine(u1, "err.txt"), Text.Encoding.Default)
        Assert.Contains("hlavni a varianta", err)
        Assert.Contains("(VS<>JINE)", err)
        Assert.False(File.Exists(Path.Combine(usr, "VSTOOLS", "compare.tmp")))
    End Sub

End Class
