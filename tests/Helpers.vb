' Testy běží jeden po druhém: testy UI sdílejí výchozí instance formulářů.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Pomocné funkce testů: cesty k sestavení a spuštění programu tak, jak ho spouští uživatel (mono, MONO_IOMAP=all).
Public Module Helpers

    ''' <summary>kořen repozitáře (složka s VSTOOLS.slnx)</summary>
    Public ReadOnly Property Koren As String
        Get
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(d.FullName, "VSTOOLS.slnx"))
                d = d.Parent
            End While
            Return d.FullName
        End Get
    End Property

    ''' <summary>společná výstupní složka programů</summary>
    Public ReadOnly Property BinDir As String
        Get
            Return Path.Combine(Koren, "bin")
        End Get
    End Property

    ''' <summary>nová prázdná dočasná složka</summary>
    Public Function NovaSlozka() As String
        Dim d = Path.Combine(Path.GetTempPath(), "vstools-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Spustí bin/&lt;program&gt;.exe pod mono s argumenty; uživatelská data (ApplicationData) jdou do slozkaUzivatele.
    ''' Vrací návratový kód; po 120 s proces ukončí a vrací -999. Chybový výstup neúspěšného běhu připíše do vstools-stderr.log
    ''' v dočasné složce. Pád samotného mono (kód 1, zřídka pod Xvfb) se zkusí ještě jednou.
    ''' </summary>
    Public Function Spustit(program As String, slozkaUzivatele As String, ParamArray args() As String) As Integer
        Dim psi As New ProcessStartInfo("mono")
        psi.Arguments = """" & Path.Combine(BinDir, program & ".exe") & """"
        For Each a In args
            psi.Arguments &= " """ & a & """"
        Next
        psi.UseShellExecute = False
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = slozkaUzivatele
        psi.RedirectStandardError = True
        For pokus = 1 To 2
            Using p = Process.Start(psi)
                Dim chyby = p.StandardError.ReadToEndAsync()
                If Not p.WaitForExit(120000) Then
                    p.Kill()
                    Return -999
                End If
                If p.ExitCode <> 0 Then File.AppendAllText(Path.Combine(Path.GetTempPath(), "vstools-stderr.log"), psi.Arguments & vbLf & chyby.Result & vbLf)
                If p.ExitCode <> 1 Or pokus = 2 Then Return p.ExitCode
            End Using
        Next
        Return -1
    End Function

    ''' <summary>zapíše textový soubor (řádky CRLF, bez značky BOM) a vytvoří jeho složku</summary>
    Public Sub Zapsat(soubor As String, ParamArray radky() As String)
        Directory.CreateDirectory(Path.GetDirectoryName(soubor))
        File.WriteAllText(soubor, String.Join(vbCrLf, radky) & vbCrLf)
    End Sub

    ''' <summary>věty tabulky (bez hlavičky) rozdělené na pole</summary>
    Public Function Vety(soubor As String) As List(Of String())
        Return File.ReadAllLines(soubor).Skip(1).Select(Function(r) r.Split(";"c)).ToList()
    End Function

    ''' <summary>číslo zapsané s desetinnou tečkou</summary>
    Public Function C(x As String) As Double
        Return Double.Parse(x, Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
