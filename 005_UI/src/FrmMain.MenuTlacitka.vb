' Event handlers of the main form that turn menu clicks, button clicks, list selections and text
' changes into calls to worker routines of the form, such as vypisDatovehoModelu, ulohaExpImpCopy,
' ulohyRefresh, infoUloha and ulohaAktivace. The data-model handlers pass no arguments: they set
' four shared form fields first, and the display routine reads its mode from those fields. The
' config and log handlers copy files between a path picked in a file dialog and fixed paths held
' in form fields. Each of them reports success or failure through FrmMsgBox.zprava, using an error
' label that only the failure path reaches. The network-settings handler builds a caspol command
' line from three user inputs and runs it only after the user confirms it.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------
    '- Menu [Admin] 
    '- Zobrazení datového modelu DB
    '---------------------------------------------------------------------
    Private Sub MenuAdminDMT_Click(sender As Object, e As EventArgs) Handles MenuAdminDMT.Click
        ' vypisDatovehoModelu takes no parameters, so all four fields must be set before the call.
        ' Only vmTYP differs between the four data-model handlers: "T" here, then "C", "S" and
        ' "D".
        vmTYP = "T"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    ''' <summary>
    ''' Same setup as the handler above, but with vmTYP set to "C".
    ''' </summary>
    Private Sub MenuAdminDMC_Click(sender As Object, e As EventArgs) Handles MenuAdminDMC.Click
        vmTYP = "C"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    ''' <summary>
    ''' Same setup again, with vmTYP set to "S".
    ''' </summary>
    Private Sub MenuAdminDMS_Click(sender As Object, e As EventArgs) Handles MenuAdminDMS.Click
        vmTYP = "S"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    '---------------------------------------------------------------------
    '- Lista [Varianty úloh] 
    '- Přizpůsobení šířky sloupce u listview
    '- Zobrazení dat daného seznamu úloh + info o vybrané variantě
    '---------------------------------------------------------------------
    Private Sub LstVarianta_Resize(sender As Object, e As EventArgs) Handles LstVarianta.Resize
        ' Keeps the single column 20 pixels narrower than the list, so it follows every resize;
        ' for example, a list 300 wide gets a column 280 wide.
        LstVariantaC1.Width = LstVarianta.Width - 20
    End Sub
    ''' <summary>
    ''' Declared Public, so other code of the form can call it directly as well as through the
    ''' selection event.
    ''' </summary>
    Public Sub LstVarianta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstVarianta.SelectedIndexChanged
        'uloz aktualni hodnoty
        infoNacist(True)
        ' SelectedItems(0) would raise an error with no selection, so the scroll-into-view and
        ' focus steps run only when an item is selected.
        If LstVarianta.SelectedItems.Count > 0 Then
            LstVarianta.SelectedItems(0).EnsureVisible() : LstVarianta.Focus()
        End If
    End Sub

    '---------------------------------------------------------------------
    '- Lista [Úložiště] 
    '- Přizpůsobení šířky sloupce u listview
    '---------------------------------------------------------------------
    Private Sub LstUloziste_Resize(sender As Object, e As EventArgs) Handles LstUloziste.Resize
        LstUlozisteC1.Width = LstUloziste.Width - 20
    End Sub
    Private Sub LstUloziste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstUloziste.SelectedIndexChanged
        ' Returns before any refresh while the form is minimized or hidden from the taskbar, so no
        ' task reload or focus change happens in that state.
        If (Me.WindowState = FormWindowState.Minimized) Or Not (Me.ShowInTaskbar) Then Exit Sub
        ' The Tag of LstVarianta serves as a flag: "NOREFRESH" suppresses the reload. A Tag of
        ' Nothing compares as unequal under late binding, so the reload happens. Nothing is passed
        ' as the variant name here, unlike the refresh button, which passes the selected variant's
        ' text.
        If LstVarianta.Tag <> "NOREFRESH" Then ulohyRefresh(Nothing)
        If LstUloziste.SelectedItems.Count > 0 Then
            LstUloziste.SelectedItems(0).EnsureVisible() : LstUloziste.Focus()
        End If
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] 
    '- Zobrazení datového modelu DB
    '---------------------------------------------------------------------
    Private Sub MenuAdminDAT_Click(sender As Object, e As EventArgs) Handles MenuAdminDAT.Click
        vmTYP = "D"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    '---------------------------------------------------------------------
    '- Textboxy s info o úloze
    '---------------------------------------------------------------------
    'textbox text1
    Private Sub TxtUlohaT1_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT1.TextChanged
        ' Each of the six text boxes, plus the type and ID boxes, re-runs infoUloha on every
        ' change. Filling all eight from code therefore runs it up to eight times.
        infoUloha()
    End Sub
    'textbox text2
    Private Sub TxtUlohaT2_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT2.TextChanged
        infoUloha()
    End Sub
    'textbox text3
    Private Sub TxtUlohaT3_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT3.TextChanged
        infoUloha()
    End Sub
    'textbox text4
    Private Sub TxtUlohaT4_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT4.TextChanged
        infoUloha()
    End Sub
    'textbox text5
    Private Sub TxtUlohaT5_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT5.TextChanged
        infoUloha()
    End Sub
    'textbox text6
    Private Sub TxtUlohaT6_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT6.TextChanged
        infoUloha()
    End Sub
    'statistiky
    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        ' DoEvents lets the statistic labels repaint while a longer loop keeps updating them. It
        ' also lets other queued events, including user clicks, run inside this call.
        Application.DoEvents()
    End Sub
    Private Sub LblUkN_TextChanged(sender As Object, e As EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
    End Sub
    Private Sub LblUkT_TextChanged(sender As Object, e As EventArgs) Handles LblUkT.TextChanged
        Application.DoEvents()
    End Sub
    'textbox typ
    Private Sub TxtUlohaTyp_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaTyp.TextChanged
        ' Type and ID changes feed the same infoUloha routine as the text boxes.
        infoUloha()
    End Sub
    'textbox id
    Private Sub TxtUlohaID_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaID.TextChanged
        infoUloha()
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Úloha]
    '- Export/Import/Kontrola 
    '---------------------------------------------------------------------
    Private Sub MenuUlohaCheck_Click(sender As Object, e As EventArgs) Handles MenuUlohaCheck.Click
        ' Menu and button handlers of this file select the operation only by the mode string
        ' passed to ulohaExpImpCopy: CHECK, STD, SESTAV, EXP, IMP, IMPUPD, EXPUPD, COPY or MAIL.
        ulohaExpImpCopy("CHECK")
    End Sub
    Private Sub MenuUlohaStd_Click(sender As Object, e As EventArgs) Handles MenuUlohaStd.Click
        ulohaExpImpCopy("STD")
    End Sub
    Private Sub MenuUlohaSestaveni_Click(sender As Object, e As EventArgs) Handles MenuUlohaSestaveni.Click
        ulohaExpImpCopy("SESTAV")
    End Sub
    Private Sub MenuUlohaExpimpExp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpExp.Click
        ulohaExpImpCopy("EXP")
    End Sub
    Private Sub MenuUlohaExpimpImp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpImp.Click
        ulohaExpImpCopy("IMP")
    End Sub
    Private Sub MenuUlohaExpimpUpdImp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpUpdImp.Click
        ulohaExpImpCopy("IMPUPD")
    End Sub

    Private Sub BtnUlohaRefresh_Click(sender As Object, e As EventArgs) Handles BtnUlohaRefresh.Click
        ' Passes the text of the selected variant, or Nothing when no variant is selected, so the
        ' refresh works with an empty selection too.
        ulohyRefresh(If(LstVarianta.SelectedItems.Count > 0, LstVarianta.SelectedItems(0).Text, Nothing))
    End Sub


    '---------------------------------------------------------------------
    '- Menu [Admin] - [Složky]
    '- Otevření složky aplikace
    '---------------------------------------------------------------------
    Private Sub MenuAdminFolderApp_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderApp.Click
        ' Process.Start on a folder path opens it in the shell. Resume Next makes a failure, such
        ' as a missing folder, silent.
        On Error Resume Next
        Process.Start(adresarexe)
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] - [Složky]
    '- Otevření složky uživatele
    '---------------------------------------------------------------------
    Private Sub MenuAdminFolderUsr_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderUsr.Click
        On Error Resume Next
        Process.Start(adresarusr)
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] - [Soubory]
    '- Exportuje soubor _prg.cfg
    '---------------------------------------------------------------------
    Private Sub MenuAdminCfgFilesPrgExp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesPrgExp.Click
        ' Any error in the dialog or the copy jumps to Nastala_chyba and shows a critical message.
        ' The Exit Sub after the copy keeps the success path from falling into that label.
        On Error GoTo Nastala_chyba

        Dim souborcil As String

        ' Starts at the root of the drive that holds the executable, for example C:\ when the
        ' program runs from C:\App.
        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        SaveFileDialog.Filter = "soubory cfg|*.cfg|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        ' The preset name is the machine name plus a suffix; a machine called PC01 gets
        ' PC01_prg.cfg.
        SaveFileDialog.FileName = Environment.MachineName & "_prg.cfg"
        SaveFileDialog.DefaultExt = "cfg"
        ' The dialog result is not read. On Cancel, FileName keeps the preset machine-based name,
        ' which has no path separator, so the InStr test below stops the copy.
        SaveFileDialog.ShowDialog()

        souborcil = SaveFileDialog.FileName
        ' Requires a full path. Only a name picked in the dialog contains a separator, the preset name
        ' does not.
        If souborcil <> "" And InStr(souborcil, IO.Path.DirectorySeparatorChar) > 0 Then
            ' Overwrite is True, so an existing file at the chosen target is replaced without
            ' asking.
            IO.File.Copy(souborprgcfg, souborcil, True)
            'provedení zprávy
            Call FrmMsgBox.zprava(Me.Text, "Soubor s konfiguračními parametry aplikace byl exportován.", False, False, "INFORMATION")
        End If
        Exit Sub

