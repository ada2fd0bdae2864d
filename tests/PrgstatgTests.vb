Imports System.Globalization

' PRGSTATG: statistiky spuštěné neinteraktivně (složka N N a 17 parametrů výběru analýz) na výsledcích PRGSIMUL:
' profil P1 nad nádrží N1; 24 měsíčních kroků let 2001-2002, přirozený průtok P1 = 1, 2, … 24 m3/s.
Public Class PrgstatgTests

    Private Shared Function Uloha() As String
        Dim d = NovaSlozka()
        Zapsat(Path.Combine(d, "prfjev.txt"), "PRF_ID;PRF_TYP;PRF_NAZEV;TOK_ID;PRF_DOL;POLOHA;USEK_ID;POZN7;RKM;POZN9;POZN10;POZN11;POZN12;PVS;KLIC",
               "P1;PRF;Horni;T1;N1;1;U1;;12;;;;;S;1", "N1;NAD;Nadrz;T1;;2;U1;;8;;;;;S;2")
        ' minimální průtok pod nádrží (turbínami) 0.01 * krok m3/s
        Dim q As New List(Of String) From {"PRF_ID;ROK;MESIC;DEN;HODINA;Q"}
        Dim p As New List(Of String) From {"POZ_ID;ROK;MESIC;DEN;HODINA;HODNOTA;OPAKOVANI"}
        For t = 1 To 24
            Dim datum = (2000 + (t + 11) \ 12) & ";" & ((t - 1) Mod 12 + 1) & ";;;"
            q.Add("P1;" & datum & t) : q.Add("N1;" & datum & t & ".5") : p.Add("D1;" & datum & (t / 100).ToString(CultureInfo.InvariantCulture) & ";N")
        Next
        Zapsat(Path.Combine(d, "radaqm.txt"), q.ToArray())
        Zapsat(Path.Combine(d, "radapoz.txt"), p.ToArray())
        Zapsat(Path.Combine(d, "pozdat.txt"), "POZ_ID;UZV;ZABEZP;NAZEV", "D1;MQ;99;Minimalni prutok")
        Zapsat(Path.Combine(d, "jevpoz.txt"), "PRF_ID;POZ_ID", "N1;D1")
        Zapsat(Path.Combine(d, "nadrz.txt"), "NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI;Q_TURB;KOTA_SPODNI;UCINNOST", "N1;Nadrz;N1;0.5;5;0.5;295;0.8")
        Zapsat(Path.Combine(d, "nachar.txt"), "NADRZ_ID;KOTA;OBJEM;PLOCHA;CHAR", "N1;300.5;0;0;", "N1;305.5;500;20;AS", "N1;310.5;2500;50;", "N1;315.5;5500;80;AZ", "N1;318.5;8000;100;")
        ' jakost: koncentrace v profilech (KLIC řadí P1 před N1) a pozorování v P1
        Zapsat(Path.Combine(d, "prfcasj.txt"), "PRF_ID;ROK;MESIC;DEN;HODINA;Q;S6;L7;VSTUP;L9;ODBOURANI;L11;KONC",
               "P1;2001;1;;;1;;1;2;1;4;1;6", "P1;2001;2;;;1;;1;4;1;2;1;8", "N1;2001;1;;;1;;1;1;1;1;1;2.5", "N1;2001;2;;;1;;1;1;1;1;1;3.5")
        Zapsat(Path.Combine(d, "jakpoz.txt"), "MISTO_ID;UKAZATEL;ROK;MESIC;DEN;HODNOTA",
               "P1;NO3;2001;1;15;2.5", "P1;NO3;2001;5;15;10.5", "P1;NO3;2002;1;15;4", "P1;NO3;2002;7;15;1.5")
        Return d
    End Function

    ' hodnota (sloupec 6, u jakosti 7) jediné věty výstupu, která začíná danými poli
    Private Shared Function Hodnota(v As List(Of String()), sloupec As Integer, ParamArray pole() As String) As Double
        Return C(v.Single(Function(r) r.Take(pole.Length).SequenceEqual(pole))(sloupec))
    End Function

    <Fact>
    Public Sub SimulaceAStatistiky_CaryPrekroceniObjemyEnergieHladinyAJakost()
        Dim d = Uloha()
        Assert.Equal(0, Spustit("PRGSIMUL", d, d, "N", "N", "Z", "K", "N", "Y", "N"))
        Assert.Equal(0, Spustit("PRGSTATG", d, d, "N", "N", "Y", "N", "5", "N", "Y", "Y" & New String("N"c, 17), "N", "Y", "Y", "Y", "N", "N", "N", "Y", "N", "NO3", "Y"))
        Assert.False(File.Exists(Path.Combine(d, "err.txt")), "err.txt")
        Dim sim = Vety(Path.Combine(d, "prfvscas.txt")).Where(Function(r) r(0) = "N1").ToList()
        Dim g = Vety(Path.Combine(d, "grafprf.txt"))

        ' body čar překročení: poloha (m-0.3)/(n+0.4), lineárně mezi pořadími; za měsíc n = 2 (leden 13 a 1), poloha 1. pořadí 29 %
        Assert.Equal(23.48, Hodnota(g, 6, "PQ", "P1", "R", "QN", "5.000"), 6)
        Assert.Equal(12.5, Hodnota(g, 6, "PQ", "P1", "R", "QN", "50.000"), 6)
        Assert.Equal(7.0, Hodnota(g, 6, "PQ", "P1", "M01", "QN", "50.000"), 6)
        ' sezóna (duben až září): jen průtoky 4-9 a 16-21, medián mezi 16 a 9
        Assert.Equal(12.5, Hodnota(g, 6, "PQ", "P1", "L", "QN", "50.000"), 6)
        Assert.Empty(g.Where(Function(r) r(0) = "PQ" And r(2) = "M01" And r(4) = "25.000"))

        ' nevyužité objemy: nejmenší objem nádrže v každém měsíci (12 vět); výroba energie: průměr, minimum, maximum
        Assert.Equal(12, g.Where(Function(r) r(0) = "MZANA").Count)
        Assert.DoesNotContain(g, Function(r) r(0) = "")
        Assert.Equal(12, g.Where(Function(r) r(0) = "MVEL").Count \ 3)
        For m = 1 To 12
            Dim mesic = sim.Where(Function(r) r(2) = CStr(m)).ToList()
            Assert.Equal(mesic.Min(Function(r) C(r(24))), Hodnota(g, 6, "MZANA", "N1", "R", "MINOBJEM", CStr(m)), 9)
            Assert.Equal(mesic.Average(Function(r) C(r(23))), Hodnota(g, 6, "MVEL", "N1", "R", "PRUMER", CStr(m)), 3)
            Assert.Equal(mesic.Min(Function(r) C(r(23))), Hodnota(g, 6, "MVEL", "N1", "R", "MINIMUM", CStr(m)), 3)
            Assert.Equal(mesic.Max(Function(r) C(r(23))), Hodnota(g, 6, "MVEL", "N1", "R", "MAXIMUM", CStr(m)), 3)
        Next

        ' histogram hladin: třídy mezi kótami stálého nadržení (0.5 mil. m3) a plné nádrže, medián; časová řada s datem
        Dim h = g.Where(Function(r) r(0) = "HKOTA").ToList()
        Assert.Equal("305.500 až 307.500", h.Single(Function(r) r(6) = "1")(7))
        Assert.Equal(24, h.Where(Function(r) r(3) = "").Sum(Function(r) CInt(r(5))))
        Dim kota = sim.Select(Function(r) C(r(25))).OrderBy(Function(x) x).ToList()
        Assert.Equal((kota(11) + kota(12)) / 2, Hodnota(g, 6, "HKOTA", "N1", "R", "MEDIAN"), 3)
        Assert.Equal(13.0, Hodnota(g, 6, "CVS", "P1", "R", "QN", "13", "01.2002"), 6)

        ' jakost: podélný profil pro oba profily, statistika pozorování (počet, průměr, medián)
        Dim j = Vety(Path.Combine(d, "grafjtok.txt"))
        Assert.Equal(7.0, Hodnota(j, 7, "JPPJ", "T1", "NO3", "R", "KONC", "12"), 6)
        Assert.Equal(3.0, Hodnota(j, 7, "JPPJ", "T1", "NO3", "R", "KONC", "8"), 6)
        Dim s = Vety(Path.Combine(d, "statjprf.txt"))
        Assert.Equal(4.0, Hodnota(s, 5, "POCET", "P1", "NO3"), 6)
        Assert.Equal(4.625, Hodnota(s, 5, "PRUMER", "P1", "NO3"), 6)
        Assert.Equal(3.25, Hodnota(s, 5, "MEDIAN", "P1", "NO3"), 6)
    End Sub

    <Fact>
    Public Sub PravdepodobnostniPoleHladinSezonaANevyuziteObjemy_ZadanaData()
        ' nádrž N1, leden sedmi let: objem 7 až 1, kóta 307 až 301; věta k leží na k/7 (14.3 %, 28.6 % …)
        ' únor N1: objem 5 (N) a 4 ve vyřazené (Y) poslední větě; profil P1 (ne nádrž) roku 2001: QN = měsíc
        Dim d = NovaSlozka()
        Dim v As New List(Of String) From {File.ReadAllLines(Path.Combine(BinDir, "prg.cfg")).Single(Function(r) r.StartsWith("FILE#PRFVSCAS#")).Split("#"c)(3)}
        For k = 1 To 21
            Dim r = Enumerable.Repeat("-1", 44).ToArray()
            r(0) = "N1" : r(1) = CStr(2000 + k) : r(2) = "1" : r(24) = CStr(8 - k) : r(25) = CStr(308 - k) : r(33) = "N"
            If k > 7 Then r(2) = "2" : r(24) = CStr(13 - k) : r(33) = If(k = 8, "N", "Y")
            If k > 9 Then r(0) = "P1" : r(1) = "2001" : r(2) = CStr(k - 9) : r(5) = CStr(k - 9)
            v.Add(String.Join(";", r))
        Next
        Zapsat(Path.Combine(d, "prfvscas.txt"), v.ToArray())
        Assert.Equal(0, Spustit("PRGSTATG", d, d, "N", "N", "Y", "YN", "N", "N", "N", "N", "N", "N", "Y", "N", "N", "N", "N", "N", "N", "X", "N"))
        Dim g = Vety(Path.Combine(d, "grafprf.txt"))
        ' sezóna (duben až září) profilu P1, který nezačíná větou 0: medián mezi 7 a 6
        Assert.Equal(6.5, Hodnota(g, 6, "PQ", "P1", "L", "QN", "50.000"), 6)
        Assert.Equal(5.0, Hodnota(g, 6, "MZANA", "N1", "R", "MINOBJEM", "2"), 6)
        Assert.Equal(305.2, Hodnota(g, 6, "PKOTA", "N1", "R", "P40"), 6)
        ' 60 % leží mezi větami 4 (57.1 %, 304) a 5 (71.4 %, 303)
        Assert.Equal(303.8, Hodnota(g, 6, "PKOTA", "N1", "R", "P60"), 6)
    End Sub

    <Fact>
    Public Sub ChybejiciTabulkaAChybnyParametr_ZpravaVErr()
        Dim d = Uloha()
        Dim err = Path.Combine(d, "err.txt")
        ' bez simulace chybí prfvscas: výstupy se nezaloží
        Assert.Equal(0, Spustit("PRGSTATG", d, d, "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "Y", "N", "N", "N", "N", "N", "N", "X", "N"))
        Assert.Contains("Chyba při načítání souboru (PRFVSCAS)", File.ReadAllText(err))
        Assert.False(File.Exists(Path.Combine(d, "grafprf.txt")))
        Assert.Contains("výpočet skončil chybou", File.ReadAllText(Path.Combine(d, "log.txt")))
        ' pravděpodobnostní pole hladin zná jen YC/YP/YM/YN/N
        Assert.Equal(0, Spustit("PRGSTATG", d, d, "N", "N", "N", "YX", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "X", "N"))
        Assert.Contains("Chybné parametry volání programu", File.ReadAllText(err))
    End Sub
End Class
