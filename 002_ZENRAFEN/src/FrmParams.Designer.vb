<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParams
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmParams))
        Me.GBMode = New System.Windows.Forms.GroupBox()
        Me.TxtModeStdR = New System.Windows.Forms.TextBox()
        Me.RBModeRz = New System.Windows.Forms.RadioButton()
        Me.RBModeStd = New System.Windows.Forms.RadioButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.MenuLULog1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLULog2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLUSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuLUStd = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtData1 = New System.Windows.Forms.TextBox()
        Me.LblData1 = New System.Windows.Forms.Label()
        Me.LblData2 = New System.Windows.Forms.Label()
        Me.TxtData2 = New System.Windows.Forms.TextBox()
        Me.GBZprac = New System.Windows.Forms.GroupBox()
        Me.RBZpracRem = New System.Windows.Forms.RadioButton()
        Me.RBZpracPorov = New System.Windows.Forms.RadioButton()
        Me.RBZpracDel = New System.Windows.Forms.RadioButton()
        Me.LstTabs = New System.Windows.Forms.CheckedListBox()
        Me.LblTabs = New System.Windows.Forms.Label()
        Me.BtnTabsNone = New System.Windows.Forms.Button()
        Me.BtnTabsAll = New System.Windows.Forms.Button()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.RBModeRza = New System.Windows.Forms.RadioButton()
        Me.RBZpracCreate = New System.Windows.Forms.RadioButton()
        Me.GBMode.SuspendLayout()
        Me.MenuL.SuspendLayout()
        Me.GBZprac.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBMode
        '
        Me.GBMode.Controls.Add(Me.RBModeRza)
        Me.GBMode.Controls.Add(Me.TxtModeStdR)
        Me.GBMode.Controls.Add(Me.RBModeRz)
        Me.GBMode.Controls.Add(Me.RBModeStd)
        Me.GBMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GBMode.Location = New System.Drawing.Point(9, 42)
        Me.GBMode.Name = "GBMode"
        Me.GBMode.Size = New System.Drawing.Size(322, 90)
        Me.GBMode.TabIndex = 22
        Me.GBMode.TabStop = False
        Me.GBMode.Text = "Režim porovnávání úloh"
        '
        'TxtModeStdR
        '
        Me.TxtModeStdR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtModeStdR.Location = New System.Drawing.Point(248, 18)
        Me.TxtModeStdR.Name = "TxtModeStdR"
        Me.TxtModeStdR.Size = New System.Drawing.Size(62, 20)
        Me.TxtModeStdR.TabIndex = 3
        Me.TxtModeStdR.Text = "10"
        Me.TxtModeStdR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RBModeRz
        '
        Me.RBModeRz.AutoSize = True
        Me.RBModeRz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBModeRz.Location = New System.Drawing.Point(11, 40)
        Me.RBModeRz.Name = "RBModeRz"
        Me.RBModeRz.Size = New System.Drawing.Size(284, 17)
        Me.RBModeRz.TabIndex = 1
        Me.RBModeRz.Text = "Porovnávání úloh v režimu registru změn - výpis rozdílů"
        Me.RBModeRz.UseVisualStyleBackColor = True
        '
        'RBModeStd
        '
        Me.RBModeStd.AutoSize = True
        Me.RBModeStd.Checked = True
        Me.RBModeStd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBModeStd.Location = New System.Drawing.Point(11, 20)
        Me.RBModeStd.Name = "RBModeStd"
        Me.RBModeStd.Size = New System.Drawing.Size(230, 17)
        Me.RBModeStd.TabIndex = 0
        Me.RBModeStd.TabStop = True
        Me.RBModeStd.Text = "Standardní režim, počet záznamů do výpisu"
        Me.RBModeStd.UseVisualStyleBackColor = True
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
        Me.MenuL.Location = New System.Drawing.Point(9, 383)
        Me.MenuL.Name = "MenuL"
        Me.MenuL.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuL.Size = New System.Drawing.Size(562, 20)
        Me.MenuL.TabIndex = 28
        '
        'MenuLN
        '
        Me.MenuLN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLNNap, Me.MenuLNLic, Me.MenuLNSep1, Me.MenuLNOap})
        Me.MenuLN.ForeColor = System.Drawing.Color.White
        Me.MenuLN.Name = "MenuLN"
        Me.MenuLN.Size = New System.Drawing.Size(73, 20)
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
        Me.SpustitToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.SpustitToolStripMenuItem.Text = "Spustit"
        '
        'KonecToolStripMenuItem
        '
        Me.KonecToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.KonecToolStripMenuItem.BackColor = System.Drawing.Color.LightGray
        Me.KonecToolStripMenuItem.Name = "KonecToolStripMenuItem"
        Me.KonecToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.KonecToolStripMenuItem.Text = "Konec"
        '
        'MenuLU
        '
        Me.MenuLU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLULog1, Me.MenuLULog2, Me.MenuLUSpace1, Me.MenuLUStd})
        Me.MenuLU.ForeColor = System.Drawing.Color.White
        Me.MenuLU.Name = "MenuLU"
        Me.MenuLU.Size = New System.Drawing.Size(50, 20)
        Me.MenuLU.Text = "Úloha"
        '
        'MenuLULog1
        '
        Me.MenuLULog1.Name = "MenuLULog1"
        Me.MenuLULog1.Size = New System.Drawing.Size(411, 22)
        Me.MenuLULog1.Text = "Protokol o řešení hlavní úlohy"
        '
        'MenuLULog2
        '
        Me.MenuLULog2.Name = "MenuLULog2"
        Me.MenuLULog2.Size = New System.Drawing.Size(411, 22)
        Me.MenuLULog2.Text = "Protokol o řešení úlohy k porovnání"
        '
        'MenuLUSpace1
        '
        Me.MenuLUSpace1.Name = "MenuLUSpace1"
        Me.MenuLUSpace1.Size = New System.Drawing.Size(408, 6)
        '
        'MenuLUStd
        '
        Me.MenuLUStd.Name = "MenuLUStd"
        Me.MenuLUStd.Size = New System.Drawing.Size(411, 22)
        Me.MenuLUStd.Text = "Výsledky posledního provedeného porovnání (standardní režim)"
        '
        'TxtData1
        '
        Me.TxtData1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtData1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtData1.Location = New System.Drawing.Point(9, 287)
        Me.TxtData1.Name = "TxtData1"
        Me.TxtData1.ReadOnly = True
        Me.TxtData1.Size = New System.Drawing.Size(562, 20)
        Me.TxtData1.TabIndex = 29
        '
        'LblData1
        '
        Me.LblData1.AutoSize = True
        Me.LblData1.Location = New System.Drawing.Point(6, 271)
        Me.LblData1.Name = "LblData1"
        Me.LblData1.Size = New System.Drawing.Size(138, 13)
        Me.LblData1.TabIndex = 30
        Me.LblData1.Text = "Složka s daty (hlavní úloha)"
        '
        'LblData2
        '
        Me.LblData2.AutoSize = True
        Me.LblData2.Location = New System.Drawing.Point(6, 325)
        Me.LblData2.Name = "LblData2"
        Me.LblData2.Size = New System.Drawing.Size(166, 13)
        Me.LblData2.TabIndex = 32
        Me.LblData2.Text = "Složka s daty (úloha k porovnání)"
        '
        'TxtData2
        '
        Me.TxtData2.BackColor = System.Drawing.SystemColors.Window
        Me.TxtData2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtData2.Location = New System.Drawing.Point(9, 341)
        Me.TxtData2.Name = "TxtData2"
        Me.TxtData2.ReadOnly = True
        Me.TxtData2.Size = New System.Drawing.Size(562, 20)
        Me.TxtData2.TabIndex = 31
        '
        'GBZprac
        '
        Me.GBZprac.Controls.Add(Me.RBZpracCreate)
        Me.GBZprac.Controls.Add(Me.RBZpracRem)
        Me.GBZprac.Controls.Add(Me.RBZpracPorov)
        Me.GBZprac.Controls.Add(Me.RBZpracDel)
        Me.GBZprac.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GBZprac.Location = New System.Drawing.Point(9, 144)
        Me.GBZprac.Name = "GBZprac"
        Me.GBZprac.Size = New System.Drawing.Size(322, 114)
        Me.GBZprac.TabIndex = 23
        Me.GBZprac.TabStop = False
        Me.GBZprac.Text = "Způsob zpracování"
        '
        'RBZpracRem
        '
        Me.RBZpracRem.AutoSize = True
        Me.RBZpracRem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBZpracRem.Location = New System.Drawing.Point(11, 60)
        Me.RBZpracRem.Name = "RBZpracRem"
        Me.RBZpracRem.Size = New System.Drawing.Size(200, 17)
        Me.RBZpracRem.TabIndex = 6
        Me.RBZpracRem.Text = "Odstranit úlohu z výsledků porovnání"
        Me.RBZpracRem.UseVisualStyleBackColor = True
        '
        'RBZpracPorov
        '
        Me.RBZpracPorov.AutoSize = True
        Me.RBZpracPorov.Checked = True
        Me.RBZpracPorov.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBZpracPorov.Location = New System.Drawing.Point(11, 20)
        Me.RBZpracPorov.Name = "RBZpracPorov"
        Me.RBZpracPorov.Size = New System.Drawing.Size(95, 17)
        Me.RBZpracPorov.TabIndex = 5
        Me.RBZpracPorov.TabStop = True
        Me.RBZpracPorov.Text = "Porovnat úlohy"
        Me.RBZpracPorov.UseVisualStyleBackColor = True
        '
        'RBZpracDel
        '
        Me.RBZpracDel.AutoSize = True
        Me.RBZpracDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBZpracDel.Location = New System.Drawing.Point(11, 40)
        Me.RBZpracDel.Name = "RBZpracDel"
        Me.RBZpracDel.Size = New System.Drawing.Size(162, 17)
        Me.RBZpracDel.TabIndex = 4
        Me.RBZpracDel.Text = "Odstranit výsledky porovnání"
        Me.RBZpracDel.UseVisualStyleBackColor = True
        '
        'LstTabs
        '
        Me.LstTabs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstTabs.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LstTabs.FormattingEnabled = True
        Me.LstTabs.HorizontalScrollbar = True
        Me.LstTabs.Location = New System.Drawing.Point(340, 63)
        Me.LstTabs.Name = "LstTabs"
        Me.LstTabs.Size = New System.Drawing.Size(231, 197)
        Me.LstTabs.TabIndex = 33
        '
        'LblTabs
        '
        Me.LblTabs.AutoSize = True
        Me.LblTabs.Location = New System.Drawing.Point(340, 47)
        Me.LblTabs.Name = "LblTabs"
        Me.LblTabs.Size = New System.Drawing.Size(106, 13)
        Me.LblTabs.TabIndex = 34
        Me.LblTabs.Text = "Tabulky k porovnání"
        '
        'BtnTabsNone
        '
        Me.BtnTabsNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTabsNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BtnTabsNone.Image = CType(resources.GetObject("BtnTabsNone.Image"), System.Drawing.Image)
        Me.BtnTabsNone.Location = New System.Drawing.Point(550, 42)
        Me.BtnTabsNone.Name = "BtnTabsNone"
        Me.BtnTabsNone.Size = New System.Drawing.Size(19, 19)
        Me.BtnTabsNone.TabIndex = 35
        Me.BtnTabsNone.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnTabsNone.UseVisualStyleBackColor = True
        '
        'BtnTabsAll
        '
        Me.BtnTabsAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnTabsAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTabsAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BtnTabsAll.Image = CType(resources.GetObject("BtnTabsAll.Image"), System.Drawing.Image)
        Me.BtnTabsAll.Location = New System.Drawing.Point(530, 42)
        Me.BtnTabsAll.Name = "BtnTabsAll"
        Me.BtnTabsAll.Size = New System.Drawing.Size(19, 19)
        Me.BtnTabsAll.TabIndex = 36
        Me.BtnTabsAll.UseVisualStyleBackColor = True
        '
        'LblHead
        '
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(562, 19)
        Me.LblHead.TabIndex = 37
        Me.LblHead.Text = "VSTOOLS.ZENRAFEN - Volba parametrů výpočtu"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RBModeRza
        '
        Me.RBModeRza.AutoSize = True
        Me.RBModeRza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBModeRza.Location = New System.Drawing.Point(11, 60)
        Me.RBModeRza.Name = "RBModeRza"
        Me.RBModeRza.Size = New System.Drawing.Size(277, 17)
        Me.RBModeRza.TabIndex = 4
        Me.RBModeRza.Text = "Porovnávání úloh v režimu registru změn - úplný výpis"
        Me.RBModeRza.UseVisualStyleBackColor = True
        '
        'RBZpracCreate
        '
        Me.RBZpracCreate.AutoSize = True
        Me.RBZpracCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBZpracCreate.Location = New System.Drawing.Point(11, 80)
        Me.RBZpracCreate.Name = "RBZpracCreate"
        Me.RBZpracCreate.Size = New System.Drawing.Size(202, 17)
        Me.RBZpracCreate.TabIndex = 7
        Me.RBZpracCreate.Text = "Vytvořit nebo obnovit soubory registru"
        Me.RBZpracCreate.UseVisualStyleBackColor = True
        '
        'FrmParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(580, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.LstTabs)
        Me.Controls.Add(Me.BtnTabsAll)
        Me.Controls.Add(Me.BtnTabsNone)
        Me.Controls.Add(Me.LblTabs)
        Me.Controls.Add(Me.GBZprac)
        Me.Controls.Add(Me.TxtData1)
        Me.Controls.Add(Me.TxtData2)
        Me.Controls.Add(Me.LblData2)
        Me.Controls.Add(Me.LblData1)
        Me.Controls.Add(Me.MenuL)
        Me.Controls.Add(Me.GBMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(580, 412)
        Me.MinimumSize = New System.Drawing.Size(580, 412)
        Me.Name = "FrmParams"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.ZENRAFEN - Volba parametrů výpočtu"
        Me.GBMode.ResumeLayout(False)
        Me.GBMode.PerformLayout()
        Me.MenuL.ResumeLayout(False)
        Me.MenuL.PerformLayout()
        Me.GBZprac.ResumeLayout(False)
        Me.GBZprac.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GBMode As GroupBox
    Friend WithEvents RBModeRz As RadioButton
    Friend WithEvents RBModeStd As RadioButton
    Friend WithEvents ToolTip As ToolTip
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
    Friend WithEvents MenuLULog1 As ToolStripMenuItem
    Friend WithEvents TxtData1 As TextBox
    Friend WithEvents LblData1 As Label
    Friend WithEvents TxtModeStdR As TextBox
    Friend WithEvents LblData2 As Label
    Friend WithEvents TxtData2 As TextBox
    Friend WithEvents MenuLULog2 As ToolStripMenuItem
    Friend WithEvents MenuLUSpace1 As ToolStripSeparator
    Friend WithEvents MenuLUStd As ToolStripMenuItem
    Friend WithEvents GBZprac As GroupBox
    Friend WithEvents RBZpracPorov As RadioButton
    Friend WithEvents RBZpracDel As RadioButton
    Friend WithEvents RBZpracRem As RadioButton
    Friend WithEvents LstTabs As CheckedListBox
    Friend WithEvents LblTabs As Label
    Friend WithEvents BtnTabsNone As Button
    Friend WithEvents BtnTabsAll As Button
    Friend WithEvents LblHead As Label
    Friend WithEvents RBModeRza As RadioButton
    Friend WithEvents RBZpracCreate As RadioButton
End Class
