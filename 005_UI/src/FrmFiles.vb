''' <summary>
''' A file-picking dialog that reports its result through Tag, set to OK or CANCEL just before
''' closing, so the caller reads Tag once the form has closed. The header label moves the window and
''' the resize label sizes it: mouse down stores a cursor offset, each move reapplies it, and mouse
''' up ends the gesture. Loading the form and changing the selection in the checked list both
''' recount files and sizes from the folder path in the list's Tag. Double-clicking a line in the
''' text list lets the user edit the text after its bracketed prefix.
''' </summary>
Public Class FrmFiles
    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        Me.Tag = "CANCEL"
        Me.Close()
    End Sub

    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Me.Tag = "OK"
        Me.Close()
    End Sub

    ''' <summary>
    ''' mousex and mousey are shared by both gestures: they hold the offset from the form's position
    ''' while moving, or from its size while resizing.
    ''' </summary>
    Private drag As Boolean
    Private rs As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' The offset stays fixed during a move: with the cursor at 500 and Left at 300 it is 200,
        ' so moving the cursor to 550 puts Left at 350.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Size then follows the cursor one to one: with the cursor at 800 and Width at 600 the
        ' offset is 200, so the cursor at 850 sets Width to 650.
        mousex = Windows.Forms.Cursor.Position.X - Me.Width
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    Private Sub FrmFiles_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        LblHead.Text = Me.Text
    End Sub

    Private Sub ChkLstBoxFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ChkLstBoxFiles.SelectedIndexChanged
        souboryInfo()
    End Sub

    Private Sub souboryInfo()
        Dim adr, pocet, poctenozaskrt, velikostvse, velikostkopir
        ' Tag must hold the folder path, because each item's text is joined to it with a backslash
        ' to build the file path.
        adr = ChkLstBoxFiles.Tag
        pocet = ChkLstBoxFiles.Items.Count
        poctenozaskrt = ChkLstBoxFiles.CheckedItems.Count
        velikostvse = 0
        velikostkopir = 0
        For i = 0 To pocet - 1
            Dim souboris As New System.IO.FileInfo(adr & "\" & ChkLstBoxFiles.Items(i))
            velikostvse = velikostvse + souboris.Length
        Next
        For i = 0 To poctenozaskrt - 1
            Dim souboris As New System.IO.FileInfo(adr & "\" & ChkLstBoxFiles.CheckedItems(i))
            velikostkopir = velikostkopir + souboris.Length
        Next
        ' Converts the byte totals to megabytes: 3,145,728 bytes becomes 3.0.
        velikostvse = velikostvse / 1024 / 1024
        velikostkopir = velikostkopir / 1024 / 1024
        LblFilesInfo.Text = "Vybráno " & poctenozaskrt & " souborů (" & Format(velikostkopir, "# ##0.0") & " MB) z celkem " & pocet & " (" & Format(velikostvse, "# ##0.0") & " MB)"
    End Sub

    Private Sub FrmFiles_Load(sender As Object, e As EventArgs) Handles Me.Load
        souboryInfo()
    End Sub

    Private Sub LstBoxText_DoubleClick(sender As Object, e As EventArgs) Handles LstBoxText.DoubleClick
        On Error Resume Next
        Dim n, t, x, retez
        ' n keeps the text up to and including the first "]", and t is the trimmed rest. If the
        ' line has no "]", InStr returns 0, so n is empty and t is the whole line.
        n = Mid(LstBoxText.SelectedItem, 1, InStr(LstBoxText.SelectedItem, "]"))
        t = Trim(Mid(LstBoxText.SelectedItem, InStr(LstBoxText.SelectedItem, "]") + 1))
        x = InputBox("Položka: " & n & vbNewLine & vbNewLine & "První znak určuje způsob načtení:" & vbNewLine & "+ ... text bude přidán" & vbNewLine & "@ ... text bude nahrazen", "Editace textu položky", t)
        ' Empty input, which includes pressing Cancel, leaves the line unchanged. Any other text
        ' gets a "+" in front unless it already starts with "+" or "@", and the new line replaces
        ' the old one at the same index.
        If x <> "" Then
            If Mid(x, 1, 1) <> "+" And Mid(x, 1, 1) <> "@" Then x = "+" & x
            Dim index
            index = LstBoxText.SelectedIndex
            LstBoxText.Items().RemoveAt(index)
            LstBoxText.Items().Insert(index, n & " " & x)
        End If

    End Sub
End Class
