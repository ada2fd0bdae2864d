''' <summary>
''' A modal message dialog whose shared functions build and configure a fresh instance, show it, and
''' return the string the button handlers leave in Tag. zpravaDialog selects the plain, text,
''' password or list layout, the buttons and the icon before calling ShowDialog. Yes returns "YES"
''' followed by the typed text or chosen list item, No returns "NO" and Cancel returns "CANCEL". The
''' header label mirrors the form's Text and acts as the handle for dragging the form by mouse.
''' </summary>
Public Class FrmMsgBox
    ''' <summary>
    ''' Set on header mouse down and cleared on mouse up; MouseMove repositions the form only while
    ''' it is True.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Shared by all dialogs; when not Nothing it is put on the header label of every dialog built
    ''' afterwards.
    ''' </summary>
    Public Shared msgboxstripeimage As Image

    ''' <summary>
    ''' Keeps the header label in step with Text, so setting msgbox.Text in zpravaDialog is what
    ''' shows the title.
    ''' </summary>
    Private Sub FrmMsgBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Text
    End Sub

    Private Sub BtnYes_Click(sender As Object, e As EventArgs) Handles BtnYes.Click
        ' The input is appended straight after the three-letter prefix, e.g. typing "abc" yields
        ' "YESabc", and an empty box yields just "YES".
        If TxtMsg.Visible Then
            Tag = "YES" & TxtMsg.Text
        ElseIf CmbMsg.Visible Then
            Tag = "YES" & CmbMsg.Text
        Else
            Tag = "YES"
        End If
        Close()
    End Sub

    Private Sub BtnNe_Click(sender As Object, e As EventArgs) Handles BtnNe.Click
        Tag = "NO"
        Close()
    End Sub

    Private Sub BtnStorno_Click(sender As Object, e As EventArgs) Handles BtnStorno.Click
        Tag = "CANCEL"
        Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True    'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - Me.Left  'Sets mousex to the current position of the mouse minus the form location, so the mouse retains in the same 'place' of the form
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top   'Same as above
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag = True Then  'If drag is true (Mouse is down - look above)
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey  'Form's top co-ordinate is equal to the mouses location minus mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex  'Same for the left co-ordinate
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False   'Sets drag to false
    End Sub
    
    ''' <summary>
    ''' No As clause is given, so these functions return Object, holding whatever string Tag held
    ''' when the dialog closed.
    ''' </summary>
    Public Shared Function zprava(nadpis As String, textzpravy As String, btnno As Boolean, btncancel As Boolean, icon As String)
        Return zpravaDialog("MSG", nadpis, textzpravy, "", btnno, btncancel, icon)
    End Function
    Public Shared Function zpravaInputPassword(nadpis As String, textzpravy As String, vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String)
        Return zpravaDialog("PASSWORD", nadpis, textzpravy, vychozihodnota, btnno, btncancel, icon)
    End Function

    Public Shared Function zpravaInput(nadpis As String, textzpravy As String, vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String)
        Return zpravaDialog("INPUT", nadpis, textzpravy, vychozihodnota, btnno, btncancel, icon)
    End Function

    Public Shared Function zpravaInputList(nadpis As String, textzpravy As String, seznamhodnot As String, btnno As Boolean, btncancel As Boolean, icon As String)
        Return zpravaDialog("LIST", nadpis, textzpravy, seznamhodnot, btnno, btncancel, icon)
    End Function

    ''' <summary>
    ''' Any typ other than INPUT, PASSWORD or LIST falls to the plain-message layout, and an empty
    ''' nadpis becomes "VSTOOLS".
    ''' </summary>
    Private Shared Function zpravaDialog(typ As String, nadpis As String, textzpravy As String, vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String)
        Dim msgbox = New FrmMsgBox
        If FrmMsgBox.msgboxstripeimage IsNot Nothing Then
            msgbox.LblHead.Image = FrmMsgBox.msgboxstripeimage
        End If

        If nadpis = "" Then
            nadpis = "VSTOOLS"
        End If
        msgbox.Text = nadpis
        If typ = "INPUT" Then
            msgbox.TxtMsg.Visible = True
            ' Setting the null character clears any mask, so INPUT shows text plainly while
            ' PASSWORD masks it with "*".
            msgbox.TxtMsg.PasswordChar = vbNullChar
            msgbox.TxtMsg.Text = vychozihodnota
            msgbox.CmbMsg.Visible = False
            msgbox.LblMsg.Padding = New Padding(0, 14, 0, 4)
        ElseIf typ = "PASSWORD" Then
            msgbox.TxtMsg.Visible = True
            msgbox.TxtMsg.PasswordChar = "*"
            msgbox.TxtMsg.Text = vychozihodnota
            msgbox.CmbMsg.Visible = False
            msgbox.LblMsg.Padding = New Padding(0, 14, 0, 4)
        ElseIf typ = "LIST" Then
            msgbox.CmbMsg.Visible = True
            Dim seznamarray()
            msgbox.CmbMsg.Items.Clear()
            ' The values are separated by ";", e.g. "a;b;c" gives three items; an empty string
            ' still gives one empty item, so SelectedIndex 0 is valid.
            seznamarray = Split(vychozihodnota, ";")
            msgbox.CmbMsg.Items.AddRange(seznamarray)
            msgbox.CmbMsg.SelectedIndex = 0
            msgbox.TxtMsg.Visible = False
            msgbox.LblMsg.Padding = New Padding(0, 14, 0, 4)
        Else
            msgbox.TxtMsg.Visible = False
            msgbox.CmbMsg.Visible = False
            ' The extra bottom padding fills the space that the hidden input controls would
            ' otherwise take.
            msgbox.LblMsg.Padding = New Padding(0, 14, 0, 24)
        End If
        msgbox.LblMsg.Text = textzpravy

        If btnno = True Then
            msgbox.BtnNe.Visible = True
        Else
            msgbox.BtnNe.Visible = False
        End If
        If btncancel = True Then
            msgbox.BtnStorno.Visible = True
        Else
            msgbox.BtnStorno.Visible = False
        End If
        ' The Yes button reads "Ano" when a No button is shown, and "OK" otherwise.
        If btnno = True Then
            msgbox.BtnYes.Text = "Ano"
        Else
            msgbox.BtnYes.Text = "OK"
        End If

        ' Any unmatched or empty icon name falls through to the alert image.
        If icon = "OK" Then
            msgbox.PanelIcon.BackgroundImage = My.Resources.icook
        ElseIf icon = "CRITICAL" Then
            msgbox.PanelIcon.BackgroundImage = My.Resources.icoerr
        ElseIf icon = "INFORMATION" Then
            msgbox.PanelIcon.BackgroundImage = My.Resources.icoinfo
        ElseIf icon = "QUESTION" Then
            msgbox.PanelIcon.BackgroundImage = My.Resources.icoquestion
        ElseIf icon = "INPUT" Then
            msgbox.PanelIcon.BackgroundImage = My.Resources.icoinput
        Else
            msgbox.PanelIcon.BackgroundImage = My.Resources.icoalert
        End If

        msgbox.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        msgbox.ShowDialog()
        ' ShowDialog blocks until a handler sets Tag and calls Close, so Tag must be read here,
        ' before Dispose.
        zpravaDialog = msgbox.Tag
        msgbox.Dispose()
    End Function
End Class
