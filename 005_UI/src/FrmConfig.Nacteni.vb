' Loads and manages a borderless configuration window: it sizes the form to the screen of FrmMain,
' attaches change handlers to the grids and inputs on every tab, and fills them from two
' '#'-separated text files. The header and resize labels move and size the form by hand through
' the shared drag offsets mousex and mousey. The cfgsaved flag links loading, editing and closing:
' loading ends with "X", grid edits set "N", and closing either offers to save on "N" or reloads
' the configuration on "Y".
Imports DLLTOOLS.FrmMsgBox

Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        TabsConfig.Focus()
        Me.Close()
    End Sub
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's corner so the form does not jump on the first
        ' move. Example: cursor X 500 with Left 300 gives 200, so a later cursor X of 520 puts
        ' Left at 320.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub
    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Reuses mousex and mousey as the gap between the cursor and the form's width and height,
        ' so the grip keeps its place under the cursor while resizing.
        mousex = Windows.Forms.Cursor.Position.X - Me.Width
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height
    End Sub
    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs = True Then
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub
    Private Sub FrmConfig_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
    End Sub
    Private Sub FrmConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo chyba
        ' A 40 px margin is left on each side. Example: a working width of 1920 gives a width of
        ' 1840. Height is 70% of the working height and Top lies 15% of it below the working
        ' area's top; for a height of 1040 starting at 0 these are 728 and 156.
        Me.Width = Screen.FromControl(FrmMain).WorkingArea.Width - 80
        Me.Left = Screen.FromControl(FrmMain).WorkingArea.Left + 40
        Me.Height = Screen.FromControl(FrmMain).WorkingArea.Height * 0.7
        Me.Top = Screen.FromControl(FrmMain).WorkingArea.Top + Screen.FromControl(FrmMain).WorkingArea.Height * 0.15
        ' Only direct children of each tab page whose exact type matches are wired; subclasses and
        ' controls nested in containers are skipped.
        For Each polozka As TabPage In TabsConfig.TabPages
            For Each obj As Control In polozka.Controls
                If obj.GetType Is GetType(DataGridView) Then
                    Dim dg As DataGridView = obj
                    dg.Rows.Clear()
                    ' Removing before adding keeps a second Load from subscribing the same handler
                    ' twice, which would make each event fire it twice; removing a handler that is
                    ' not attached does nothing.
                    RemoveHandler dg.CellDoubleClick, AddressOf dgCell_DoubleClick
                    RemoveHandler dg.CellValueChanged, AddressOf dgCell_ValueChanged
                    RemoveHandler dg.RowsRemoved, AddressOf dg_RowsRemoved
                    RemoveHandler dg.Sorted, AddressOf dg_Sorted
                    AddHandler dg.CellDoubleClick, AddressOf dgCell_DoubleClick
                    AddHandler dg.CellValueChanged, AddressOf dgCell_ValueChanged
                    AddHandler dg.RowsRemoved, AddressOf dg_RowsRemoved
                    AddHandler dg.Sorted, AddressOf dg_Sorted
                ElseIf obj.GetType Is GetType(TextBox) Then
                    Dim txt As TextBox = obj
                    RemoveHandler txt.TextChanged, AddressOf obj_ValueChanged
                    AddHandler txt.TextChanged, AddressOf obj_ValueChanged
                ElseIf obj.GetType Is GetType(ComboBox) Then
                    Dim cmb As ComboBox = obj
                    RemoveHandler cmb.TextChanged, AddressOf obj_ValueChanged
                    AddHandler cmb.TextChanged, AddressOf obj_ValueChanged
                End If
            Next
        Next
        Dim uidef As String = ""
        CmbUIMode.Items.Clear()
        TabsConfig.TabIndex = 0
        Dim precteno As String
        Dim radek() As String
        Dim dgtemp As DataGridView = Nothing
        Dim t
        ' The UI file is opened and closed on file number 1 before the program file reuses that
        ' number.
        If IO.File.Exists(souboruicfg) = True Then
            FileOpen(1, souboruicfg, OpenMode.Input)
            Do While EOF(1) = False
                precteno = LineInput(1)
                If precteno <> "" Then
                    ' A line without '#' yields a single field, so reading radek(1) fails and
                    ' control jumps to chyba.
                    radek = Split(precteno, "#")
                    dgtemp = Nothing
                    If radek(0) = "UIMODE" Then
                        CmbUIMode.Text = radek(1)
                    ElseIf radek(0) = "UIADMIN" Then
                        CmbUIAdmin.Text = radek(1)
                    ElseIf radek(0) = "UILOCKS" Then
                        CmbUILocks.Text = radek(1)
                    ElseIf radek(0) = "UISTARTDLG" Then
                        CmbUIStartdlg.Text = radek(1)
                    ElseIf radek(0) = "UICOLORVSU" Then
                        CmbUlozisteDef.Text = radek(1)
                    ElseIf radek(0) = "UICHECKWM3" Then
                        CmbCheckWM3.Text = radek(1)
                    End If
                End If
            Loop
            FileClose(1)
        End If
        If IO.File.Exists(souborprgcfg) = True Then
            FileOpen(1, souborprgcfg, OpenMode.Input)
            Do While EOF(1) = False
                precteno = LineInput(1)
                If precteno <> "" Then
                    radek = Split(precteno, "#")
                    dgtemp = Nothing
                    If radek(0) = "SEPARATOR" Then
                        TxtUISeparator.Text = radek(1)
                    ElseIf radek(0) = "UI" Then
                        dgtemp = DGUI
                    ElseIf radek(0) = "SESTAVENI" Then
                        dgtemp = DGSestaveni
                        ' Each SESTAVENI name becomes its own UI mode item and is also appended to
                        ' uidef with a leading ';'.
                        CmbUIMode.Items.Add(radek(1))
                        uidef = uidef & ";" & radek(1)
                    ElseIf radek(0) = "FILE" Then
                        dgtemp = DGFile
                    ElseIf radek(0) = "CODEDEF" Then
                        dgtemp = DGCodeDef
                    ElseIf radek(0) = "CODE" Then
                        dgtemp = DGCode
                    ElseIf radek(0) = "GRAF" Then
                        dgtemp = DGGraf
                    ElseIf radek(0) = "GRAFCODE" Then
                        dgtemp = DGGrafcode
                    ElseIf radek(0) = "STAT" Then
                        dgtemp = DGStat
                    ElseIf radek(0) = "STATCODE" Then
                        dgtemp = DGStatcode
                    ElseIf radek(0) = "ULOHA" Then
                        dgtemp = DGUloha
                    ElseIf radek(0) = "ULOHAMENU" Then
                        dgtemp = DGUlohaMenu
                    ElseIf radek(0) = "ULOHARUN" Then
                        dgtemp = DGUlohaRun
                    ElseIf radek(0) = "ULOHAEDIT" Then
                        dgtemp = DGUlohaEdit
                    ElseIf radek(0) = "ULOHAHELP" Then
                        dgtemp = DGUlohaHelp
                    ElseIf radek(0) = "ULOHACOPYCOMPARE" Then
                        dgtemp = DGUlohaCopycompare
                    ElseIf radek(0) = "PROJEKTWEBMAP" Then
                        dgtemp = DGProjektWebmap
                    End If
                    If dgtemp IsNot Nothing Then
                        Dim ridx = dgtemp.Rows.Add
                        Dim ctlname
                        ' Fields 1 onward fill columns named after the grid, and fields beyond the
                        ' column count are dropped. Example: "FILE#a#b" adds a DGFile row with
                        ' DGFileCol1 = "a" and DGFileCol2 = "b".
                        For t = 1 To UBound(radek)
                            If t > dgtemp.ColumnCount Then Exit For
                            ctlname = dgtemp.Name & "Col" & t
                            dgtemp.Rows(ridx).Cells.Item(ctlname).value = radek(t)
                        Next
                    End If
                End If
            Loop
            ' Strips the leading ';' so the names A and B give ";A;B" and then "A;B", which
            ' becomes one extra item listing all of them; with no SESTAVENI lines an empty item is
            ' added.
            uidef = Mid(uidef, 2)
            CmbUIMode.Items.Add(uidef)
            FileClose(1)
        End If
        ' Set after all fills, because the handlers attached above can mark the form as changed
        ' while values are being loaded; "X" marks a freshly loaded, unedited state.
        cfgsaved = "X"
        Exit Sub
