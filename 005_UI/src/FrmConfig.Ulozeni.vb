' Saves the configuration form's settings and handles its grid, tab and data-model buttons. Saving
' writes two text files of '#'-separated lines: one with the combo-box values, and one with the
' separator and every non-empty row of the configuration grids, each row tagged with its category
' name. The flag cfgsaved is set to "N" by value changes and to "Y" only after both files are
' written. The data-model buttons set four vm* fields and then call vypisDatovehoModelu, so the
' fields must be assigned before that call. A double-click on a tab sorts that tab's grid.
Option Explicit On
Option Strict Off

Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender is typed Object and Option Strict is Off, so the grid members below are resolved at
    ''' run time.
    ''' </summary>
    Private Sub dg_Sorted(sender As Object, e As EventArgs)

        If sender.SelectedCells.Count > 0 Then
            ' Scrolls so the selected row sits near the middle of the view. The visible row count
            ' is taken from the sorted grid. With 20 visible rows and row 25 selected, 25 -
            ' 10 + 1 = 16 becomes the first displayed row.
            Dim delkamezi = sender.SelectedCells(0).RowIndex() - Math.Round(sender.DisplayedRowCount(False) / 2) + 1
            ' Near the top there is nothing to centre on, so the view starts at row 0. With 20
            ' visible rows the threshold is 11: row 15 gives 15 - 10 + 1 = 6, which is below 11,
            ' so the first row becomes 0. Math.Round rounds halves to even, so 21 visible rows
            ' give a half of 10, not 11.
            If delkamezi < (Math.Round(sender.DisplayedRowCount(False) / 2) + 1) Then
                delkamezi = 0
            End If
            sender.FirstDisplayedScrollingRowIndex = delkamezi
        End If

    End Sub


    Private Sub obj_ValueChanged(sender As Object, e As EventArgs)
        ' Marks the configuration as unsaved; only konfiguraceCfgUlozit sets it back to "Y".
        cfgsaved = "N"
    End Sub

    Private Sub TabsConfig_Click(sender As Object, e As EventArgs) Handles TabsConfig.Click

        ' A tab with no controls is skipped, so Controls(0) is never read on an empty tab.
        If TabsConfig.SelectedTab.Controls.Count > 0 Then
            TabsConfig.SelectedTab.Controls(0).Focus()
        End If

    End Sub

    Private Sub TabsConfig_DoubleClick(sender As Object, e As EventArgs) Handles TabsConfig.DoubleClick
        Dim tabname = TabsConfig.SelectedTab.Name
        ' Stays Nothing if no tab name matches. Nothing compares as 0 against -1, so no error
        ' message is shown in that case.
        Dim vysledek
        Me.Cursor = Cursors.WaitCursor

        If tabname = TabUISpravaUloh.Name Then
            ' Each grid gets its own column list and per-column codes; only the Edit, Run and Help
            ' grids use "N" for their second column.
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUI, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabSestaveni.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGSestaveni, "0", "C", "A", Nothing)
        ElseIf tabname = TabFile.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGFile, "1;0", "C;C", "A;A", Nothing)
        ElseIf tabname = TabCodeDef.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGCodeDef, "0", "C", "A", Nothing)
        ElseIf tabname = TabCode.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGCode, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabGraf.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGGraf, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabGrafCode.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGGrafcode, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabStat.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGStat, "0", "C", "A", Nothing)
        ElseIf tabname = TabStatCode.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGStatcode, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabUloha.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUloha, "0", "C", "A", Nothing)
        ElseIf tabname = TabUlohaMenu.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUlohaMenu, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabUlohaEdit.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUlohaEdit, "0;1", "C;N", "A;A", Nothing)
        ElseIf tabname = TabUlohaRun.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUlohaRun, "0;1", "C;N", "A;A", Nothing)
        ElseIf tabname = TabUlohaHelp.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUlohaHelp, "0;1", "C;N", "A;A", Nothing)
        ElseIf tabname = TabUlohaCopycompare.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGUlohaCopycompare, "0;1", "C;C", "A;A", Nothing)
        ElseIf tabname = TabProjektWebmap.Name Then
            vysledek = DLLTOOLS.ClassDataGrids.raditDataGrid(Me.DGProjektWebmap, "0", "C", "A", Nothing)
        End If

        ' reset focusu
        DGProjektWebmap.Select()

        ' The cursor is restored before any error box, so the wait cursor does not stay on while
        ' the message is open.
        Me.Cursor = Cursors.Default

        ' Only a result of exactly -1 counts as a failure.
        If vysledek = -1 Then
            DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Chyba během řazení dat !", False, False, "CRITICAL")
        End If

    End Sub

    Private Sub BtnDMS_Click(sender As Object, e As EventArgs) Handles BtnDMS.Click
        ' The S buttons differ from these only in setting vmFILTRSESTAVENI to True.
        vmTYP = "S"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnDMT_Click(sender As Object, e As EventArgs) Handles BtnDMT.Click
        vmTYP = "T"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnDMC_Click(sender As Object, e As EventArgs) Handles BtnDMC.Click
        vmTYP = "C"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSDMS_Click(sender As Object, e As EventArgs) Handles BtnSDMS.Click
        vmTYP = "S"
        vmFILTRSESTAVENI = True
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSDMT_Click(sender As Object, e As EventArgs) Handles BtnSDMT.Click
        vmTYP = "T"
        vmFILTRSESTAVENI = True
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSDMC_Click(sender As Object, e As EventArgs)
        vmTYP = "C"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSaveCfg_Click(sender As Object, e As EventArgs) Handles BtnSaveCfg.Click
        ' The confirmation follows unconditionally. If the save throws, the exception propagates
        ' and no message appears.
        konfiguraceCfgUlozit()
        DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Změny v konfiguraci byly uloženy.", False, False, "OK")
    End Sub

    Sub konfiguraceCfgUlozit()

        ' OpenMode.Output overwrites the file. File number 1 is closed before being reopened for
        ' the second file, because an open number cannot be reused.
        FileOpen(1, souboruicfg, OpenMode.Output)
        ' Each line is KEY#value. A value holding '#' is written unchanged here, unlike the grid
        ' cells.
        PrintLine(1, "UIMODE#" & CmbUIMode.Text)
        PrintLine(1, "UIADMIN#" & CmbUIAdmin.Text)
        PrintLine(1, "UILOCKS#" & CmbUILocks.Text)
        PrintLine(1, "UISTARTDLG#" & CmbUIStartdlg.Text)
        PrintLine(1, "UICOLORVSU#" & CmbUlozisteDef.Text)
        PrintLine(1, "UICHECKWM3#" & CmbCheckWM3.Text)
        FileClose(1)

        FileOpen(1, souborprgcfg, OpenMode.Output)
        ' The separator line comes first, before any grid rows.
        PrintLine(1, "SEPARATOR#" & TxtUISeparator.Text)
        konfiguraceCfgZapis(1, "UI", DGUI)
        konfiguraceCfgZapis(1, "SESTAVENI", DGSestaveni)
        konfiguraceCfgZapis(1, "FILE", DGFile)
        konfiguraceCfgZapis(1, "CODEDEF", DGCodeDef)
        konfiguraceCfgZapis(1, "CODE", DGCode)
        konfiguraceCfgZapis(1, "GRAF", DGGraf)
        konfiguraceCfgZapis(1, "GRAFCODE", DGGrafcode)
        konfiguraceCfgZapis(1, "STAT", DGStat)
        konfiguraceCfgZapis(1, "STATCODE", DGStatcode)
        konfiguraceCfgZapis(1, "ULOHA", DGUloha)
        konfiguraceCfgZapis(1, "ULOHAMENU", DGUlohaMenu)
        konfiguraceCfgZapis(1, "ULOHARUN", DGUlohaRun)
        konfiguraceCfgZapis(1, "ULOHAEDIT", DGUlohaEdit)
        konfiguraceCfgZapis(1, "ULOHAHELP", DGUlohaHelp)
        konfiguraceCfgZapis(1, "ULOHACOPYCOMPARE", DGUlohaCopycompare)
        konfiguraceCfgZapis(1, "PROJEKTWEBMAP", DGProjektWebmap)
        FileClose(1)

        ' Reached only after both files are closed. An exception earlier leaves the flag at "N".
        cfgsaved = "Y"
    End Sub

    ''' <summary>
    ''' Writes one line per grid row in the form kategorie#cell1#cell2… to an already open file
    ''' number.
    ''' </summary>
    Private Sub konfiguraceCfgZapis(ByVal idxsouboru As Integer, ByVal kategorie As String, ByRef dgobject As DataGridView)

        For radka = 0 To dgobject.Rows.Count - 1
            Dim txtline = kategorie
            Dim pocet = 0
            ' Cells are looked up by name as the grid name plus "Col" plus 1..N. Every column must
            ' follow that naming, or the lookup fails.
            For col = 1 To dgobject.Columns.Count
                Dim colname = dgobject.Name & "Col" & col
                Dim bunka = dgobject.Rows(radka).Cells.Item(colname)
                ' '#' inside a value becomes a space because '#' is the field delimiter. An empty
                ' or Nothing cell adds an empty field, so column positions are kept.
                txtline &= "#" & Replace(bunka.value, "#", " ")
                ' Counts the cells that hold text, to detect rows that are entirely blank.
                If bunka.value <> "" Then
                    pocet += 1
                End If
            Next
            ' zápis
            If pocet > 0 Then
                ' Only rows with at least one non-empty cell are written. For example, in DGCode
                ' the cells "A", "" and "x#y" give "CODE#A##x y" with pocet = 2, so the line is
                ' written; a row of all empty cells is skipped.
                PrintLine(idxsouboru, txtline)
            End If
        Next
    End Sub

End Class
