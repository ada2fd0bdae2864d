''' <summary>
''' Startup dialog that mirrors three UI settings flags (uicheckwm3, uicolorvsu, uistartdlg) in
''' check boxes. On load it fills the boxes from the flags and takes the help topic from the main
''' form's first help menu item. On OK it writes back only the flags whose box differs, hides
''' itself, and opens help if that option was chosen.
''' </summary>
Public Class FrmUvod
    Private Sub BtnOK_Click(sender As System.Object, e As System.EventArgs) Handles BtnOK.Click
        On Error Resume Next
        'aktualizovat nastaveni vyrukovaci kontrola
        If ChkCheckWM3.Checked And uicheckwm3 = "N" Then
            ' The setting is stored only when the box and the flag disagree, so an unchanged
            ' option causes no write.
            uicheckwm3 = "Y"
            konfiguraceUiCfgModifikovat("UICHECKWM3", uicheckwm3)
        ElseIf Not ChkCheckWM3.Checked And uicheckwm3 = "Y" Then
            uicheckwm3 = "N"
            konfiguraceUiCfgModifikovat("UICHECKWM3", uicheckwm3)
        End If
        'zvyraznit pracovni slozku
        If ChkZvyraznitVSU.Checked And uicolorvsu = "N" Then
            uicolorvsu = "Y"
            konfiguraceUiCfgModifikovat("UICOLORVSU", uicolorvsu)
            ' resetForm runs only when the highlight flag actually changes.
            resetForm()
        ElseIf Not ChkZvyraznitVSU.Checked And uicolorvsu = "Y" Then
            uicolorvsu = "N"
            konfiguraceUiCfgModifikovat("UICOLORVSU", uicolorvsu)
            resetForm()
        End If
        'aktualizovat nastaveni zobrazovani uvodniho dialogu
        If Not ChkDisable.Checked And uistartdlg = "N" Then
            ' ChkDisable is inverted: unchecked means uistartdlg "Y", so the dialog shows at
            ' startup.
            uistartdlg = "Y"
            konfiguraceUiCfgModifikovat("UISTARTDLG", uistartdlg)
        ElseIf ChkDisable.Checked And uistartdlg = "Y" Then
            uistartdlg = "N"
            konfiguraceUiCfgModifikovat("UISTARTDLG", uistartdlg)
        End If
        'ukoncit dialog
        Me.Hide()
        'vyvolat uzivatelskou napovedu
        If RBHelp.Checked Then napoveda(RBHelp.Tag)
    End Sub

    Private Sub FrmUvod_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim data
        'naplnit obsah Rádek napoveda
        If FrmMain.MenuNap.DropDownItems.Count >= 1 Then
            ' The menu tag is split on "#" and its second part becomes the help topic passed to
            ' napoveda, e.g. "a#topic" gives "topic".
            data = Split(FrmMain.MenuNap.DropDownItems(0).Tag, "#")
            RBHelp.Tag = data(1)
            RBHelp.Enabled = True
        Else
            ' With no help items, the start option is preselected, so OK skips napoveda.
            RBHelp.Enabled = False
            RBStart.Checked = True
        End If
        'zjistit jestli uicfg není ReadOnly a povolit ovládací prvek
        Dim nastaveni As New IO.FileInfo(souboruicfg)
        ' A read-only config file locks the start-dialog option.
        If nastaveni.IsReadOnly Then ChkDisable.Enabled = False Else ChkDisable.Enabled = True
        'aktualizace nastavení checkboxů
        If uicheckwm3 = "Y" Then ChkCheckWM3.Checked = True Else ChkCheckWM3.Checked = False
        If uicolorvsu = "Y" Then ChkZvyraznitVSU.Checked = True Else ChkZvyraznitVSU.Checked = False
        ' Inverse of the mapping used on OK.
        If uistartdlg = "N" Then ChkDisable.Checked = True Else ChkDisable.Checked = False
    End Sub
End Class