Nastala_chyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL")
    End Sub


    '---------------------------------------------------------------------
    '- Menu [Admin] - [Soubory]
    '- Importuje soubor _prg.cfg
    '---------------------------------------------------------------------
    Private Sub MenuAdminCfgFilesPrgImp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesPrgImp.Click
        ' Import runs in the reverse direction of the export above: the chosen file overwrites the
        ' file at souborprgcfg.
        On Error GoTo Nastala_chyba

        Dim souborzdroj As String

        OpenFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        OpenFileDialog.Filter = "soubor prg.cfg|*prg.cfg|soubory cfg|*.cfg|všechny soubory|*.*"
        OpenFileDialog.FilterIndex = 0
        ' Clearing FileName makes a cancelled dialog leave it empty, and the check below then
        ' skips the copy.
        OpenFileDialog.FileName = ""
        OpenFileDialog.ShowDialog()

        souborzdroj = OpenFileDialog.FileName
        If souborzdroj <> "" Then
            ' Copy errors, such as a locked target or a missing source, go to Nastala_chyba and no
            ' success message appears.
            IO.File.Copy(souborzdroj, souborprgcfg, True)
            'provedení zprávy
            Call FrmMsgBox.zprava(Me.Text, "Soubor s konfiguračními parametry aplikace byl importován.", False, False, "INFORMATION")
        End If
        Exit Sub

