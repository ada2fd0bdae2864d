<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmParams
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmParams))
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuL = New System.Windows.Forms.MenuStrip()
        Me.MenuLN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNNap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNLic = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuLNOap = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpustitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonecToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLU = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLULog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblData = New System.Windows.Forms.Label()
        Me.TxtData = New System.Windows.Forms.TextBox()
        Me.ChkPorPrf = New System.Windows.Forms.CheckBox()
        Me.ChkEl = New System.Windows.Forms.CheckBox()
        Me.ChkIZP = New System.Windows.Forms.CheckBox()
        Me.GroupKTA = New System.Windows.Forms.GroupBox()
        Me.RBKTAZ = New System.Windows.Forms.RadioButton()
        Me.RBKTAP = New System.Windows.Forms.RadioButton()
        Me.RBKTAK = New System.Windows.Forms.RadioButton()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.GroupVypocet = New System.Windows.Forms.GroupBox()
        Me.RBVypT = New System.Windows.Forms.RadioButton()
        Me.RBVypZ = New System.Windows.Forms.RadioButton()
        Me.MenuL.SuspendLayout()
        Me.GroupKTA.SuspendLayout()
        Me.GroupVypocet.SuspendLayout()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'MenuL
        '
        Me.MenuL.AutoSize = False
        Me.MenuL.BackColor = System.Drawing.Color.DimGray
        Me.MenuL.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuL.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLN, Me.SpustitToolStripMenuItem, Me.KonecToolStripMenuItem, Me.MenuLU})
        Me.MenuL.Location = New System.Drawing.Point(9, 272)
        Me.MenuL.Name = "MenuL"
        Me.MenuL.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuL.Size = New System.Drawing.Size(562, 19)
        Me.MenuL.TabIndex = 21
        '
        'MenuLN
        '
        Me.MenuLN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLNNap, Me.MenuLNLic, Me.MenuLNSep1, Me.MenuLNOap})
        Me.MenuLN.ForeColor = System.Drawing.Color.White
        Me.MenuLN.Name = "MenuLN"
        Me.MenuLN.Size = New System.Drawing.Size(73, 19)
        Me.MenuLN.Text = "Nápověda"
        '
        'MenuLNNap
        '
        Me.MenuLNNap.Name = "MenuLNNap"
        Me.MenuLNNap.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNNap.Text = "Nápověda"
        '
        'MenuLNLic
        '
        Me.MenuLNLic.Name = "MenuLNLic"
        Me.MenuLNLic.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNLic.Text = "Licence"
        '
        'MenuLNSep1
        '
        Me.MenuLNSep1.Name = "MenuLNSep1"
        Me.MenuLNSep1.Size = New System.Drawing.Size(125, 6)
        '
        'MenuLNOap
        '
        Me.MenuLNOap.Name = "MenuLNOap"
        Me.MenuLNOap.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNOap.Text = "O aplikaci"
        '
        'SpustitToolStripMenuItem
        '
        Me.SpustitToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SpustitToolStripMenuItem.BackColor = System.Drawing.Color.Orange
        Me.SpustitToolStripMenuItem.Name = "SpustitToolStripMenuItem"
        Me.SpustitToolStripMenuItem.Size = New System.Drawing.Size(55, 19)
        Me.SpustitToolStripMenuItem.Text = "Spustit"
        '
        'KonecToolStripMenuItem
        '
        Me.KonecToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.KonecToolStripMenuItem.BackColor = System.Drawing.Color.LightGray
        Me.KonecToolStripMenuItem.Name = "KonecToolStripMenuItem"
        Me.KonecToolStripMenuItem.Size = New System.Drawing.Size(52, 19)
        Me.KonecToolStripMenuItem.Text = "Konec"
        '
        'MenuLU
        '
        Me.MenuLU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLULog})
        Me.MenuLU.ForeColor = System.Drawing.Color.White
        Me.MenuLU.Name = "MenuLU"
        Me.MenuLU.Size = New System.Drawing.Size(50, 19)
        Me.MenuLU.Text = "Úloha"
        '
        'MenuLULog
        '
        Me.MenuLULog.Name = "MenuLULog"
        Me.MenuLULog.Size = New System.Drawing.Size(196, 22)
        Me.MenuLULog.Text = "Protokol o řešení úlohy"
        '
        'LblData
        '
        Me.LblData.AutoSize = True
        Me.LblData.Location = New System.Drawing.Point(9, 225)
        Me.LblData.Name = "LblData"
        Me.LblData.Size = New System.Drawing.Size(70, 13)
        Me.LblData.TabIndex = 22
        Me.LblData.Text = "Složka s daty"
        '
        'TxtData
        '
        Me.TxtData.BackColor = System.Drawing.SystemColors.Window
        Me.TxtData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtData.Location = New System.Drawing.Point(9, 241)
        Me.TxtData.Name = "TxtData"
        Me.TxtData.ReadOnly = True
        Me.TxtData.Size = New System.Drawing.Size(562, 20)
        Me.TxtData.TabIndex = 23
        '
        'ChkPorPrf
        '
        Me.ChkPorPrf.AutoSize = True
        Me.ChkPorPrf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPorPrf.Location = New System.Drawing.Point(12, 92)
        Me.ChkPorPrf.Name = "ChkPorPrf"
        Me.ChkPorPrf.Size = New System.Drawing.Size(404, 17)
        Me.ChkPorPrf.TabIndex = 29
        Me.ChkPorPrf.Text = "Zadané pořadí profilů nahradit pořadím podle id úseku toku a čísla polohy (Y/N)"
        Me.ChkPorPrf.UseVisualStyleBackColor = True
        '
        'ChkEl
        '
        Me.ChkEl.AutoSize = True
        Me.ChkEl.Checked = True
        Me.ChkEl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkEl.Location = New System.Drawing.Point(12, 115)
        Me.ChkEl.Name = "ChkEl"
        Me.ChkEl.Size = New System.Drawing.Size(357, 17)
        Me.ChkEl.TabIndex = 30
        Me.ChkEl.Text = "Provést výpočet výroby elektrické energie turbínami na nádržích (Y/N)"
        Me.ChkEl.UseVisualStyleBackColor = True
        '
        'ChkIZP
        '
        Me.ChkIZP.AutoSize = True
        Me.ChkIZP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkIZP.Location = New System.Drawing.Point(12, 138)
        Me.ChkIZP.Name = "ChkIZP"
        Me.ChkIZP.Size = New System.Drawing.Size(272, 17)
        Me.ChkIZP.TabIndex = 31
        Me.ChkIZP.Text = "Ignorovat záporné přítoky z mezipovodí profilů (Y/N)"
        Me.ChkIZP.UseVisualStyleBackColor = True
        '
        'GroupKTA
        '
        Me.GroupKTA.Controls.Add(Me.RBKTAZ)
        Me.GroupKTA.Controls.Add(Me.RBKTAP)
        Me.GroupKTA.Controls.Add(Me.RBKTAK)
        Me.GroupKTA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupKTA.Location = New System.Drawing.Point(9, 169)
        Me.GroupKTA.Name = "GroupKTA"
        Me.GroupKTA.Size = New System.Drawing.Size(562, 43)
        Me.GroupKTA.TabIndex = 33
        Me.GroupKTA.TabStop = False
        Me.GroupKTA.Text = "Požadavky  na kótu hladiny (KTA) řešit"
        '
        'RBKTAZ
        '
        Me.RBKTAZ.AutoSize = True
        Me.RBKTAZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKTAZ.Location = New System.Drawing.Point(325, 19)
        Me.RBKTAZ.Name = "RBKTAZ"
        Me.RBKTAZ.Size = New System.Drawing.Size(206, 17)
        Me.RBKTAZ.TabIndex = 2
        Me.RBKTAZ.Text = "Podle požadované zabezpečenosti (Z)"
        Me.RBKTAZ.UseVisualStyleBackColor = True
        '
        'RBKTAP
        '
        Me.RBKTAP.AutoSize = True
        Me.RBKTAP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKTAP.Location = New System.Drawing.Point(170, 19)
        Me.RBKTAP.Name = "RBKTAP"
        Me.RBKTAP.Size = New System.Drawing.Size(114, 17)
        Me.RBKTAP.TabIndex = 1
        Me.RBKTAP.Text = "Vždy jako první (P)"
        Me.RBKTAP.UseVisualStyleBackColor = True
        '
        'RBKTAK
        '
        Me.RBKTAK.AutoSize = True
        Me.RBKTAK.Checked = True
        Me.RBKTAK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKTAK.Location = New System.Drawing.Point(6, 19)
        Me.RBKTAK.Name = "RBKTAK"
        Me.RBKTAK.Size = New System.Drawing.Size(130, 17)
        Me.RBKTAK.TabIndex = 0
        Me.RBKTAK.TabStop = True
        Me.RBKTAK.Text = "Vždy jako poslední (K)"
        Me.RBKTAK.UseVisualStyleBackColor = True
        '
        'LblHead
        '
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(562, 19)
        Me.LblHead.TabIndex = 34
        Me.LblHead.Text = "VSTOOLS.PRGSIMUL - Volba parametrů výpočtu"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupVypocet
        '
        Me.GroupVypocet.Controls.Add(Me.RBVypT)
        Me.GroupVypocet.Controls.Add(Me.RBVypZ)
        Me.GroupVypocet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupVypocet.Location = New System.Drawing.Point(9, 43)
        Me.GroupVypocet.Name = "GroupVypocet"
        Me.GroupVypocet.Size = New System.Drawing.Size(562, 43)
        Me.GroupVypocet.TabIndex = 34
        Me.GroupVypocet.TabStop = False
        Me.GroupVypocet.Text = "Typ simulačního výpočtu"
        '
        'RBVypT
        '
        Me.RBVypT.AutoSize = True
        Me.RBVypT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBVypT.Location = New System.Drawing.Point(170, 19)
        Me.RBVypT.Name = "RBVypT"
        Me.RBVypT.Size = New System.Drawing.Size(184, 17)
        Me.RBVypT.TabIndex = 1
        Me.RBVypT.Text = "Transformace povodňové vlny (T)"
        Me.RBVypT.UseVisualStyleBackColor = True
        '
        'RBVypZ
        '
        Me.RBVypZ.AutoSize = True
        Me.RBVypZ.Checked = True
        Me.RBVypZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBVypZ.Location = New System.Drawing.Point(6, 19)
        Me.RBVypZ.Name = "RBVypZ"
        Me.RBVypZ.Size = New System.Drawing.Size(116, 17)
        Me.RBVypZ.TabIndex = 0
        Me.RBVypZ.TabStop = True
        Me.RBVypZ.Text = "Zásobní funkce (Z)"
        Me.RBVypZ.UseVisualStyleBackColor = True
        '
        'FrmParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(580, 300)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupVypocet)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.GroupKTA)
        Me.Controls.Add(Me.ChkIZP)
        Me.Controls.Add(Me.ChkEl)
        Me.Controls.Add(Me.ChkPorPrf)
        Me.Controls.Add(Me.TxtData)
        Me.Controls.Add(Me.LblData)
        Me.Controls.Add(Me.MenuL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmParams"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGSIMUL - Volba parametrů výpočtu"
        Me.MenuL.ResumeLayout(False)
        Me.MenuL.PerformLayout()
        Me.GroupKTA.ResumeLayout(False)
        Me.GroupKTA.PerformLayout()
        Me.GroupVypocet.ResumeLayout(False)
        Me.GroupVypocet.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents MenuL As MenuStrip
    Friend WithEvents MenuLN As ToolStripMenuItem
    Friend WithEvents MenuLNNap As ToolStripMenuItem
    Friend WithEvents MenuLNLic As ToolStripMenuItem
    Friend WithEvents MenuLNSep1 As ToolStripSeparator
    Friend WithEvents MenuLNOap As ToolStripMenuItem
    Friend WithEvents SpustitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KonecToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuLU As ToolStripMenuItem
    Friend WithEvents MenuLULog As ToolStripMenuItem
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents LblData As Label
    Friend WithEvents TxtData As TextBox
    Friend WithEvents ChkPorPrf As CheckBox
    Friend WithEvents ChkEl As CheckBox
    Friend WithEvents ChkIZP As CheckBox
    Friend WithEvents GroupKTA As GroupBox
    Friend WithEvents RBKTAZ As RadioButton
    Friend WithEvents RBKTAP As RadioButton
    Friend WithEvents RBKTAK As RadioButton
    Friend WithEvents LblHead As Label
    Friend WithEvents GroupVypocet As GroupBox
    Friend WithEvents RBVypT As RadioButton
    Friend WithEvents RBVypZ As RadioButton
End Class
