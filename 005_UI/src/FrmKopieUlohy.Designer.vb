<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmKopieUlohy
    Inherits System.Windows.Forms.Form

    'Form reimplements Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmKopieUlohy))
        Me.CmbUloziste = New System.Windows.Forms.ComboBox()
        Me.LblUloha = New System.Windows.Forms.Label()
        Me.LblUloziste = New System.Windows.Forms.Label()
        Me.TextUloha = New System.Windows.Forms.TextBox()
        Me.BtnStorno = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.LblWebmap = New System.Windows.Forms.Label()
        Me.CmbWebmap = New System.Windows.Forms.ComboBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'CmbUloziste
        '
        Me.CmbUloziste.BackColor = System.Drawing.SystemColors.Window
        Me.CmbUloziste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUloziste.FormattingEnabled = True
        Me.CmbUloziste.Location = New System.Drawing.Point(9, 59)
        Me.CmbUloziste.Name = "CmbUloziste"
        Me.CmbUloziste.Size = New System.Drawing.Size(422, 21)
        Me.CmbUloziste.TabIndex = 9
        '
        'LblUloha
        '
        Me.LblUloha.Location = New System.Drawing.Point(6, 97)
        Me.LblUloha.Name = "LblUloha"
        Me.LblUloha.Size = New System.Drawing.Size(430, 22)
        Me.LblUloha.TabIndex = 8
        Me.LblUloha.Text = "Název úlohy / uložit jako"
        '
        'LblUloziste
        '
        Me.LblUloziste.Location = New System.Drawing.Point(6, 44)
        Me.LblUloziste.Name = "LblUloziste"
        Me.LblUloziste.Size = New System.Drawing.Size(430, 22)
        Me.LblUloziste.TabIndex = 7
        Me.LblUloziste.Text = "Složka úloh"
        '
        'TextUloha
        '
        Me.TextUloha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextUloha.Location = New System.Drawing.Point(9, 113)
        Me.TextUloha.Name = "TextUloha"
        Me.TextUloha.Size = New System.Drawing.Size(422, 20)
        Me.TextUloha.TabIndex = 10
        '
        'BtnStorno
        '
        Me.BtnStorno.Location = New System.Drawing.Point(234, 202)
        Me.BtnStorno.Name = "BtnStorno"
        Me.BtnStorno.Size = New System.Drawing.Size(75, 23)
        Me.BtnStorno.TabIndex = 12
        Me.BtnStorno.Text = "Storno"
        Me.BtnStorno.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(133, 202)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(75, 23)
        Me.BtnOk.TabIndex = 11
        Me.BtnOk.Text = "OK"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'LblWebmap
        '
        Me.LblWebmap.Location = New System.Drawing.Point(6, 150)
        Me.LblWebmap.Name = "LblWebmap"
        Me.LblWebmap.Size = New System.Drawing.Size(430, 22)
        Me.LblWebmap.TabIndex = 13
        Me.LblWebmap.Text = "Změnit meze mapy pro zobrazení v editoru dat"
        '
        'CmbWebmap
        '
        Me.CmbWebmap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWebmap.FormattingEnabled = True
        Me.CmbWebmap.Location = New System.Drawing.Point(9, 166)
        Me.CmbWebmap.Name = "CmbWebmap"
        Me.CmbWebmap.Size = New System.Drawing.Size(422, 21)
        Me.CmbWebmap.TabIndex = 14
        '
        'LblHead
        '
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(422, 19)
        Me.LblHead.TabIndex = 46
        Me.LblHead.Text = "Název a umístění úlohy"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelLine
        '
        Me.PanelLine.BackColor = System.Drawing.Color.DimGray
        Me.PanelLine.Location = New System.Drawing.Point(9, 230)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(422, 3)
        Me.PanelLine.TabIndex = 47
        '
        'FrmKopieUlohy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(440, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelLine)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.CmbWebmap)
        Me.Controls.Add(Me.LblWebmap)
        Me.Controls.Add(Me.BtnStorno)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.TextUloha)
        Me.Controls.Add(Me.CmbUloziste)
        Me.Controls.Add(Me.LblUloha)
        Me.Controls.Add(Me.LblUloziste)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmKopieUlohy"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kopie úlohy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmbUloziste As System.Windows.Forms.ComboBox
    Friend WithEvents LblUloha As System.Windows.Forms.Label
    Friend WithEvents LblUloziste As System.Windows.Forms.Label
    Friend WithEvents TextUloha As System.Windows.Forms.TextBox
    Friend WithEvents BtnStorno As System.Windows.Forms.Button
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents LblWebmap As System.Windows.Forms.Label
    Friend WithEvents CmbWebmap As System.Windows.Forms.ComboBox
    Friend WithEvents LblHead As Label
    Friend WithEvents PanelLine As Panel
End Class