Nastala_chyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Import souboru nebylo možné provést!", False, False, "CRITICAL")

    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] - [Soubory]
    '- Exportuje soubor _ui.cfg
    '---------------------------------------------------------------------
    Private Sub MenuAdminCfgFilesUiExp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesUiExp.Click
        ' Same flow as the prg export, but the source is souboruicfg and the preset name ends in
        ' _ui.cfg.
        On Error GoTo Nastala_chyba

        Dim souborcil As String

        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        SaveFileDialog.Filter = "soubory cfg|*.cfg|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        SaveFileDialog.FileName = Environment.MachineName & "_ui.cfg"
        SaveFileDialog.DefaultExt = "cfg"
        SaveFileDialog.ShowDialog()

        souborcil = SaveFileDialog.FileName
        ' As in the prg export, a cancelled dialog keeps the preset name without a separator, so
        ' no copy is made.
        If souborcil <> "" And InStr(souborcil, IO.Path.DirectorySeparatorChar) > 0 Then
            IO.File.Copy(souboruicfg, souborcil, True)
            'provedení zprávy
            Call FrmMsgBox.zprava(Me.Text, "Soubor s lokálními konfiguračními parametry byl exportován.", False, False, "INFORMATION")
        End If
        Exit Sub

Nastala_chyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL")

    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] - [Soubory]
    '- Importuje soubor _ui.cfg
    '---------------------------------------------------------------------
    Private Sub MenuAdminCfgFilesUiImp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesUiImp.Click
        ' Same flow as the prg import, but the target is souboruicfg and the first filter matches
        ' names ending in ui.cfg.
        On Error GoTo Nastala_chyba

        Dim souborzdroj As String

        OpenFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        OpenFileDialog.Filter = "soubor ui.cfg|*ui.cfg|soubory cfg|*.cfg|všechny soubory|*.*"
        OpenFileDialog.FilterIndex = 0
        OpenFileDialog.FileName = ""
        OpenFileDialog.ShowDialog()

        souborzdroj = OpenFileDialog.FileName
        ' An empty name, as left by Cancel after the clear above, skips the copy and shows no
        ' message.
        If souborzdroj <> "" Then
            IO.File.Copy(souborzdroj, souboruicfg, True)
            'provedení zprávy
            Call FrmMsgBox.zprava(Me.Text, "Soubor s konfiguračními parametry aplikace byl importován.", False, False, "INFORMATION")
        End If
        Exit Sub

