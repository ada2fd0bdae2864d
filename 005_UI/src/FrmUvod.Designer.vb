<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmUvod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RBStart As System.Windows.Forms.RadioButton
    Friend WithEvents RBHelp As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents PanelLine As System.Windows.Forms.Panel
    Friend WithEvents ChkDisable As System.Windows.Forms.CheckBox
    Friend WithEvents PanelIcon As System.Windows.Forms.Panel
    Friend WithEvents ChkCheckWM3 As CheckBox
    Friend WithEvents ChkZvyraznitVSU As CheckBox
    Friend WithEvents Group As GroupBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUvod))
        Me.RBStart = New System.Windows.Forms.RadioButton()
        Me.RBHelp = New System.Windows.Forms.RadioButton()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.Group = New System.Windows.Forms.GroupBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.ChkDisable = New System.Windows.Forms.CheckBox()
        Me.PanelIcon = New System.Windows.Forms.Panel()
        Me.ChkCheckWM3 = New System.Windows.Forms.CheckBox()
        Me.ChkZvyraznitVSU = New System.Windows.Forms.CheckBox()
        Me.Group.SuspendLayout()
        Me.SuspendLayout()
        '
        'RBStart
        '
        Me.RBStart.Checked = True
        Me.RBStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBStart.Location = New System.Drawing.Point(8, 24)
        Me.RBStart.Name = "RBStart"
        Me.RBStart.Size = New System.Drawing.Size(282, 20)
        Me.RBStart.TabIndex = 0
        Me.RBStart.TabStop = True
        Me.RBStart.Text = "Přejít do správce úloh a zahájit práci s daty"
        '
        'RBHelp
        '
        Me.RBHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBHelp.Location = New System.Drawing.Point(8, 48)
        Me.RBHelp.Name = "RBHelp"
        Me.RBHelp.Size = New System.Drawing.Size(282, 20)
        Me.RBHelp.TabIndex = 1
        Me.RBHelp.Text = "Zobrazit uživatelskou příručku"
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(276, 260)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(112, 24)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "Pokračovat  >>"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'Group
        '
        Me.Group.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Group.Controls.Add(Me.RBStart)
        Me.Group.Controls.Add(Me.RBHelp)
        Me.Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Group.Location = New System.Drawing.Point(92, 39)
        Me.Group.Name = "Group"
        Me.Group.Size = New System.Drawing.Size(296, 88)
        Me.Group.TabIndex = 3
        Me.Group.TabStop = False
        Me.Group.Text = "Spuštění aplikace"
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(382, 19)
        Me.LblHead.TabIndex = 17
        Me.LblHead.Text = "Spuštění aplikace"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelLine
        '
        Me.PanelLine.BackColor = System.Drawing.Color.DimGray
        Me.PanelLine.Location = New System.Drawing.Point(9, 290)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(382, 3)
        Me.PanelLine.TabIndex = 18
        '
        'ChkDisable
        '
        Me.ChkDisable.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkDisable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkDisable.Location = New System.Drawing.Point(12, 205)
        Me.ChkDisable.Name = "ChkDisable"
        Me.ChkDisable.Size = New System.Drawing.Size(370, 37)
        Me.ChkDisable.TabIndex = 19
        Me.ChkDisable.Text = "Tento dialog již nezobrazovat (zobrazování dialogu lze kdykoli opět " & vbCrLf & "zapnout prostřednictvím nabídky ""Nápověda > Úvodní dialog"")"
        Me.ChkDisable.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkDisable.UseVisualStyleBackColor = True
        '
        'PanelIcon
        '
        Me.PanelIcon.BackgroundImage = CType(resources.GetObject("PanelIcon.BackgroundImage"), System.Drawing.Image)
        Me.PanelIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelIcon.Location = New System.Drawing.Point(9, 39)
        Me.PanelIcon.Name = "PanelIcon"
        Me.PanelIcon.Size = New System.Drawing.Size(79, 88)
        Me.PanelIcon.TabIndex = 50
        '
        'ChkCheckWM3
        '
        Me.ChkCheckWM3.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkCheckWM3.Checked = True
        Me.ChkCheckWM3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCheckWM3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkCheckWM3.Location = New System.Drawing.Point(12, 137)
        Me.ChkCheckWM3.Name = "ChkCheckWM3"
        Me.ChkCheckWM3.Size = New System.Drawing.Size(370, 30)
        Me.ChkCheckWM3.TabIndex = 51
        Me.ChkCheckWM3.Text = "Kontrolovat verze souboru projektu WebMap při spouštění editoru dat " & vbCrLf & "a nabízet aktualizaci souboru, je-li dostupná"
        Me.ChkCheckWM3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkCheckWM3.UseVisualStyleBackColor = True
        '
        'ChkZvyraznitVSU
        '
        Me.ChkZvyraznitVSU.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkZvyraznitVSU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkZvyraznitVSU.Location = New System.Drawing.Point(12, 173)
        Me.ChkZvyraznitVSU.Name = "ChkZvyraznitVSU"
        Me.ChkZvyraznitVSU.Size = New System.Drawing.Size(370, 26)
        Me.ChkZvyraznitVSU.TabIndex = 52
        Me.ChkZvyraznitVSU.Text = "V seznamu složek úloh zvýrazňovat výchozí složku úloh aplikace"
        Me.ChkZvyraznitVSU.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkZvyraznitVSU.UseVisualStyleBackColor = True
        '
        'FrmUvod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.ControlBox = False
        Me.Controls.Add(Me.ChkZvyraznitVSU)
        Me.Controls.Add(Me.ChkCheckWM3)
        Me.Controls.Add(Me.PanelIcon)
        Me.Controls.Add(Me.ChkDisable)
        Me.Controls.Add(Me.PanelLine)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.Group)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUvod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spuštění"
        Me.TopMost = True
        Me.Group.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
