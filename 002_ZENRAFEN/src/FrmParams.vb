' Sets up a comparison of a main task directory with a second task directory, and gives access to
' the files around them. Choosing the main directory rebuilds a checked list of tables, read from
' the '#'-separated lines of prg.cfg in the startup folder. The log menu items read a second
' configuration file, whose path the caller must put in Me.Tag before the form is used, to find
' each directory's solution log. Other menu items open the licence and help PDFs, the splash form
' and FrmMain's comparison outputs. Every configuration read uses file number 1 and closes it
' before returning.
Imports System.IO
Imports DLLTOOLS

Public Class FrmParams

    Private Sub MenuLNLic_Click(sender As Object, e As EventArgs) Handles MenuLNLic.Click
        '*** Zobrazení licence ***

        Dim file As Object = Application.StartupPath & "\licence.pdf"
        Call FrmFileView.fileView(MenuLNLic.Text, file, False, Me)

    End Sub

    Private Sub MenuLNOap_Click(sender As Object, e As EventArgs) Handles MenuLNOap.Click
        '*** Zobrazení informací o aplikaci ***

        FrmSplash.Show()

    End Sub

    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        '*** Zobrazení nápovědy ***

        Dim file As Object

        ' Every ".exe" in the executable path, in any case, becomes ".pdf", so the help file must
        ' sit beside the program under the same name. For example, C:\Tools\zenrafen.exe opens
        ' C:\Tools\zenrafen.pdf.
        file = Replace(Application.ExecutablePath, ".exe", ".pdf", 1, -1, vbTextCompare)

        Call FrmFileView.fileView(MenuLNNap.Text, file, False, Me)

    End Sub

    Private Sub KonecToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonecToolStripMenuItem.Click
        '*** Konec aplikace ***

        TxtData1.Text = ""
        TxtData2.Text = ""

        Me.Close()

    End Sub

    Private Sub SpustitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpustitToolStripMenuItem.Click
        '*** Ukončení editace atributů a prezentování dat ***

        Me.Close()

    End Sub

    Private Sub MenuLULog1_Click(sender As Object, e As EventArgs) Handles MenuLULog1.Click
        '*** Zobrazení obsahu logu řešení hlavní úlohy ***

        On Error Resume Next

        ' Me.Tag holds the configuration path, so the check below fails if the caller never set
        ' it.
        Dim cfg As Object = Me.Tag
        Dim line As Object
        Dim parts As Object
        Dim souborlogu, cesta, soubor As Object

        If Not System.IO.File.Exists(cfg) Then

            Call FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False, "CRITICAL")

            Exit Sub

        End If

        FileOpen(1, cfg, OpenMode.Input)
        ' Under On Error Resume Next a failed open would otherwise let the loop run on an unopened
        ' file number, so the error is checked at once.
        If Err.Number <> 0 Then Call FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze otevřít !", False, False, "CRITICAL") : Exit Sub

        Do While Not EOF(1)
            line = LineInput(1)

            parts = Split(line, "#")

            If InStr(line, "FILE#@LOG#", vbTextCompare) = 1 Then

                cesta = TxtData1.Text & "\"
                soubor = parts(2)

                souborlogu = cesta & soubor

            End If

        Loop

        FileClose(1)

        Call FrmFileView.fileView(MenuLULog1.Text, souborlogu, True, Me)

    End Sub

    ''' <summary>
    ''' Works like the main-task log item, but joins the log name to the comparison directory in
    ''' TxtData2.
    ''' </summary>
    Private Sub MenuLULog2_Click(sender As Object, e As EventArgs) Handles MenuLULog2.Click
        '*** Zobrazení obsahu logu řešení porovnávané úlohy ***

        On Error Resume Next

        Dim cfg As Object = Me.Tag
        Dim line As Object
        Dim parts As Object
        Dim souborlogu, cesta, soubor As Object

        If Not System.IO.File.Exists(cfg) Then

            Call FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False, "CRITICAL")

            Exit Sub

        End If

        FileOpen(1, cfg, OpenMode.Input)
        If Err.Number <> 0 Then Call FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze otevřít !", False, False, "CRITICAL") : Exit Sub

        Do While Not EOF(1)

            line = LineInput(1)

            parts = Split(line, "#")

            If InStr(line, "FILE#@LOG#", vbTextCompare) = 1 Then

                cesta = TxtData2.Text & "\"
                soubor = parts(2)

                souborlogu = cesta & soubor

            End If

        Loop

        FileClose(1)

        Call FrmFileView.fileView(MenuLULog2.Text, souborlogu, True, Me)

    End Sub

    Private Sub MenuLUStd_Click(sender As Object, e As EventArgs) Handles MenuLUStd.Click
        '*** Zobrazení výstupů porovnání ***

        Call FrmMain.ulohaCompareZobrazit()

    End Sub

    Private Sub TxtData1_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData1.MouseClick
        '*** Určení adresáře hlavní úlohy pomocí průzkumníka ***

        FolderBrowserDialog.SelectedPath = TxtData1.Text
        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"

        Dim respons As Object

        respons = FolderBrowserDialog.ShowDialog()

        ' ShowDialog returns DialogResult.OK, whose value (1) equals MsgBoxResult.Ok, so the
        ' late-bound comparison holds.
        If respons = MsgBoxResult.Ok Then

            TxtData1.Text = FolderBrowserDialog.SelectedPath

        End If

    End Sub

    Private Sub TxtData2_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData2.MouseClick
        '*** Určení adresáře úlohy k porovnání pomocí průzkumníka ***

        If Directory.Exists(TxtData1.Text) And TxtData2.Text = FrmMain.adresarvar Then

            FolderBrowserDialog.SelectedPath = TxtData1.Text

        Else

            FolderBrowserDialog.SelectedPath = TxtData2.Text

        End If

        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"

        Dim respons As Object

        respons = FolderBrowserDialog.ShowDialog()

        If respons = MsgBoxResult.Ok Then

            TxtData2.Text = FolderBrowserDialog.SelectedPath

        End If

    End Sub

    Private Sub BtnTabsAll_Click(sender As Object, e As EventArgs) Handles BtnTabsAll.Click
        '*** Vybrání všech tabulek k porovnání ***

        Dim i As Object

        ' The loop variable is an Object, so SetItemChecked gets its index through late binding.
        For i = 0 To LstTabs.Items.Count - 1

            LstTabs.SetItemChecked(i, True)

        Next

    End Sub

    Private Sub BtnTabsNone_Click(sender As Object, e As EventArgs) Handles BtnTabsNone.Click
        '*** Odebrání všech tabulek z porovnání ***

        Dim i As Object

        For i = 0 To LstTabs.Items.Count - 1

            LstTabs.SetItemChecked(i, False)

        Next

    End Sub

    ''' <summary>
    ''' Fires on every change, each keystroke included, so the list is cleared and rebuilt from
    ''' scratch each time.
    ''' </summary>
    Private Sub TxtData1_TextChanged(sender As Object, e As EventArgs) Handles TxtData1.TextChanged
        '**** Načtení názvů tabulek registru programu ***

        Dim cfg As Object = Application.StartupPath & "\prg.cfg"
        Dim adresar As Object = TxtData1.Text
        Dim line As Object
        Dim parts As Object
        Dim soubor, velikost As Object

        LstTabs.Items.Clear()

        If File.Exists(cfg) And Directory.Exists(adresar) Then

            FileOpen(1, cfg, OpenMode.Input)

            Do While Not EOF(1)

                line = LineInput(1)

                parts = Split(line, "#")

                ' Takes lines that start with FILE# and contain no FILE#@ anywhere, so entries
                ' such as the log line are left out.
                If InStr(line, "FILE#", vbTextCompare) = 1 And InStr(line, "FILE#@", vbTextCompare) = 0 Then

                    parts = Split(line, "#")

                    ' The column width is the length of the second field, but at least 10. A
                    ' 3-character field gives 10, and a 14-character field gives 14.
                    If Len(parts(1)) > 10 Then

                        velikost = Len(parts(1))

                    Else

                        velikost = 10

                    End If

                    soubor = adresar & "\" & parts(2)

                    ' A table is listed only if its file, named by the third field, exists in the
                    ' directory and its path contains ".txt" anywhere. A nonzero InStr counts as
                    ' True.
                    If File.Exists(soubor) And InStr(soubor, ".txt", vbTextCompare) Then

                        ' The seventh field is padded or cut to the width by LSet, then followed
                        ' by a space and the sixth field, and each table starts checked. Lines
                        ' reaching this point need at least seven fields.
                        LstTabs.Items.Add(LSet(CStr(parts(6)), velikost) & " " & parts(5), True)

                    End If

                End If

            Loop

            FileClose(1)

        End If

    End Sub

    '*** Atributy a proměnné pro přesouvání formuláře ***

    Dim drag As Boolean
    ''' <summary>
    ''' The cursor's offset from the form's top-left corner, taken on mouse-down so the form keeps
    ''' the same position under the cursor while it is dragged.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        '*** Začátek přesouvání formuláře ***

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        '*** Průběh přesouvání formuláře ***

        If drag Then

            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex

        End If

    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        '*** Konec přesouvání formuláře ***

        drag = False

    End Sub

    Private Sub RBZpracPorov_CheckedChanged(sender As Object, e As EventArgs) Handles RBZpracPorov.CheckedChanged
        '*** Přepnutí mezi porovnáním úloh a smazáním výstupů porovnání ***

        If RBZpracPorov.Checked Then

            ' The comparison directory matters only for comparing, so it can be edited only while
            ' that option is selected.
            TxtData2.Enabled = True

        Else

            TxtData2.Enabled = False

        End If

    End Sub

End Class
