Imports UI

' Pomocné funkce testů UI: UI běží v procesu testů (výchozí instance formulářů), soubory v dočasné složce.
Public Module UiHelpers

    ''' <summary>výchozí instance FrmMain (tu používá ModulePublic)</summary>
    Public ReadOnly Property Hlavni As FrmMain
        Get
            Return UI.My.MyProject.Forms.FrmMain
        End Get
    End Property

    ''' <summary>
    ''' Nová složka aplikace: prg.cfg (zadané řádky bez BOM, který LineInput pod Mono nepřeskočí, jinak prg.cfg repozitáře), uživatelská složka, výchozí složka úloh data\.
    ''' Nastaví cesty ModulePublic na ni; vrací ji.
    ''' </summary>
    Public Function UiPripravit(ParamArray prgcfg() As String) As String
        Dim d = NovaSlozka()
        If prgcfg.Length = 0 Then File.Copy(Path.Combine(Koren, "prg.cfg"), Path.Combine(d, "prg.cfg")) Else File.WriteAllLines(Path.Combine(d, "prg.cfg"), prgcfg)
        Directory.CreateDirectory(Path.Combine(d, "usr"))
        Directory.CreateDirectory(Path.Combine(d, "data"))
        adresarexe = d
        adresarusr = Path.Combine(d, "usr")
        adresartmp = Path.Combine(d, "tmp")
        adresardata = Path.Combine(d, "data")
        souborprgcfg = Path.Combine(d, "prg.cfg")
        souboruicfg = Path.Combine(d, "usr", "ui.cfg")
        souboruiset = Path.Combine(d, "usr", "uiset.cfg")
        Return d
    End Function

    ''' <summary>úloha: složka s info souborem (KEY#hodnota)</summary>
    Public Sub UiUloha(slozka As String, ParamArray info() As String)
        Zapsat(Path.Combine(slozka, "info.txt"), info)
    End Sub

    ''' <summary>zavře hlavní okno (uloží info a nastavení) a zruší výchozí instance ostatních formulářů</summary>
    Public Sub UiZavrit()
        Hlavni.Close()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        UI.My.MyProject.Forms.FrmMain = Nothing
        UI.My.MyProject.Forms.FrmSplash = Nothing
        UI.My.MyProject.Forms.FrmUvod = Nothing
        UI.My.MyProject.Forms.FrmConfig = Nothing
    End Sub

    ''' <summary>
    ''' Až se otevře modální dialog typu T, provede s ním akci (časovač běží ve smyčce zpráv dialogu); vrací časovač.
    ''' </summary>
    Public Function PriDialogu(Of T As Form)(akce As Action(Of T)) As Timer
        Dim casovac As New Timer With {.Interval = 50}
        AddHandler casovac.Tick, Sub()
                                     For Each f In Application.OpenForms.OfType(Of T)()
                                         If f.Modal And f.Visible Then
                                             casovac.Stop()
                                             akce(f)
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        casovac.Start()
        Return casovac
    End Function

    ''' <summary>
    ''' Odpoví na příští FrmMsgBox tlačítkem (BtnYes, BtnNe, BtnStorno); do zpravy zapíše její text.
    ''' </summary>
    Public Sub OdpovedetMsgBox(tlacitko As String, Optional zprava As List(Of String) = Nothing)
        PriDialogu(Of DLLTOOLS.FrmMsgBox)(Sub(f)
                                               If zprava IsNot Nothing Then zprava.Add(f.Controls.Find("LblMsg", True)(0).Text)
                                               CType(f.Controls.Find(tlacitko, True)(0), Button).PerformClick()
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Vyvolá událost prvku jeho chráněnou metodou On… (např. "OnClick" u Label, "OnKeyPress" u formuláře,
    ''' "OnCellDoubleClick" u DataGridView), tedy i obslužné procedury připojené Handles/AddHandler.
    ''' </summary>
    Public Sub Udalost(prvek As Object, metoda As String, e As EventArgs)
        prvek.GetType().GetMethod(metoda, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(prvek, {e})
    End Sub
End Module