Nastala_chyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Import souboru nebylo možné provést!", False, False, "CRITICAL")

    End Sub

    '---------------------------------------------------------------------
    '- Menu [Úlohy] - [Obnovit seznam úloh]
    '- Obnoví seznam úloh
    '---------------------------------------------------------------------
    Private Sub MenuUlohaRefresh_Click(sender As Object, e As EventArgs) Handles MenuUlohaRefresh.Click
        ' Does the same refresh as the button handler, then returns focus to the variant list.
        ulohyRefresh(If(LstVarianta.SelectedItems.Count > 0, LstVarianta.SelectedItems(0).Text, Nothing))
        LstVarianta.Focus()
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Úlohy] - [Export protokolu úlohy]
    '- Exportuje protokol o řešení úlohy
    '---------------------------------------------------------------------
    Private Sub MenuUlohaExpimpLog_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpLog.Click
        ' Exports the log of the selected variant; every failure below ends in the shared critical
        ' message.
        On Error GoTo Nastala_chyba

        Dim cil As String

        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        ' Needs a selected variant. With none, SelectedItems(0) raises an error that the handler
        ' catches, and the failure message is shown. For a variant A1 the name is A1_ followed by
        ' fsouborlog.
        SaveFileDialog.FileName = LstVarianta.SelectedItems(0).Text & "_" & fsouborlog
        ' Takes the text after the first dot of fsouborlog as the default extension; for example,
        ' uloha.log gives log. Without a dot, InStr returns 0 and Mid starts at 1, so the whole
        ' name is used.
        SaveFileDialog.DefaultExt = Mid(fsouborlog, InStr(fsouborlog, ".") + 1)
        SaveFileDialog.Filter = "soubory log|*.log|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        SaveFileDialog.ShowDialog()

        cil = SaveFileDialog.FileName
        ' The same separator test as in the config exports stops the copy when the dialog was
        ' cancelled.
        If cil <> "" And InStr(cil, IO.Path.DirectorySeparatorChar) > 0 Then
            ' The source is fsouborlog inside the variant folder adresarvar, joined with a
            ' backslash.
            IO.File.Copy(adresarvar & "\" & fsouborlog, cil, True)
            'provedení zprávy
            Call FrmMsgBox.zprava(Me.Text, "Soubor s protokolem o řešení úlohy byl exportován.", False, False, "INFORMATION")
        End If
        Exit Sub

Nastala_chyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL")

    End Sub

    '---------------------------------------------------------------------
    '- tlačítko [Úložiště] - [+]
    '- přidat nové úložiště
    '---------------------------------------------------------------------
    Private Sub BtnUlozisteAdd_Click(sender As Object, e As EventArgs) Handles BtnUlozisteAdd.Click
        ' Adding a storage location is done entirely in ulozisteAdd.
        Call ulozisteAdd()
    End Sub

    '---------------------------------------------------------------------
    '- tlačítko [Úložiště] - [-]
    '- smazat existující úložiště
    '---------------------------------------------------------------------
    Private Sub BtnUlozisteDel_Click(sender As Object, e As EventArgs) Handles BtnUlozisteDel.Click
        ' Deleting a storage location is done entirely in ulozisteDel.
        Call ulozisteDel()
    End Sub


    '---------------------------------------------------------------------
    '- tlačítko [Úloha] - [Kopírovat]
    '- kopírovat úlohu
    '---------------------------------------------------------------------
    Private Sub BtnUlohaCopy_Click(sender As Object, e As EventArgs) Handles BtnUlohaCopy.Click
        ' Copy reuses the export/import routine in COPY mode instead of a routine of its own.
        Call ulohaExpImpCopy("COPY")
    End Sub

    '---------------------------------------------------------------------
    '- tlačítko [Úloha] - [Smazat]
    '- smazat úlohu
    '---------------------------------------------------------------------
    Private Sub BtnUlohaDel_Click(sender As Object, e As EventArgs) Handles BtnUlohaDel.Click
        ' Deletion and any confirmation it asks for are handled in ulohaDel.
        Call ulohaDel()
    End Sub

    '---------------------------------------------------------------------
    '- tlačítko [Úloha] - [Zobrazit protokol]
    '- zobrazit protokol o řešení úlohy
    '---------------------------------------------------------------------
    Private Sub BtnUlohaLog_Click(sender As Object, e As EventArgs) Handles BtnUlohaLog.Click
        ' Shows the task log through ulohaShowLog; the menu handler above exports the same log
        ' file.
        Call ulohaShowLog()
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Úloha] 
    '- odeslat e-mailem
    '---------------------------------------------------------------------
    Private Sub MenuUlohaMail_Click(sender As Object, e As EventArgs) Handles MenuUlohaMail.Click
        ' Sending by e-mail is another mode of ulohaExpImpCopy, named MAIL.
        Call ulohaExpImpCopy("MAIL")
    End Sub
    '---------------------------------------------------------------------
    '- tlačítko [Aktivovat/deaktivovat]
    '- aktivovat/deaktivovat úlohu
    '---------------------------------------------------------------------
    Private Sub BtnUlohaAkt_Click(sender As Object, e As EventArgs) Handles BtnUlohaAkt.Click
        'uiLocks nastaveno na odemčeno anebo úloha ve stavu L
        If uilocks <> "N" Or aktivace = "L" Then
            ' The block runs only when uilocks is not "N" or the task state is "L". State "A"
            ' toggles to "D"; any other state, including "L", goes to "A". The False argument is
            ' passed unchanged to ulohaAktivace.
            If aktivace = "A" Then
                Call ulohaAktivace("D", False)
            Else
                Call ulohaAktivace("A", False)
            End If

            ' aktivace is read again after ulohaAktivace returns, so the warning depends on the
            ' value it holds then. The warning text is the button's current tooltip.
            If aktivace = "L" Then
                Call FrmMsgBox.zprava(Me.Text, ToolTip.GetToolTip(BtnUlohaAkt), False, False, "EXCLAMATION")
            End If
        End If
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Admin] 
    '- Nastavení sítě
    '---------------------------------------------------------------------
    Private Sub MenuAdminSettingsNet_Click(sender As Object, e As EventArgs) Handles MenuAdminSettingsNet.Click
        ' odpoved, skupinanastaveni and prikazcelkem are Object, so the comparisons and
        ' concatenations below are late-bound.
        Dim adrdotnet As String
        Dim odpoved As Object
        Dim souborexe As String
        Dim adressezdroj As String
        Dim skupinanastaveni As Object
        Dim prikazcelkem As Object

        'krok 0: vypsání návodu k nastavení
        adrdotnet = System.IO.Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.System)).FullName
        ' adrdotnet is the parent of the system folder, for example C:\Windows when the system
        ' folder is C:\Windows\System32.
        Call FrmMsgBox.zprava(Me.Text, "Krok 1: Zadejte cestu k ""caspol.exe""...", False, False, "INFORMATION")

        'krok 1: zadej umístění EXE soubor Caspol.exe 
        Dim OFD As New OpenFileDialog
        OFD.FileName = "caspol.exe"
        OFD.Filter = "caspol.exe|caspol.exe|soubory *.exe|*.exe|všechny soubory|*.*"
        OFD.CheckFileExists = True
        OFD.CheckPathExists = True
        ' Starts in the versioned framework subfolder when it exists, otherwise in the framework
        ' folder, otherwise in the parent folder itself.
        If IO.Directory.Exists(adrdotnet & "\microsoft.net\framework\v2.0.50727") Then
            OFD.InitialDirectory = adrdotnet & "\microsoft.net\framework\v2.0.50727"
        ElseIf IO.Directory.Exists(adrdotnet & "\microsoft.net\framework") Then
            OFD.InitialDirectory = adrdotnet & "\microsoft.net\framework"
        Else
            OFD.InitialDirectory = adrdotnet
        End If

        ' ShowDialog returns a DialogResult. Comparing it with MsgBoxResult.Ok works because both
        ' use the value 1 for OK, so Cancel or closing the dialog exits.
        odpoved = OFD.ShowDialog()
        If odpoved <> MsgBoxResult.Ok Then Exit Sub

        souborexe = OFD.FileName

        'krok 2: zadej adresář, kde bude aplikace obsažena (používá se často lokal disk příp. CDD/DD)
        Call FrmMsgBox.zprava(Me.Text, "Krok 2: Zadejte cestu k umístění aplikace na síti...", False, False, "INFORMATION")

        Dim FBD As New FolderBrowserDialog
        ' An empty SelectedPath lets the dialog open at its default location; Cancel ends the
        ' handler at the next test.
        FBD.SelectedPath = ""
        FBD.ShowNewFolderButton = False
        odpoved = FBD.ShowDialog()
        If odpoved <> MsgBoxResult.Ok Then Exit Sub
        'provedení konfigurace
        adressezdroj = FBD.SelectedPath

        'krok 3: zadej skupinu kde aplikace přidat
        skupinanastaveni = InputBox("Krok 3: Zadejte název skupiny nastavení:", "UI", "1")
        ' InputBox returns an empty string on Cancel or with a cleared field, and both cases stop
        ' the setup.
        If skupinanastaveni = "" Then Exit Sub

        prikazcelkem = souborexe & " -m -ag " & skupinanastaveni & " -url ""file://" & adressezdroj & "\*"" FullTrust"
        'provedení dotaz na spuštění příkazu
        odpoved = FrmMsgBox.zprava(Me.Text, "Nastavení oprávnění bude provedeno příkazem:" & vbCrLf & prikazcelkem, False, True, "INFORMATION")
        ' With its fourth argument True, zprava asks a question, and only the answer "YES" lets
        ' the command run.
        If odpoved <> "YES" Then Exit Sub

        'vyvolání příkazu
        On Error GoTo NastalaChyba
        ' Wait is True, so the handler blocks until the command finishes. The error handler was
        ' installed just above, so only errors from this point on reach NastalaChyba.
        Shell(prikazcelkem, AppWinStyle.NormalFocus, True)
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Nastavení bylo dokončeno.", False, False, "INFORMATION")
        Exit Sub
