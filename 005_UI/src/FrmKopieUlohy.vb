''' <summary>
''' Dialog whose Storno button empties TextUloha before closing while OK closes with the text left
''' as entered; pressing, moving and releasing the mouse on LblHead drags the form.
''' </summary>
Public Class FrmKopieUlohy

    'Allow Form Dragging 
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, kept fixed while dragging.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub BtnStorno_Click(sender As Object, e As EventArgs) Handles BtnStorno.Click
        TextUloha.Text = ""
        Me.Close()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Me.Close()
    End Sub

    Private Sub LblHead_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Example: cursor X 500 and form Left 420 give mousex 80, so moving the cursor to 600 sets
        ' Left to 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub
End Class
