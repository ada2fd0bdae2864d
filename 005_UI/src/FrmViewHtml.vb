' Provides a borderless viewer window whose custom title label drags the form, whose corner label
' resizes it, and whose menu items change shared module-level settings (vmTYP, vmTABLE,
' vmFILTRSESTAVENI and the like) before calling vypisDatovehoModelu to produce the output again.
' Drag and resize share the mousex/mousey offsets, each armed by a MouseDown and cleared by a
' MouseUp. Data paging keeps the current page in WBMenuDNum.Tag and the upper bound in
' WBMenuDInfo.Tag. Whenever data is shown or paged, vmLISTOVANIDATY is set to True only for the
' duration of the vypisDatovehoModelu call.
Partial Public Class FrmViewHtml
    'vlastnosti formuláře
    '---------------------
    Dim drag As Boolean
    Dim rs As Boolean
    ''' <summary>
    ''' Holds cursor offsets shared by dragging and resizing: against Left/Top while moving, against
    ''' Width/Height while resizing.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer

    'událost zmenšení formuláře
    '--------------------------
    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    'událost vypnutí formu
    '---------------------
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Close()
    End Sub

    '--------------------------------------------------------------------------
    'obecné fce
    '--------------------------------------------------------------------------

    'událost stisknutí tlačítka myši nad titulkem formu
    '-------------------------------------------------
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True             'pokud pohneš myší
        ' Stores the grab point relative to the form, e.g. cursor X 500 and Left 300 give mousex
        ' 200, so the form does not jump to the cursor on the first move.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'získání pozice myši
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'získání pozice myši
    End Sub

    'událost pohybu myši nad titulkem formu
    '--------------------------------------
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then 'pokud je drag true tak
            ' Uses screen coordinates from Cursor.Position rather than e.Location, because the
            ' label moves with the form; cursor X 520 with mousex 200 sets Left to 320.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey 'dej formu pozici podle mysy (souřadnice Y)
            Me.Left = Windows.Forms.Cursor.Position.X - mousex 'dej formu pozici podle mysy (souřadnice X)
        End If
    End Sub

    'událost zvednutí tlačítka myši nad titulkem formu
    '-------------------------------------------------
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False           'po zvednutí tlačítka přestaň formu vnutit pozici myši
    End Sub

    '--------------------------------------------------------------------------
    '--------------------------------------------------------------------------

    'události stisknutí tlačítka myši nad spodním okrajem okna
    '--------------------------------------------------------
    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Stores the distance from cursor to the current size, e.g. cursor X 900 and Width 600
        ' give mousex 300, so the size follows the cursor without a jump.
        mousex = Windows.Forms.Cursor.Position.X - Me.Width
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height
    End Sub

    'událost pohybu myši přes LblResize
    '----------------------------------
    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            ' With mousex 300, moving the cursor to X 950 sets Width to 650.
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    'událost zvednutí tlačítka myši nad LblResize
    '-------------------------------------------
    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    '--------------------------------------------------------------------------
    '--------------------------------------------------------------------------

    'Událost změny textu (titulku) formuláře
    '---------------------------------------
    Private Sub FrmViewHtml_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Mirrors the form's Text into the custom header label, which stands in for the system
        ' caption of this borderless window.
        LblHead.Text = Text
    End Sub

    'událost výběru tisku
    '-------------------
    Private Sub WBMenuTisk_Click(sender As Object, e As EventArgs) Handles WBMenuTisk.Click
        ' When vmSKRYTPOZADI is off, it is switched on and output is produced once before the
        ' preview, then switched off and output produced again afterwards; when it is already on,
        ' the preview opens directly and the flag stays as it was.
        If vmSKRYTPOZADI = False Then
            vmSKRYTPOZADI = True
            vypisDatovehoModelu()
            ' Lets pending window messages run after the new output is requested and before the
            ' print preview dialog opens.
            Application.DoEvents()
            WBrowser.ShowPrintPreviewDialog()
            vmSKRYTPOZADI = False
            vypisDatovehoModelu()
        Else
            WBrowser.ShowPrintPreviewDialog()
        End If
    End Sub

    'událost výběru popisu struktury datových souborů
    '------------------------------------------------
    Private Sub WBMenuS_Click(sender As Object, e As EventArgs) Handles WBMenuS.Click
        ' Each of these menu handlers picks a view by setting vmTYP to a code ("S", "T", "C",
        ' "STC"), then triggers a new listing.
        vmTYP = "S"
        vypisDatovehoModelu()
    End Sub

    'událost výběru popisu struktury tabulek
    '---------------------------------------
    Private Sub WBMenuT_Click(sender As Object, e As EventArgs) Handles WBMenuT.Click
        vmTYP = "T"
        vypisDatovehoModelu()
    End Sub

    'událost výběru popisu struktury číselníků
    '-----------------------------------------
    Private Sub WBMenuC_Click(sender As Object, e As EventArgs) Handles WBMenuC.Click
        vmTYP = "C"
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuSTC_Click(sender As Object, e As EventArgs) Handles WBMenuSTC.Click
        vmTYP = "STC"
        vypisDatovehoModelu()
    End Sub

    'Událost výběru výpisu datového modelu pouze pro tabulky/sloupce uvedené v datovém modelu
    '-----------------------------------------------------------------------------------------------
    Private Sub WBMenuFS_Click(sender As Object, e As EventArgs) Handles WBMenuFS.Click
        ' Copies the menu item's check state into the shared flag before the listing runs, so the
        ' flag always matches the menu.
        vmFILTRSESTAVENI = WBMenuFS.Checked
        vypisDatovehoModelu()
    End Sub

    'Událost výběru všech tabulek datového modelu
    '--------------------------------------------
    Private Sub WBMenuVT_Click(sender As Object, e As EventArgs) Handles WBMenuVT.Click
        vmVSECHNYTABULKY = WBMenuVT.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuD_Click(sender As Object, e As EventArgs) Handles WBMenuD.Click
        ' Checked shows the table list panel. Unchecked collapses it and falls back to vmTYP "S",
        ' so the data view "D" is not left active without its list.
        If WBMenuD.Checked = True Then
            SplitContainerMain.Panel1Collapsed = False
        Else
            SplitContainerMain.Panel1Collapsed = True
            vmTYP = "S"
        End If
        vypisDatovehoModelu()
    End Sub

    'Událost výběru výpisu konkrétní tabulky
    '---------------------------------------
    Private Sub ListViewData_MouseClick(sender As Object, e As MouseEventArgs) Handles ListViewData.MouseClick
        vmTYP = "D"
        ' The table to list comes from the clicked item's Tag.
        vmTABLE = ListViewData.SelectedItems(0).Tag
        ' Empty Tags reset paging, and the paging handlers treat a non-numeric page as page 1.
        WBMenuDNum.Tag = ""
        WBMenuDInfo.Tag = ""
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    'událost posunutí oddělovače
    '----------------------------
    Private Sub SplitContainer_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        'Přeskakuj při chybě
        On Error Resume Next
        'nastav šířku seznamu dlaždic
        ListViewData.TileSize = New Size(SplitContainerMain.Panel1.Width - 20, 40)
    End Sub

    Private Sub WBMenuDFirst_Click(sender As Object, e As EventArgs) Handles WBMenuDFirst.Click
        ' Jumps to page 1 regardless of the current Tag.
        WBMenuDNum.Tag = 1
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDPrev_Click(sender As Object, e As EventArgs) Handles WBMenuDPrev.Click
        ' Page 3 becomes 2, page 1 stays 1, and an empty Tag becomes 1.
        If IsNumeric(WBMenuDNum.Tag) = True Then
            If WBMenuDNum.Tag > 1 Then
                WBMenuDNum.Tag = WBMenuDNum.Tag - 1
            End If
        Else
            WBMenuDNum.Tag = 1
        End If
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDNext_Click(sender As Object, e As EventArgs) Handles WBMenuDNext.Click
        ' The step forward needs a numeric upper bound in WBMenuDInfo.Tag: page 4 of 5 becomes 5,
        ' page 5 of 5 stays. Without a bound the page is set to 1.
        If IsNumeric(WBMenuDInfo.Tag) = True Then
            If WBMenuDNum.Tag < WBMenuDInfo.Tag Then
                WBMenuDNum.Tag = WBMenuDNum.Tag + 1
            End If
        Else
            WBMenuDNum.Tag = 1
        End If
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDLast_Click(sender As Object, e As EventArgs) Handles WBMenuDLast.Click
        ' Copies the stored upper bound as the page number; if that Tag is empty, the page becomes
        ' empty too.
        WBMenuDNum.Tag = WBMenuDInfo.Tag
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDInfo_Click(sender As Object, e As EventArgs) Handles WBMenuDInfo.Click
        Dim filtr As Object = WBMenuDFiltr.Text
        ' Offers the current filter for editing. A cancelled InputBox returns an empty string,
        ' which clears the filter.
        filtr = InputBox("Nastavit filtr dat (budou vybrány všechny záznamy obshující zadaný řetězec):", "Filtr", filtr)
        WBMenuDFiltr.Text = filtr
        If filtr <> "" Then
            ' Red text on WBMenuDInfo marks an active filter, and black marks none.
            WBMenuDInfo.ForeColor = Color.Red
        Else
            WBMenuDInfo.ForeColor = Color.Black
        End If
        ' A new filter changes the record count, so page and bound are reset before listing.
        WBMenuDNum.Tag = ""
        WBMenuDInfo.Tag = ""
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuIO_Click(sender As Object, e As EventArgs) Handles WBMenuIO.Click
        ' Stores the menu's check state in vmTEXTIO before the listing runs.
        vmTEXTIO = WBMenuIO.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCS_Click(sender As Object, e As EventArgs) Handles WBMenuCS.Click
        ' Stores the menu's check state in vmJENSLOUPCESESTAVENI before the listing runs.
        vmJENSLOUPCESESTAVENI = WBMenuCS.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTS_Click(sender As Object, e As EventArgs) Handles WBMenuTS.Click
        ' This handler and the similar ones below set no shared variable here; they only rerun
        ' vypisDatovehoModelu.
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTF_Click(sender As Object, e As EventArgs) Handles WBMenuTF.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCD_Click(sender As Object, e As EventArgs) Handles WBMenuCD.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCK_Click(sender As Object, e As EventArgs) Handles WBMenuCK.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCR_Click(sender As Object, e As EventArgs) Handles WBMenuCR.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCP_Click(sender As Object, e As EventArgs) Handles WBMenuCP.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCC_Click(sender As Object, e As EventArgs) Handles WBMenuCC.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTCS_Click(sender As Object, e As EventArgs) Handles WBMenuTCS.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuDDo_Click(sender As Object, e As EventArgs) Handles WBMenuDDo.Click
        vmTYP = "D"
        ' With no item selected in ListViewData, the table shown before stays.
        If ListViewData.SelectedItems.Count > 0 Then vmTABLE = ListViewData.SelectedItems(0).Tag
        WBMenuDNum.Tag = ""
        WBMenuDInfo.Tag = ""
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuG_Click(sender As Object, e As EventArgs) Handles WBMenuG.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCX_Click(sender As Object, e As EventArgs) Handles WBMenuCX.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuSC_Click(sender As Object, e As EventArgs) Handles WBMenuSC.Click
        ' Offers a choice of 1 to 10 columns and shows the current vmPOCETSLOUPCU value in the
        ' prompt.
        Dim odpoved As Object = DLLTOOLS.FrmMsgBox.zpravaInputList(Text, "Zadejte počet sloupců přehledu tabulek:" & vbCrLf & "(současné nastavení: " & vmPOCETSLOUPCU & ")", "1;2;3;4;5;6;7;8;9;10", False, True, "INPUT")
        ' An accepted answer starts with "YES" and the chosen value follows, so "YES4" gives 4.
        ' Any other answer leaves the setting unchanged.
        If Mid(odpoved, 1, 3) = "YES" Then
            vmPOCETSLOUPCU = Mid(odpoved, 4)
            ' Saves the new column count under the key "VMPOCETSLOUPCU" before the listing is
            ' produced again with it.
            ModulePublic.konfiguraceUiCfgModifikovat("VMPOCETSLOUPCU", vmPOCETSLOUPCU)
            vypisDatovehoModelu()
        End If
    End Sub
End Class