NastalaChyba:
        'provedení zprávy
        Call FrmMsgBox.zprava(Me.Text, "Příkaz se nepodařilo provést !", False, False, "CRITICAL")

    End Sub


    '---------------------------------------------------------------------
    '- Menu [Admin] - [Složky]
    '- Otevření pracovní složky
    '---------------------------------------------------------------------
    Private Sub MenuAdminFolderTmp_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderTmp.Click
        On Error Resume Next
        ' Opens the working folder adresartmp the same way as the other folder handlers, silently
        ' ignoring a failure.
        Process.Start(adresartmp)
    End Sub

    '---------------------------------------------------------------------
    '- Menu [Úloha] - [Export/Import]
    '---------------------------------------------------------------------
    Private Sub MenuUlohaExpimpUpdExp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpUpdExp.Click
        ' Update export is the EXPUPD mode of the shared export/import routine.
        Call ulohaExpImpCopy("EXPUPD")
    End Sub
    '---------------------------------------------------------------------
    '- Menu [Úloha]
    '- přesunutí aktuální úlohy do jiného seznamu
    '---------------------------------------------------------------------
    Private Sub MenuUlohaMove_Click(sender As Object, e As EventArgs) Handles MenuUlohaMove.Click
        ' The menu item and the button below both call ulohaMove, so the move has one
        ' implementation.
        Call ulohaMove()
    End Sub

    Private Sub BtnUlohaMove_Click(sender As Object, e As EventArgs) Handles BtnUlohaMove.Click
        Call ulohaMove()
    End Sub

End Class
