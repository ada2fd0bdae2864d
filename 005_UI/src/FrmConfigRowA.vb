''' <summary>
''' Dialog for editing a list of values in a grid whose first column holds each row's zero-padded
''' index. The OK and Cancel labels store "OK" or "CANCEL" in Tag before closing. Dragging the
''' header label moves the form and dragging the resize label sizes it. Both share mousex/mousey,
''' captured on mouse down. Double-clicking the grid resizes the list and fills empty values, while
''' row add and remove handlers keep the indexes contiguous.
''' </summary>
Public Class FrmConfigRowA
    Dim drag As Boolean             ' pohyb okna - dragging
    Dim rs As Boolean               ' resize motion
    ''' <summary>
    ''' For a move these hold the cursor offset from the form's left and top edges. For a resize
    ''' they hold the offset from its width and height.
    ''' </summary>
    Dim mousex As Integer           ' pozice kurzoru myši na souřadné ose x
    Dim mousey As Integer           ' pozice kurzoru myši na souřadné ose y
    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        Me.Tag = "CANCEL"
        Me.Close()
    End Sub
    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Me.Tag = "OK"
        Me.Close()
    End Sub
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Cursor at 500 with Left 300 stores 200, so moving the cursor to 550 sets Left to 350 and
        ' the grip point stays under the cursor.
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
        ' Cursor at 800 with Width 400 stores 400, so a cursor at 850 gives Width 450.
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
    Private Sub FrmConfigRowA_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        LblHead.Text = Me.Text
    End Sub

    Private Sub DGRowA_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRowA.CellDoubleClick
        ' The last row is kept as an extra row beyond the values, so RowCount 6 means 5 values.
        Dim cnt = DGRowA.RowCount - 1
        Dim sCnt As Object = InputBox("Nový počet hodnot pole:" & vbNewLine & "(stávající počet hodnot je " & cnt & ")", "Změna rozměru pole", cnt)

        ' Cancelling InputBox returns an empty string, which is not numeric, so the grid is left
        ' unchanged.
        If IsNumeric(sCnt) AndAlso sCnt >= 0 Then
            Dim val = InputBox("Předvyplnit prázdné hodnoty:", "Předvyplnění hodnot pole")
            ' An answer of 3 gives rows 00 to 03. Empty values in rows 0 to 2 get the fill value,
            ' and the last row stays untouched.
            DGRowA.RowCount = sCnt + 1
            For i = 0 To DGRowA.RowCount - 1
                DGRowA.Rows.Item(i).Cells(0).Value = Format(i, "00")
                If DGRowA.Rows.Item(i).Cells(1).Value = "" And i < DGRowA.RowCount - 1 Then DGRowA.Rows.Item(i).Cells(1).Value = val
                DGRowA.Rows.Item(i).Cells(1).Selected = False
            Next
        End If
    End Sub

    Private Sub DGRowA_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DGRowA.RowsAdded
        ' Errors from these lines are ignored and the handler simply continues.
        On Error Resume Next
        Dim id = DGRowA.Rows.Count - 1
        DGRowA.Rows.Item(id).Cells("DGRowAIdx").Value = Format(id, "00")
        DGRowA.Rows.Item(id).Cells("DGRowAVal").Selected = True
    End Sub

    Private Sub DGRowA_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DGRowA.RowsRemoved
        Dim cnt = DGRowA.Rows.Count - 1
        ' Renumbers every row from 00, so indexes have no gap after a deletion.
        For i = 0 To cnt
            DGRowA.Rows.Item(i).Cells("DGRowAIdx").Value = Format(i, "00")
        Next
    End Sub

End Class