chyba:
        ' Closes every open file number, so a failure part way through either read leaves no file
        ' open.
        FileClose()
        cfgsaved = "X"
        zprava(FrmMain.Text, "Chyba při načítání konfigurace!", False, False, "CRITICAL")
    End Sub
    Private Sub FrmConfig_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error GoTo chyba
        ' Only "N" triggers the prompt, and only a result of "YES" saves; any other answer closes
        ' without saving.
        If cfgsaved = "N" Then
            Dim res As String = zprava(FrmMain.Text, "V konfiguraci byly provedeny změny. Uložit?", True, False, "QUESTION")
            If res = "YES" Then
                konfiguraceCfgUlozit()
            End If
        End If
        ' Checked after the prompt so that a save setting cfgsaved to "Y" also reloads the
        ' configuration with the current uimode.
        If cfgsaved = "Y" Then
            konfiguraceNacist(True, True, uimode)
        End If
        Exit Sub
chyba:
        FileClose()
        zprava(FrmMain.Text, "Chyba při ukládání konfigurace!", False, False, "CRITICAL")
    End Sub
    Private Sub dgCell_DoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' e.RowIndex is passed as given, so a double click on a header cell passes -1.
        editConfigRow(sender, e.RowIndex)
    End Sub
    Private Sub dgCell_ValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        ' Any cell change, including a change to a sorted or removed row, marks the configuration
        ' as changed and leads to the save prompt on close.
        cfgsaved = "N"
    End Sub
    Private Sub dg_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)
        cfgsaved = "N"
    End Sub
End Class
