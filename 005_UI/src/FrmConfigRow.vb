''' <summary>
''' Shows a grid of configuration rows in a form that the user moves and resizes with labels, and
''' closing through either label leaves "OK" or "CANCEL" in the form's Tag. Moving and resizing
''' share one pair of cursor-offset fields, which mouse down sets and mouse move reads. Editing
''' column 1 updates the count in column 2, and Escape offers to put back the value held in the
''' cell's Tag.
''' </summary>
Public Class FrmConfigRow
    ''' <summary>
    ''' mousex and mousey hold the offset taken at mouse down: from the form's top-left corner while
    ''' dragging, or from its width and height while resizing. drag and rs say which mode is active.
    ''' </summary>
    Dim drag, rs As Boolean, mousex, mousey As Integer
    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        Tag = "CANCEL"
        Close()
    End Sub

    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Tag = "OK"
        Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeping the offset lets the form follow the cursor without its corner jumping under the
        ' pointer.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Example: with the cursor at X 900 on a form 600 wide, 300 is stored, and moving the
        ' cursor to 950 sets Width to 650.
        mousex = System.Windows.Forms.Cursor.Position.X - Width
        mousey = System.Windows.Forms.Cursor.Position.Y - Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Height = System.Windows.Forms.Cursor.Position.Y - mousey
            Width = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    Private Sub FrmConfigRow_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Text
    End Sub

    Private Sub DGRow_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRow.CellDoubleClick
        editConfigRowA(e.RowIndex)
    End Sub

    Private Sub DGRow_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGRow.CellValueChanged
        If DGRow.SelectedCells.Count > 0 And e.ColumnIndex = 1 Then
            ' Column 2 gets the number of semicolon-separated parts in the current cell, e.g.
            ' "a;b;c" gives UBound 2, so 3.
            DGRow.CurrentRow.Cells(2).Value = UBound(Split(DGRow.CurrentCell.Value, ";", , CompareMethod.Binary)) + 1
        End If
    End Sub

    Private Sub DGRow_KeyUp(sender As Object, e As KeyEventArgs) Handles DGRow.KeyUp
        ' Any runtime error in this handler is skipped, and execution goes on with the next
        ' statement.
        On Error Resume Next
        ' The cell's Tag is the value offered for restoring, and read-only cells are left alone.
        If DGRow.CurrentCell IsNot Nothing AndAlso Not DGRow.CurrentCell.ReadOnly And e.KeyCode = Keys.Escape Then 'jestliže byla stisknuta ESC vyvolá naplnění původní hodnoty
            Dim polozka = DGRow.CurrentRow.Cells(0).Value
            If DGRow.CurrentCell.Value = DGRow.CurrentCell.Tag Then
                MsgBox("Aktuální hodnota položky """ & polozka & """ odpovídá původní hodnotě.", MsgBoxStyle.OkOnly, "Zrušit změny")
            Else
                Dim oMsg = MsgBox("Nastavit hodnotu položky """ & polozka & """ na původní hodnotu?" & vbNewLine &
                                  "Původní hodnota položky: """ & DGRow.CurrentCell.Tag & """", MsgBoxStyle.YesNo, "Zrušit změny")
                If oMsg = vbYes Then DGRow.CurrentCell.Value = DGRow.CurrentCell.Tag
            End If
        End If
    End Sub
End Class
