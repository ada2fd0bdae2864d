Imports UI

' UI: operace s úlohami z nabídky Úloha a tlačítek u seznamu úloh (hlavní okno v procesu testů, pod Xvfb).
<Collection("UI")>
Public Class UiUlohyTests

    ' úloha sestavení VS ve výchozí složce úloh se soubory "název=obsah"
    Private Function Uloha(nazev As String, stav As String, ParamArray soubory() As String) As String
        ' Builds the task folder under the default task store, writes its info lines and then one
        ' file per "name=content" argument; the folder path is returned so tests can read the
        ' files back.
        Dim slozka = Path.Combine(adresardata, nazev)
        ' TEXT1 holds the task name and TEXT2 a fixed text, which later tests check to see whether
        ' info lines were copied or replaced.
        UiUloha(slozka, "ULOHA_ID#1", "SESTAVENI#VS", "DATUM#01.01.2020", "STAV#" & stav, "TEXT1#" & nazev, "TEXT2#puvodni")
        ' Each argument is split at "=": "prfjev.txt=P1;NAD" writes prfjev.txt containing
        ' "P1;NAD". Only the part after the first "=" is kept, and an argument with no "=" throws
        ' because Split returns a single element.
        For Each s In soubory
            Zapsat(Path.Combine(slozka, Split(s, "=")(0)), Split(s, "=")(1))
        Next
        Return slozka
    End Function

    ''' <summary>
    ''' Clears the selection first so that exactly the named tasks end up selected, as multi-task
    ''' actions such as delete require.
    ''' </summary>
    Private Sub Vybrat(ParamArray nazvy() As String)
        Hlavni.LstVarianta.SelectedItems.Clear()
        For Each n In nazvy
            ' The ListView string indexer looks items up by key, so a name missing from the list
            ' gives Nothing and fails with a null reference.
            Hlavni.LstVarianta.Items(n).Selected = True
        Next
    End Sub

    ' FrmKopieUlohy: název (a složka úloh) a OK
    Private Sub Nazev(nazev As String, Optional uloziste As String = Nothing)
        ' Answers the name dialog, which copy, move, new and import all open. The store is chosen
        ' before the name only when one is passed, so plain copies stay in the current store.
        PriDialogu(Of FrmKopieUlohy)(Sub(f)
                                         If uloziste IsNot Nothing Then f.CmbUloziste.SelectedItem = uloziste
                                         f.TextUloha.Text = nazev
                                         f.BtnOk.PerformClick()
                                     End Sub)
    End Sub

    ' souborový dialog (Mono): cesta souboru a Uložit/Otevřít
    Private Sub Soubor(cesta As String)
        ' The file dialog is matched as a plain Form and driven through its nested controls. The
        ' first editable (DropDown) combo box takes the path, and whichever button reads "Save" or
        ' "Open" confirms, so one helper serves both export and import.
        PriDialogu(Of Form)(Sub(f)
                                Dim p = Prvky(f)
                                p.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = cesta
                                p.OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
                            End Sub)
    End Sub

    Private Function Prvky(c As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, each child followed by its descendants: a form
        ' holding panel P with combo C and button B yields P, C, B. The root itself is not
        ' included.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Prvky(x)))
    End Function

    <Fact>
    Public Sub Nova_UlohaJeVSeznamuSeStavemNovaUloha()
        UiPripravit()
        Hlavni.Show()
        Try
            ' Dialog answers are arranged before the click that opens the dialog, the same order
            ' every test here uses.
            Nazev("N1")
            Hlavni.MenuUlohaNew.PerformClick()
            Assert.Equal("N1", Hlavni.LstVarianta.SelectedItems(0).Text)
            ' Assert.Contains on the line array matches whole lines, so "STAV#NOVAULOHA" must be a
            ' line of its own.
            Dim info = File.ReadAllLines(Path.Combine(adresardata, "N1", "info.txt"))
            Assert.Contains("SESTAVENI#VS", info)
            Assert.Contains("STAV#NOVAULOHA", info)
            ' The stored code NOVAULOHA is shown to the user as "Nova uloha".
            Assert.Equal("Nova uloha", Hlavni.TxtUlohaStav.Text)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the main window open for
            ' the next UI test in the collection.
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Odmitnuti_BezVybraneUlohyAExistujiciNazev()
        UiPripravit()
        Uloha("U1", "NOVAULOHA")
        Hlavni.Show()
        Try
            Dim zpravy As New List(Of String)
            ' Both message boxes record into the same list, so index 0 is the copy refusal and
            ' index 1 the new-task refusal.
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.BtnUlohaCopy.PerformClick()
            ' The name U1 already exists, so creating it must be refused and no second folder
            ' appears.
            Nazev("U1")
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaNew.PerformClick()
            Assert.Equal("Není vybrána žádná úloha!", zpravy(0))
            Assert.Contains("již existuje", zpravy(1))
            Assert.Single(Directory.GetDirectories(adresardata))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Kopie_TabulkyDleUlohacopycompareANovyNazev()
        UiPripravit()
        ' The task has two tables and a log. After the copy, the tables must be present and the
        ' log must be absent.
        Uloha("U1", "NOVAULOHA", "prfjev.txt=P1;NAD", "radaqm.txt=P1;2000;1;;;5", "log.txt=protokol")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Nazev("U2")
            Hlavni.BtnUlohaCopy.PerformClick()
            Dim u2 = Path.Combine(adresardata, "U2")
            Assert.Equal(File.ReadAllText(Path.Combine(adresardata, "U1", "radaqm.txt")), File.ReadAllText(Path.Combine(u2, "radaqm.txt")))
            Assert.True(File.Exists(Path.Combine(u2, "prfjev.txt")))
            Assert.False(File.Exists(Path.Combine(u2, "log.txt")))
            ' The info file is carried over unchanged, so the copy keeps TEXT1 of the source task.
            Assert.Contains("TEXT1#U1", File.ReadAllLines(Path.Combine(u2, "info.txt")))
            Assert.Equal("U2", Hlavni.LstVarianta.SelectedItems(0).Text)
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Presun_DoJineSlozkyUloh()
        Dim d = UiPripravit()
        Dim jina = Path.Combine(d, "jina")
        Directory.CreateDirectory(jina)
        ' Registering a second store in the UI settings makes it selectable in the name dialog.
        Zapsat(souboruiset, "ULOZISTE#" & jina)
        Uloha("U1", "NOVAULOHA", "prfjev.txt=P1")
        Hlavni.Show()
        Try
            Vybrat("U1")
            ' Same name, different store: only the location changes.
            Nazev("U1", jina)
            Hlavni.BtnUlohaMove.PerformClick()
            Assert.False(Directory.Exists(Path.Combine(adresardata, "U1")))
            Assert.True(File.Exists(Path.Combine(jina, "U1", "prfjev.txt")))
            ' After the move, the store list and the task list both switch to the target.
            Assert.Equal(jina, Hlavni.LstUloziste.SelectedItems(0).Text)
            Assert.Equal("U1", Hlavni.LstVarianta.SelectedItems(0).Text)
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Odstraneni_VybranychUlohPoPotvrzeni()
        UiPripravit()
        Uloha("U1", "NOVAULOHA")
        Uloha("U2", "NOVAULOHA")
        Uloha("U3", "NOVAULOHA")
        Hlavni.Show()
        Try
            Vybrat("U1", "U3")
            ' The first confirmation is cancelled, so all three folders must survive before the
            ' confirmed run.
            OdpovedetMsgBox("BtnStorno")
            Hlavni.BtnUlohaDel.PerformClick()
            Assert.Equal(3, Directory.GetDirectories(adresardata).Length)
            OdpovedetMsgBox("BtnYes")
            Hlavni.BtnUlohaDel.PerformClick()
            ' Only the unselected U2 remains, both on disk and in the refreshed list.
            Assert.Equal({Path.Combine(adresardata, "U2")}, Directory.GetDirectories(adresardata))
            Assert.Equal({"U2"}, Hlavni.LstVarianta.Items.Cast(Of ListViewItem).Select(Function(p) p.Text))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Zamek_CiziZamekOdmitnutVlastniUvolnenPriZavreni()
        UiPripravit()
        ' UI settings with UILOCKS#A, under which activating a task writes a lock file into it.
        Zapsat(souboruicfg, "UIMODE#", "UIADMIN#N", "UILOCKS#A", "UISTARTDLG#N")
        Dim zamek1 = Path.Combine(Uloha("U1", "NOVAULOHA"), "lock.txt")
        ' U2 starts with a lock file owned by another user, which activation must refuse and leave
        ' in place.
        Dim zamek2 = Path.Combine(Uloha("U2", "NOVAULOHA", "lock.txt=jiny@PC"), "lock.txt")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Hlavni.BtnUlohaAkt.PerformClick()
            ' The own lock records the current user and machine as "user@machine".
            Assert.Equal(Environment.UserName & "@" & Environment.MachineName, File.ReadAllText(zamek1))
            Assert.Equal("A", aktivace)
            Vybrat("U2")
            Hlavni.MenuUlohaAkt.PerformClick()
            Assert.Equal("L", aktivace)
            Assert.Equal("jiny@PC", File.ReadAllText(zamek2).Trim())
            ' The refusal reason, including the owner read from the lock file, is shown in the
            ' activation button's tooltip.
            Assert.Equal("Úloha je uzamčena uživatelem jiny@PC", Hlavni.ToolTip.GetToolTip(Hlavni.BtnUlohaAkt).Trim())
        Finally
            UiZavrit()
        End Try
        ' Checked after closing, because the own lock is released on close while the foreign lock
        ' must stay.
        Assert.False(File.Exists(zamek1))
        Assert.True(File.Exists(zamek2))
    End Sub

    <Fact>
    Public Sub ExportImport_StejneSouboryBezZamku()
        Dim d = UiPripravit()
        ' The lock file is included in the source so the test can show that import does not bring
        ' it back.
        Dim u1 = Uloha("U1", "NOVAULOHA", "prfjev.txt=P1;NAD", "log.txt=protokol", "lock.txt=jiny@PC")
        Dim zip = Path.Combine(d, "U1.zip")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Soubor(zip)
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuUlohaExpimpExp.PerformClick()
            ' Import asks first for the archive and then for the new task name, so the answers are
            ' arranged in that order.
            Soubor(zip)
            Nazev("U1b")
            Hlavni.MenuUlohaExpimpImp.PerformClick()
            Dim u1b = Path.Combine(adresardata, "U1b")
            ' Unlike a copy, export and import carry the log along with the info file and tables.
            For Each f In {"info.txt", "prfjev.txt", "log.txt"}
                Assert.Equal(File.ReadAllText(Path.Combine(u1, f)), File.ReadAllText(Path.Combine(u1b, f)))
            Next
            Assert.False(File.Exists(Path.Combine(u1b, "lock.txt")))
            Assert.Equal("U1b", Hlavni.LstVarianta.SelectedItems(0).Text)
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub AktualizacniSada_SouboryATextyJenPriPovolenemStavu()
        Dim d = UiPripravit()
        ' U1 supplies the new tank data and U2 receives it, while U3's HOTOVO state is one that
        ' must refuse the update.
        Uloha("U1", "NOVAULOHA", "nadrz.txt=nova data")
        Dim u2 = Uloha("U2", "NOVAULOHA", "nadrz.txt=stara data")
        Uloha("U3", "HOTOVO")
        Dim zip = Path.Combine(d, "upd.zip")
        Hlavni.Show()
        Try
            Vybrat("U1")
            ' In the file picker, nadrz.txt is checked and the second text line becomes "[TEXT2]
            ' @novy text". Setting Tag to "OK" before Close marks the dialog as accepted.
            PriDialogu(Of FrmFiles)(Sub(f)
                                        f.ChkLstBoxFiles.SetItemChecked(f.ChkLstBoxFiles.Items.IndexOf("nadrz.txt"), True)
                                        f.LstBoxText.Items(1) = "[TEXT2] @novy text"
                                        f.Tag = "OK"
                                        f.Close()
                                    End Sub)
            Soubor(zip)
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuUlohaExpimpUpdExp.PerformClick()

            Vybrat("U2")
            Soubor(zip)
            ' On import the file list is accepted as it is.
            PriDialogu(Of FrmFiles)(Sub(f)
                                        f.Tag = "OK"
                                        f.Close()
                                    End Sub)
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuUlohaExpimpUpdImp.PerformClick()
            Assert.Equal("nova data", File.ReadAllText(Path.Combine(u2, "nadrz.txt")).Trim())
            Assert.Contains("TEXT2#novy text", File.ReadAllLines(Path.Combine(u2, "info.txt")))
            ' Only the selected text line changes, so TEXT1 keeps U2's own name.
            Assert.Contains("TEXT1#U2", File.ReadAllLines(Path.Combine(u2, "info.txt")))

            Vybrat("U3")
            Dim zpravy As New List(Of String)
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaExpimpUpdImp.PerformClick()
            ' For a task in a state that does not allow it, the update is refused with a message.
            Assert.Contains("nelze aktualizační sadu načíst", zpravy(0))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Kontrola_ChybejiciPovinnaTabulka()
        UiPripravit()
        Uloha("U1", "NOVAULOHA", "prfjev.txt=P1;NAD")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Dim zpravy As New List(Of String)
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaCheck.PerformClick()
            ' Only the missing radaqm table is reported, in the form "NAME (file)" after a line
            ' break; prfjev, which is present, is not listed.
            Assert.Contains("chybí povinné tabulky:" & vbCrLf & "RADAQM (radaqm.txt)", zpravy(0))
            Assert.DoesNotContain("PRFJEV", zpravy(0))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub SdilenaSlozka_OptimalizaceAOdstraneniVraciSoubory()
        UiPripravit()
        ' Both tasks have identical radaqm and nadrz tables and different prfjev tables, so the
        ' test shows which identical tables the optimisation moves into SHARED.
        Dim u1 = Uloha("U1", "NOVAULOHA", "prfjev.txt=P1", "radaqm.txt=P1;2000;1;;;5", "nadrz.txt=N")
        Dim u2 = Uloha("U2", "NOVAULOHA", "prfjev.txt=P2", "radaqm.txt=P1;2000;1;;;5", "nadrz.txt=N")
        Dim sdilena = Path.Combine(adresardata, "SHARED")
        Hlavni.Show()
        Try
            Dim zpravy As New List(Of String)
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaUCreateSF.PerformClick()
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaUOptSF.PerformClick()
            Assert.True(File.Exists(Path.Combine(sdilena, "radaqm.txt")))
            Assert.False(File.Exists(Path.Combine(u1, "radaqm.txt")))
            Assert.True(File.Exists(Path.Combine(u2, "nadrz.txt")))
            Assert.True(File.Exists(Path.Combine(u2, "prfjev.txt")))

            Vybrat("U1")
            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaCheck.PerformClick()
            ' Index 2, because the create and optimise confirmations filled indexes 0 and 1. The
            ' check accepts the table held in the shared folder.
            Assert.Contains("obsahuje všechny povinné tabulky", zpravy(2))

            OdpovedetMsgBox("BtnYes", zpravy)
            Hlavni.MenuUlohaUDelSF.PerformClick()
            ' Deleting the shared folder puts its tables back into every task that used them.
            Assert.False(Directory.Exists(sdilena))
            Assert.Equal("P1;2000;1;;;5", File.ReadAllText(Path.Combine(u2, "radaqm.txt")).Trim())
            Assert.True(File.Exists(Path.Combine(u1, "radaqm.txt")))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Protokol_ZobrazeniAExport()
        Dim d = UiPripravit()
        Uloha("U1", "NOVAULOHA", "log.txt=radek protokolu")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Hlavni.BtnUlohaLog.PerformClick()
            ' Single also asserts that the log viewer was opened exactly once.
            Dim okno = Application.OpenForms.OfType(Of DLLTOOLS.FrmFileView).Single()
            Assert.Contains("radek protokolu", okno.Controls.Find("TextView", True)(0).Text)
            Soubor(Path.Combine(d, "U1_log.txt"))
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuUlohaExpimpLog.PerformClick()
            Assert.Equal("radek protokolu", File.ReadAllText(Path.Combine(d, "U1_log.txt")).Trim())
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Admin_ExportPrgCfgAImportUiCfg()
        Dim d = UiPripravit()
        Dim cil = Path.Combine(d, "export_prg.cfg")
        Dim zdroj = Path.Combine(d, "import_ui.cfg")
        Zapsat(zdroj, "UIMODE#", "UIADMIN#Y", "UILOCKS#Y")
        Hlavni.Show()
        Try
            Soubor(cil)
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuAdminCfgFilesPrgExp.PerformClick()
            ' The exported program configuration is a byte-for-byte text copy of the active one.
            Assert.Equal(File.ReadAllText(souborprgcfg), File.ReadAllText(cil))
            Soubor(zdroj)
            OdpovedetMsgBox("BtnYes")
            Hlavni.MenuAdminCfgFilesUiImp.PerformClick()
            ' Importing replaces the UI configuration with the chosen file.
            Assert.Equal(File.ReadAllText(zdroj), File.ReadAllText(souboruicfg))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Posta_ArchivUlohyPredanPostovnimuKlientovi()
        UiPripravit()
        Uloha("U1", "NOVAULOHA", "prfjev.txt=P1")
        Hlavni.Show()
        Try
            Vybrat("U1")
            Hlavni.MenuUlohaMail.PerformClick()
            Dim zip = Path.Combine(adresartmp, "U1.zip")
            Using archiv = Compression.ZipFile.OpenRead(zip)
                ' Entry names are sorted so the check does not depend on their order in the
                ' archive. The lock, log and other files must not be present.
                Assert.Equal({"info.txt", "prfjev.txt"}, archiv.Entries.Select(Function(z) z.Name).OrderBy(Function(z) z))
            End Using
            ' A mail description file is written next to the archive, listing it as the
            ' attachment.
            Assert.Contains("ATTACHMENT#" & adresartmp & "\U1.zip", File.ReadAllLines(zip & ".mail.txt"))
        Finally
            UiZavrit()
        End Try
    End Sub

    <Fact>
    Public Sub Sestaveni_ZmenaVInfuAUlohaMimoSeznam()
        UiPripravit()
        ' Appends a second build definition B so that the build selection box has another choice.
        File.AppendAllLines(souborprgcfg, {"SESTAVENI#B#Jine sestaveni##1.0#N#N#N#N#"})
        Dim u1 = Uloha("U1", "NOVAULOHA")
        Hlavni.Show()
        Try
            Vybrat("U1")
            PriDialogu(Of DLLTOOLS.FrmMsgBox)(Sub(f)
                                                  CType(f.Controls.Find("CmbMsg", True)(0), ComboBox).SelectedItem = "B"
                                                  CType(f.Controls.Find("BtnYes", True)(0), Button).PerformClick()
                                              End Sub)
            Hlavni.MenuUlohaSestaveni.PerformClick()
            Assert.Contains("SESTAVENI#B", File.ReadAllLines(Path.Combine(u1, "info.txt")))
            ' Once the task's build is switched to B, the task drops out of the list and the list
            ' is left empty.
            Assert.Equal(0, Hlavni.LstVarianta.Items.Count)
        Finally
            UiZavrit()
        End Try
    End Sub
End Class
