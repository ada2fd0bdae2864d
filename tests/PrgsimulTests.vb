Imports System.Globalization

' PRGSIMUL: simulace spuštěná neinteraktivně (složka N N typ KTA pořadí el. záporné) na malé úloze:
' profil P1 nad nádrží N1, pod ní P2; 12 měsíčních kroků roku 2001.
Public Class PrgsimulTests

    Private Shared ReadOnly Q1() As Double = {2, 3, 5, 4, 2, 1, 0.6, 0.4, 0.6, 1, 1.5, 2}

    Private Shared Function Uloha(Optional qmesic8 As String = "0.2") As String
        Dim d = NovaSlozka()
        Zapsat(Path.Combine(d, "prfjev.txt"), "PRF_ID;PRF_TYP;PRF_NAZEV;TOK_ID;PRF_DOL;POLOHA;USEK_ID;POZN7;RKM;POZN9;POZN10;POZN11;POZN12;PVS;KLIC",
               "P1;PRF;Horni;T1;N1;1;U1;;12;;;;;S;1", "N1;NAD;Nadrz;T1;P2;2;U1;;8;;;;;S;2", "P2;PRF;Dolni;T1;;3;U1;;3;;;;;S;3")
        Dim q As New List(Of String) From {"PRF_ID;ROK;MESIC;DEN;HODINA;Q"}
        Dim v As New List(Of String) From {"VYPAR_ID;ROK;MESIC;DEN;HODINA;VYPAR"}
        Dim p As New List(Of String) From {"POZ_ID;ROK;MESIC;DEN;HODINA;HODNOTA;OPAKOVANI"}
        For m = 1 To 12
            q.Add("P1;2001;" & m & ";;;" & Q1(m - 1).ToString(CultureInfo.InvariantCulture))
            ' v srpnu má N1 méně než P1 nad ní: záporný přítok z mezipovodí
            q.Add("N1;2001;" & m & ";;;" & If(m = 8, qmesic8, (Q1(m - 1) + 0.5).ToString(CultureInfo.InvariantCulture)))
            q.Add("P2;2001;" & m & ";;;" & (Q1(m - 1) + 0.8).ToString(CultureInfo.InvariantCulture))
            v.Add("V1;2001;" & m & ";;;" & {10, 15, 30, 60, 90, 110, 120, 100, 70, 40, 20, 10}(m - 1))
            p.Add("D1;2001;" & m & ";;;1;N") : p.Add("D2;2001;" & m & ";;;0.3;N") : p.Add("D3;2001;" & m & ";;;312;N") : p.Add("D4;2001;" & m & ";;;0.1;N")
        Next
        Zapsat(Path.Combine(d, "radaqm.txt"), q.ToArray())
        Zapsat(Path.Combine(d, "radavypar.txt"), v.ToArray())
        Zapsat(Path.Combine(d, "radapoz.txt"), p.ToArray())
        Zapsat(Path.Combine(d, "nadrz.txt"), "NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI;Q_TURB;KOTA_SPODNI;UCINNOST", "N1;Nadrz;N1;0.5;5;0.5;295;0.8")
        Zapsat(Path.Combine(d, "nachar.txt"), "NADRZ_ID;KOTA;OBJEM;PLOCHA;CHAR", "N1;300;0;0;", "N1;305;500;20;AS", "N1;310;2500;50;", "N1;315;5500;80.4;AZ", "N1;318;8000;100;")
        Zapsat(Path.Combine(d, "navypar.txt"), "NADRZ_ID;VYPAR_ID", "N1;V1")
        Zapsat(Path.Combine(d, "nakkvp.txt"), "NADRZ_ID;KRIVKA_ID", "N1;K1")
        Zapsat(Path.Combine(d, "kkvpdat.txt"), "KRIVKA_ID;KOTA;Q", "K1;300;0", "K1;305;0.2", "K1;315;1", "K1;320;3")
        Zapsat(Path.Combine(d, "naoshl.txt"), "NADRZ_ID;KOTA_OD;KOTA_DO;POKLES", "N1;300;320;0.5")
        Zapsat(Path.Combine(d, "pozdat.txt"), "POZ_ID;UZV;ZABEZP;NAZEV", "D1;POV;95;Odber", "D2;MQ;99;Minimalni prutok", "D3;KTA;97;Kota hladiny", "D4;VYP;100;Vypousteni")
        Zapsat(Path.Combine(d, "jevpoz.txt"), "PRF_ID;POZ_ID", "N1;D1", "N1;D2", "N1;D3", "P2;D4")
        Return d
    End Function

    ' spustí simulaci; vrací věty prfvscas (bez hlavičky) rozdělené na pole
    Private Shared Function Simulovat(d As String, typ As String, kta As String, zaporne As String, Optional el As String = "N") As List(Of String())
        Assert.Equal(0, Spustit("PRGSIMUL", d, d, "N", "N", typ, kta, "N", el, zaporne))
        Assert.False(File.Exists(Path.Combine(d, "err.txt")), "err.txt")
        Return Vety(Path.Combine(d, "prfvscas.txt"))
    End Function

    ' věta profilu v měsíci
    Private Shared Function Veta(v As List(Of String()), prf As String, mesic As Integer) As String()
        Return v.Single(Function(r) r(0) = prf And r(2) = CStr(mesic))
    End Function

    <Fact>
    Public Sub Simulace_BilanceNadrzeAToku()
        Dim d = Uloha()
        Dim v = Simulovat(d, "Z", "K", "N")
        Assert.Equal(36, v.Count)
        Assert.All(v, Sub(r) Assert.Equal(44, r.Length))
        Assert.Equal(48, Vety(Path.Combine(d, "pozcas.txt")).Count)

        ' změna zásoby (tis. m3) = (přítok - výpar - odběr + vypouštění - odtok) za měsíc; nádrž začíná plná (5000)
        Dim zasoba = 5000.0
        Dim ob() As Double = {0, 500, 2500, 5500, 8000}, ko() As Double = {300, 305, 310, 315, 318}
        For m = 1 To 12
            Dim r = Veta(v, "N1", m)
            Dim tis = DateTime.DaysInMonth(2001, m) * 86.4
            Dim konec = C(r(24)) * tis
            Assert.Equal(konec - zasoba, (C(r(7)) - C(r(11)) - C(r(9)) + C(r(10)) - C(r(8))) * tis, 6)
            Assert.InRange(konec, 0, 5000.000001)
            ' kóta z čáry objemů (stálé nadržení 500 + zásoba) mezi jejími body
            Dim i = Array.FindIndex(ob, Function(x) x >= 500 + konec)
            Assert.Equal(ko(i - 1) + (500 + konec - ob(i - 1)) * (ko(i) - ko(i - 1)) / (ob(i) - ob(i - 1)), C(r(25)), 6)
            Assert.True(C(r(11)) > 0)
            zasoba = konec
        Next
        ' výpar v lednu z plné nádrže (plocha 80.4 ha, 10 mm za 31 dní)
        Assert.Equal(10 / 1000 * 80.4 * 10000 / (31 * 86400), C(Veta(v, "N1", 1)(11)), 9)
        ' odtok pod plnou nádrží je MQ a přeliv nad zásobním objemem, v létě jen MQ
        Assert.Equal(0.3 + C(Veta(v, "N1", 1)(12)), C(Veta(v, "N1", 1)(8)), 9)
        Assert.Equal(0.3, C(Veta(v, "N1", 8)(8)), 9)
        ' P2: přítok = mezipovodí + odtok z N1, odtok = přítok + vypouštění D4
        For m = 1 To 12
            Dim r = Veta(v, "P2", m)
            Assert.Equal(C(r(6)) + C(Veta(v, "N1", m)(8)), C(r(7)), 9)
            Assert.Equal(C(r(7)) + 0.1, C(r(8)), 9)
        Next
        ' čára objemů začíná nad objemem nádrže: kóta její první věty, ne interpolace od nuly
        Zapsat(Path.Combine(d, "nadrz.txt"), "NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI", "N1;Nadrz;N1;0;0.3")
        Zapsat(Path.Combine(d, "nachar.txt"), "NADRZ_ID;KOTA;OBJEM;PLOCHA;CHAR", "N1;305;500;20;AS", "N1;318;8000;100;AZ")
        Assert.All(Simulovat(d, "Z", "K", "N").Where(Function(r) r(0) = "N1"), Sub(r) Assert.Equal(305, C(r(25)), 9))
    End Sub

    <Fact>
    Public Sub TypT_OdtokZNadrzePodleKonzumpcniKrivky()
        Dim v = Simulovat(Uloha(), "T", "K", "N")
        ' leden: nad plnou nádrží kóta 318 (horní bod čáry objemů), výpusť K1 mezi 315 (1) a 320 (3) dává 2.2, k tomu MQ
        Dim r = Veta(v, "N1", 1)
        Assert.Equal(2.5, C(r(8)), 9)
        Assert.Equal(0, C(r(12)), 9)
        Assert.True(C(r(24)) < C(r(31)))
    End Sub

    <Fact>
    Public Sub PoradiKTA_ChraniKotuHladinyPredOdbery()
        ' srpen: K - odběr D1 dostane vše a hladina klesne pod 312; P - hladina zůstane na 312, D1 i MQ (D2) dostanou méně;
        ' Z - podle zabezpečenosti D2 (99), D3 (97), D1 (95): MQ celé, hladina 312
        Dim d = Uloha()
        Dim k = Simulovat(d, "Z", "K", "N")
        Dim pk = Vety(Path.Combine(d, "pozcas.txt"))
        Dim p = Simulovat(d, "Z", "P", "N")
        Dim pp = Vety(Path.Combine(d, "pozcas.txt"))
        Dim z = Simulovat(d, "Z", "Z", "N")
        Dim pz = Vety(Path.Combine(d, "pozcas.txt"))
        Dim dodano = Function(poz As List(Of String()), id As String) C(poz.Single(Function(r) r(0) = id And r(3) = "8")(7))

        Assert.True(C(Veta(k, "N1", 8)(25)) < 312)
        Assert.Equal(1, dodano(pk, "D1"), 9)
        Assert.Equal(312, C(Veta(p, "N1", 8)(25)), 6)
        Assert.True(dodano(pp, "D1") < 1)
        Assert.True(dodano(pp, "D2") < 0.3)
        Assert.Equal(312, C(Veta(z, "N1", 8)(25)), 6)
        Assert.Equal(0.3, dodano(pz, "D2"), 9)
    End Sub

    <Fact>
    Public Sub IgnorovatZapornePritoky_MezipovodiNula()
        Dim d = Uloha()
        Dim r = Veta(Simulovat(d, "Z", "K", "N"), "N1", 8)
        Assert.Equal(-0.2, C(r(6)), 9)
        Assert.Equal(0.2, C(r(7)), 9)
        r = Veta(Simulovat(d, "Z", "K", "Y"), "N1", 8)
        Assert.Equal(0, C(r(6)), 9)
        Assert.Equal(0.4, C(r(7)), 9)
    End Sub

    <Fact>
    Public Sub VyrobaEnergie_ZUdajuTurbinNadrze()
        Dim d = Uloha()
        Assert.All(Simulovat(d, "Z", "K", "N"), Sub(x) Assert.Equal("", x(23)))
        Dim v = Simulovat(d, "Z", "K", "N", "Y")
        ' leden: turbínami teče MQ 0.3 (hltnost 0.5) se spádem od hladiny ke spodní vodě 295, účinnost 0.8, 31 dní
        Dim r = Veta(v, "N1", 1)
        Assert.Equal(9.81 * 0.8 * 0.3 * (C(r(25)) - 295) * 31 * 24 / 1000, C(r(23)), 6)
        Assert.Equal("", Veta(v, "P1", 1)(23))
    End Sub

    <Fact>
    Public Sub ChybnaCasovaRada_ZpravaKontrolyVErr()
        Dim d = Uloha("x")
        Assert.Equal(0, Spustit("PRGSIMUL", d, d, "N", "N", "Z", "K", "N", "N", "N"))
        Dim err = File.ReadAllText(Path.Combine(d, "err.txt"))
        Assert.Contains("Chyba v datech časové řady - chybějící nebo nenumerické hodnoty (RADAQM)", err)
        Assert.Contains("objekt N1, rok 2001, měsíc 8", err)
        Assert.False(File.Exists(Path.Combine(d, "prfvscas.txt")))
        ' chyba během výpočtu: krok a její popis
        d = Uloha()
        Zapsat(Path.Combine(d, "nadrz.txt"), "NADRZ_ID;NAZEV;PRF_ID;OBJ_STALE;OBJ_ZASOBNI;Q_TURB;KOTA_SPODNI;UCINNOST", "N1;Nadrz;N1;x;5;0.5;295;0.8")
        Assert.Equal(0, Spustit("PRGSIMUL", d, d, "N", "N", "Z", "K", "N", "N", "N"))
        Assert.Contains("""x""", File.ReadAllText(Path.Combine(d, "err.txt")))
    End Sub
End Class
