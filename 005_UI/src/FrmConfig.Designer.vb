Partial Class FrmConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfig))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabUlohaCopycompare = New System.Windows.Forms.TabPage()
        Me.DGUlohaCopycompare = New System.Windows.Forms.DataGridView()
        Me.DGUlohacopycompareCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaHelp = New System.Windows.Forms.TabPage()
        Me.DGUlohaHelp = New System.Windows.Forms.DataGridView()
        Me.DGUlohahelpCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaRun = New System.Windows.Forms.TabPage()
        Me.DGUlohaRun = New System.Windows.Forms.DataGridView()
        Me.DGUloharunCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgUloharunCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaEdit = New System.Windows.Forms.TabPage()
        Me.DGUlohaEdit = New System.Windows.Forms.DataGridView()
        Me.DGUlohaeditCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUloha = New System.Windows.Forms.TabPage()
        Me.DGUloha = New System.Windows.Forms.DataGridView()
        Me.DGUlohaCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabStat = New System.Windows.Forms.TabPage()
        Me.DGStat = New System.Windows.Forms.DataGridView()
        Me.DGStatCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabGrafCode = New System.Windows.Forms.TabPage()
        Me.DGGrafcode = New System.Windows.Forms.DataGridView()
        Me.DGGrafcodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabGraf = New System.Windows.Forms.TabPage()
        Me.DGGraf = New System.Windows.Forms.DataGridView()
        Me.DGGrafCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabCode = New System.Windows.Forms.TabPage()
        Me.DGCode = New System.Windows.Forms.DataGridView()
        Me.DGCodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabFile = New System.Windows.Forms.TabPage()
        Me.DGFile = New System.Windows.Forms.DataGridView()
        Me.DGFileCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUISpravaUloh = New System.Windows.Forms.TabPage()
        Me.DGUI = New System.Windows.Forms.DataGridView()
        Me.DGUICol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUICol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUICol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabsConfig = New System.Windows.Forms.TabControl()
        Me.TabUIParametry = New System.Windows.Forms.TabPage()
        Me.LblInfo1 = New System.Windows.Forms.Label()
        Me.CmbCheckWM3 = New System.Windows.Forms.ComboBox()
        Me.LblCheckWM3 = New System.Windows.Forms.Label()
        Me.CmbUlozisteDef = New System.Windows.Forms.ComboBox()
        Me.LblUIUlozisteDef = New System.Windows.Forms.Label()
        Me.LblUIMode = New System.Windows.Forms.Label()
        Me.CmbUIMode = New System.Windows.Forms.ComboBox()
        Me.LblUIAdmin = New System.Windows.Forms.Label()
        Me.CmbUIStartdlg = New System.Windows.Forms.ComboBox()
        Me.LblUILocks = New System.Windows.Forms.Label()
        Me.CmbUILocks = New System.Windows.Forms.ComboBox()
        Me.LblUIStartdlg = New System.Windows.Forms.Label()
        Me.CmbUIAdmin = New System.Windows.Forms.ComboBox()
        Me.TabObecne = New System.Windows.Forms.TabPage()
        Me.TxtUISeparator = New System.Windows.Forms.TextBox()
        Me.LblUISeparator = New System.Windows.Forms.Label()
        Me.TabSestaveni = New System.Windows.Forms.TabPage()
        Me.DGSestaveni = New System.Windows.Forms.DataGridView()
        Me.DGSestaveniCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabCodeDef = New System.Windows.Forms.TabPage()
        Me.DGCodeDef = New System.Windows.Forms.DataGridView()
        Me.DGCodeDefCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeDefCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeDefCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabStatCode = New System.Windows.Forms.TabPage()
        Me.DGStatcode = New System.Windows.Forms.DataGridView()
        Me.DGStatcodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaMenu = New System.Windows.Forms.TabPage()
        Me.DGUlohaMenu = New System.Windows.Forms.DataGridView()
        Me.DGUlohamenuCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohamenuCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohamenuCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohamenuCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohamenuCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabProjektWebmap = New System.Windows.Forms.TabPage()
        Me.DGProjektWebmap = New System.Windows.Forms.DataGridView()
        Me.DGProjektWebmapCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelDM = New System.Windows.Forms.Panel()
        Me.BtnSaveCfg = New System.Windows.Forms.Button()
        Me.BtnSDMT = New System.Windows.Forms.Button()
        Me.BtnSDMS = New System.Windows.Forms.Button()
        Me.BtnDMC = New System.Windows.Forms.Button()
        Me.BtnDMT = New System.Windows.Forms.Button()
        Me.BtnDMS = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainerHead = New System.Windows.Forms.SplitContainer()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.TabUlohaCopycompare.SuspendLayout()
        CType(Me.DGUlohaCopycompare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaHelp.SuspendLayout()
        CType(Me.DGUlohaHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaRun.SuspendLayout()
        CType(Me.DGUlohaRun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaEdit.SuspendLayout()
        CType(Me.DGUlohaEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUloha.SuspendLayout()
        CType(Me.DGUloha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStat.SuspendLayout()
        CType(Me.DGStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGrafCode.SuspendLayout()
        CType(Me.DGGrafcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGraf.SuspendLayout()
        CType(Me.DGGraf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCode.SuspendLayout()
        CType(Me.DGCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabFile.SuspendLayout()
        CType(Me.DGFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUISpravaUloh.SuspendLayout()
        CType(Me.DGUI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabsConfig.SuspendLayout()
        Me.TabUIParametry.SuspendLayout()
        Me.TabObecne.SuspendLayout()
        Me.TabSestaveni.SuspendLayout()
        CType(Me.DGSestaveni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCodeDef.SuspendLayout()
        CType(Me.DGCodeDef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStatCode.SuspendLayout()
        CType(Me.DGStatcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaMenu.SuspendLayout()
        CType(Me.DGUlohaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabProjektWebmap.SuspendLayout()
        CType(Me.DGProjektWebmap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDM.SuspendLayout()
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerHead.Panel1.SuspendLayout()
        Me.SplitContainerHead.Panel2.SuspendLayout()
        Me.SplitContainerHead.SuspendLayout()
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBottom.Panel1.SuspendLayout()
        Me.SplitContainerBottom.Panel2.SuspendLayout()
        Me.SplitContainerBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabUlohaCopycompare
        '
        Me.TabUlohaCopycompare.Controls.Add(Me.DGUlohaCopycompare)
        Me.TabUlohaCopycompare.Location = New System.Drawing.Point(4, 22)
        Me.TabUlohaCopycompare.Name = "TabUlohaCopycompare"
        Me.TabUlohaCopycompare.Size = New System.Drawing.Size(931, 477)
        Me.TabUlohaCopycompare.TabIndex = 9
        Me.TabUlohaCopycompare.Text = "Úlohy - vstupní a výstupní data"
        Me.TabUlohaCopycompare.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaCopycompare.UseVisualStyleBackColor = True
        '
        'DGUlohaCopycompare
        '
        Me.DGUlohaCopycompare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaCopycompare.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohacopycompareCol1, Me.DGUlohacopycompareCol2, Me.DGUlohacopycompareCol3, Me.DGUlohacopycompareCol5, Me.DGUlohacopycompareCol7, Me.DGUlohacopycompareCol6, Me.DGUlohacopycompareCol4})
        Me.DGUlohaCopycompare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaCopycompare.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaCopycompare.Name = "DGUlohaCopycompare"
        Me.DGUlohaCopycompare.Size = New System.Drawing.Size(931, 477)
        Me.DGUlohaCopycompare.TabIndex = 1
        '
        'DGUlohacopycompareCol1
        '
        Me.DGUlohacopycompareCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohacopycompareCol1.HeaderText = "Sestavení"
        Me.DGUlohacopycompareCol1.Name = "DGUlohacopycompareCol1"
        Me.DGUlohacopycompareCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGUlohacopycompareCol1.Width = 81
        '
        'DGUlohacopycompareCol2
        '
        Me.DGUlohacopycompareCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohacopycompareCol2.HeaderText = "Tabulka"
        Me.DGUlohacopycompareCol2.Name = "DGUlohacopycompareCol2"
        Me.DGUlohacopycompareCol2.ToolTipText = "Systémový kód tabulky"
        Me.DGUlohacopycompareCol2.Width = 71
        '
        'DGUlohacopycompareCol3
        '
        Me.DGUlohacopycompareCol3.HeaderText = "Vstupní/výstupní data"
        Me.DGUlohacopycompareCol3.Name = "DGUlohacopycompareCol3"
        Me.DGUlohacopycompareCol3.ToolTipText = resources.GetString("DGUlohacopycompareCol3.ToolTipText")
        Me.DGUlohacopycompareCol3.Width = 200
        '
        'DGUlohacopycompareCol5
        '
        Me.DGUlohacopycompareCol5.HeaderText = "Povinná pložka"
        Me.DGUlohacopycompareCol5.Name = "DGUlohacopycompareCol5"
        Me.DGUlohacopycompareCol5.ToolTipText = "Povinná vstupní data pro provedení výpočtu (seznam oddělený středníkem , povinné:" &
    " Y, nepovinné: N, podmíněně povinné: P)"
        Me.DGUlohacopycompareCol5.Width = 200
        '
        'DGUlohacopycompareCol7
        '
        Me.DGUlohacopycompareCol7.HeaderText = "Sdílení"
        Me.DGUlohacopycompareCol7.Name = "DGUlohacopycompareCol7"
        Me.DGUlohacopycompareCol7.ToolTipText = "Možnost sdílení dat více úlohami umístěním souboru do sdílené složky (Y/N)"
        '
        'DGUlohacopycompareCol6
        '
        Me.DGUlohacopycompareCol6.HeaderText = "Poznámka k tabulce"
        Me.DGUlohacopycompareCol6.Name = "DGUlohacopycompareCol6"
        Me.DGUlohacopycompareCol6.ToolTipText = "Doplňkové informace k tabulce"
        Me.DGUlohacopycompareCol6.Width = 200
        '
        'DGUlohacopycompareCol4
        '
        Me.DGUlohacopycompareCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohacopycompareCol4.HeaderText = "Popis"
        Me.DGUlohacopycompareCol4.Name = "DGUlohacopycompareCol4"
        Me.DGUlohacopycompareCol4.ToolTipText = "Popis (pouze interní, nezobrazuje se)"
        '
        'TabUlohaHelp
        '
        Me.TabUlohaHelp.Controls.Add(Me.DGUlohaHelp)
        Me.TabUlohaHelp.Location = New System.Drawing.Point(4, 22)
        Me.TabUlohaHelp.Name = "TabUlohaHelp"
        Me.TabUlohaHelp.Size = New System.Drawing.Size(931, 477)
        Me.TabUlohaHelp.TabIndex = 10
        Me.TabUlohaHelp.Text = "Úlohy - nápověda"
        Me.TabUlohaHelp.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaHelp.UseVisualStyleBackColor = True
        '
        'DGUlohaHelp
        '
        Me.DGUlohaHelp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaHelp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohahelpCol1, Me.DGUlohahelpCol2, Me.DGUlohahelpCol3, Me.DGUlohahelpCol4, Me.DGUlohahelpCol5, Me.DGUlohahelpCol6})
        Me.DGUlohaHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaHelp.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaHelp.Name = "DGUlohaHelp"
        Me.DGUlohaHelp.Size = New System.Drawing.Size(931, 477)
        Me.DGUlohaHelp.TabIndex = 0
        '
        'DGUlohahelpCol1
        '
        Me.DGUlohahelpCol1.HeaderText = "Sestavení"
        Me.DGUlohahelpCol1.Name = "DGUlohahelpCol1"
        Me.DGUlohahelpCol1.ToolTipText = "Systémový kód sestavení modelu"
        '
        'DGUlohahelpCol2
        '
        Me.DGUlohahelpCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohahelpCol2.HeaderText = "Pořadí"
        Me.DGUlohahelpCol2.Name = "DGUlohahelpCol2"
        Me.DGUlohahelpCol2.ToolTipText = "Pořadí zobrazení položky v nabídce (0 pro zadání textu hlavní nabídky)"
        Me.DGUlohahelpCol2.Width = 65
        '
        'DGUlohahelpCol3
        '
        Me.DGUlohahelpCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohahelpCol3.HeaderText = "Text nabídky"
        Me.DGUlohahelpCol3.Name = "DGUlohahelpCol3"
        Me.DGUlohahelpCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery) nebo na úvodní obrazovce"
        Me.DGUlohahelpCol3.Width = 150
        '
        'DGUlohahelpCol4
        '
        Me.DGUlohahelpCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohahelpCol4.HeaderText = "Soubor"
        Me.DGUlohahelpCol4.Name = "DGUlohahelpCol4"
        Me.DGUlohahelpCol4.ToolTipText = "Soubor nápovědy (nebo adresa ""http://"" nebo email ""mailto:"" nebo DMS/DMT/DMC/DM" &
    "STC/DM../DAT/DAT AKTONYMTABULKY pro výpis tabulek/seznamu tabulek/číselníků/dat " &
    "tabulky)"
        '
        'DGUlohahelpCol5
        '
        Me.DGUlohahelpCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohahelpCol5.HeaderText = "Admin"
        Me.DGUlohahelpCol5.Name = "DGUlohahelpCol5"
        Me.DGUlohahelpCol5.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUlohahelpCol5.Width = 61
        '
        'DGUlohahelpCol6
        '
        Me.DGUlohahelpCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohahelpCol6.HeaderText = "Popis"
        Me.DGUlohahelpCol6.Name = "DGUlohahelpCol6"
        Me.DGUlohahelpCol6.ToolTipText = "Popis"
        Me.DGUlohahelpCol6.Width = 181
        '
        'TabUlohaRun
        '
        Me.TabUlohaRun.Controls.Add(Me.DGUlohaRun)
        Me.TabUlohaRun.Location = New System.Drawing.Point(4, 22)
        Me.TabUlohaRun.Name = "TabUlohaRun"
        Me.TabUlohaRun.Size = New System.Drawing.Size(931, 477)
        Me.TabUlohaRun.TabIndex = 7
        Me.TabUlohaRun.Text = "Úlohy - příkazy"
        Me.TabUlohaRun.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaRun.UseVisualStyleBackColor = True
        '
        'DGUlohaRun
        '
        Me.DGUlohaRun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaRun.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUloharunCol1, Me.DGUloharunCol2, Me.DGUloharunCol3, Me.DGUloharunCol4, Me.DGUloharunCol5, Me.DGUloharunCol9, Me.DGUloharunCol10, Me.DGUloharunCol6, Me.DGUloharunCol11, Me.DGUloharunCol7, Me.DgUloharunCol8})
        Me.DGUlohaRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaRun.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaRun.Name = "DGUlohaRun"
        Me.DGUlohaRun.Size = New System.Drawing.Size(931, 477)
        Me.DGUlohaRun.TabIndex = 1
        '
        'DGUloharunCol1
        '
        Me.DGUloharunCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUloharunCol1.HeaderText = "Sestavení"
        Me.DGUloharunCol1.Name = "DGUloharunCol1"
        Me.DGUloharunCol1.ToolTipText = "Systémový kód sestavení"
        Me.DGUloharunCol1.Width = 81
        '
        'DGUloharunCol2
        '
        Me.DGUloharunCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol2.HeaderText = "Pořadí"
        Me.DGUloharunCol2.Name = "DGUloharunCol2"
        Me.DGUloharunCol2.ToolTipText = "Pořadové číslo položky v nabídce (0 pro zadání textu hlavní nabídky)"
        Me.DGUloharunCol2.Width = 55
        '
        'DGUloharunCol3
        '
        Me.DGUloharunCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol3.HeaderText = "Text nabídky"
        Me.DGUloharunCol3.Name = "DGUloharunCol3"
        Me.DGUloharunCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery)"
        Me.DGUloharunCol3.Width = 150
        '
        'DGUloharunCol4
        '
        Me.DGUloharunCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol4.HeaderText = "Programy"
        Me.DGUloharunCol4.Name = "DGUloharunCol4"
        Me.DGUloharunCol4.ToolTipText = resources.GetString("DGUloharunCol4.ToolTipText")
        Me.DGUloharunCol4.Width = 150
        '
        'DGUloharunCol5
        '
        Me.DGUloharunCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol5.HeaderText = "Výstupní stav úlohy"
        Me.DGUloharunCol5.Name = "DGUloharunCol5"
        Me.DGUloharunCol5.ToolTipText = "Systémový kód stavu řešení úlohy po provedení výpočtu (viz záložka ""Úlohy"")"
        '
        'DGUloharunCol9
        '
        Me.DGUloharunCol9.HeaderText = "Start"
        Me.DGUloharunCol9.Name = "DGUloharunCol9"
        Me.DGUloharunCol9.ToolTipText = "Text zprávy potvrzení před spuštěním výpočtu (pro dialog s volbou ""Ok/Storno"")"
        Me.DGUloharunCol9.Width = 50
        '
        'DGUloharunCol10
        '
        Me.DGUloharunCol10.HeaderText = "Konec"
        Me.DGUloharunCol10.Name = "DGUloharunCol10"
        Me.DGUloharunCol10.ToolTipText = "Zpráva po dokončení výpočtu (pro informační dialog ""Ok"")"
        Me.DGUloharunCol10.Width = 50
        '
        'DGUloharunCol6
        '
        Me.DGUloharunCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol6.HeaderText = "Admin"
        Me.DGUloharunCol6.Name = "DGUloharunCol6"
        Me.DGUloharunCol6.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUloharunCol6.Width = 50
        '
        'DGUloharunCol11
        '
        Me.DGUloharunCol11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol11.HeaderText = "Tlačítko"
        Me.DGUloharunCol11.Name = "DGUloharunCol11"
        Me.DGUloharunCol11.ToolTipText = "Zobrazit tlačítko pro spuštění (Y/Y:text/N)"
        Me.DGUloharunCol11.Width = 50
        '
        'DGUloharunCol7
        '
        Me.DGUloharunCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol7.HeaderText = "Povolit jen pro"
        Me.DGUloharunCol7.Name = "DGUloharunCol7"
        Me.DGUloharunCol7.ToolTipText = "Systémový kód stavu řešení úlohy, pro nějž je příkaz dostupný (viz záložka ""Úlohy" &
    """,seznam oddělený dvojtečkou nebo prázdná hodnota - bez omezení)"
        '
        'DgUloharunCol8
        '
        Me.DgUloharunCol8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgUloharunCol8.HeaderText = "Popis"
        Me.DgUloharunCol8.Name = "DgUloharunCol8"
        Me.DgUloharunCol8.ToolTipText = "Popis"
        '
        'TabUlohaEdit
        '
        Me.TabUlohaEdit.Controls.Add(Me.DGUlohaEdit)
        Me.TabUlohaEdit.Location = New System.Drawing.Point(4, 22)
        Me.TabUlohaEdit.Name = "TabUlohaEdit"
        Me.TabUlohaEdit.Size = New System.Drawing.Size(931, 477)
        Me.TabUlohaEdit.TabIndex = 8
        Me.TabUlohaEdit.Text = "Úlohy - editace dat"
        Me.TabUlohaEdit.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaEdit.UseVisualStyleBackColor = True
        '
        'DGUlohaEdit
        '
        Me.DGUlohaEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaEdit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohaeditCol1, Me.DGUlohaeditCol2, Me.DGUlohaeditCol3, Me.DGUlohaeditCol4, Me.DGUlohaeditCol5, Me.DGUlohaeditCol8, Me.DGUlohaeditCol9, Me.DGUlohaeditCol6, Me.DGUlohaeditCol10, Me.DGUlohaeditCol7})
        Me.DGUlohaEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaEdit.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaEdit.Name = "DGUlohaEdit"
        Me.DGUlohaEdit.Size = New System.Drawing.Size(931, 477)
        Me.DGUlohaEdit.TabIndex = 1
        '
        'DGUlohaeditCol1
        '
        Me.DGUlohaeditCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohaeditCol1.HeaderText = "Sestavení"
        Me.DGUlohaeditCol1.Name = "DGUlohaeditCol1"
        Me.DGUlohaeditCol1.ToolTipText = "Systémový kód sestavení"
        Me.DGUlohaeditCol1.Width = 81
        '
        'DGUlohaeditCol2
        '
        Me.DGUlohaeditCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol2.HeaderText = "Pořadí"
        Me.DGUlohaeditCol2.Name = "DGUlohaeditCol2"
        Me.DGUlohaeditCol2.ToolTipText = "Pořadí zobrazení položky v nabídce (0 pro zadání textu v hlavní nabídce)"
        Me.DGUlohaeditCol2.Width = 55
        '
        'DGUlohaeditCol3
        '
        Me.DGUlohaeditCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol3.HeaderText = "Text nabídky"
        Me.DGUlohaeditCol3.Name = "DGUlohaeditCol3"
        Me.DGUlohaeditCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery)"
        Me.DGUlohaeditCol3.Width = 150
        '
        'DGUlohaeditCol4
        '
        Me.DGUlohaeditCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol4.HeaderText = "Stav úlohy"
        Me.DGUlohaeditCol4.Name = "DGUlohaeditCol4"
        Me.DGUlohaeditCol4.ToolTipText = "Systémový kód stavu řešení úlohy (viz záložka ""Úlohy"", seznam oddělený středníkem" &
    " nebo prázdná hodnota - bez omezení)"
        Me.DGUlohaeditCol4.Width = 150
        '
        'DGUlohaeditCol5
        '
        Me.DGUlohaeditCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol5.HeaderText = "Editor"
        Me.DGUlohaeditCol5.Name = "DGUlohaeditCol5"
        Me.DGUlohaeditCol5.ToolTipText = resources.GetString("DGUlohaeditCol5.ToolTipText")
        Me.DGUlohaeditCol5.Width = 150
        '
        'DGUlohaeditCol8
        '
        Me.DGUlohaeditCol8.HeaderText = "Start"
        Me.DGUlohaeditCol8.Name = "DGUlohaeditCol8"
        Me.DGUlohaeditCol8.ToolTipText = "Text zprávy potvrzení před spuštěním editoru (pro dialog s volbou ""Ok/Storno"")"
        Me.DGUlohaeditCol8.Width = 50
        '
        'DGUlohaeditCol9
        '
        Me.DGUlohaeditCol9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol9.HeaderText = "Konec"
        Me.DGUlohaeditCol9.Name = "DGUlohaeditCol9"
        Me.DGUlohaeditCol9.ToolTipText = "Text zprávy po ukončení editoru (pro informační dialog ""Ok"")"
        Me.DGUlohaeditCol9.Width = 50
        '
        'DGUlohaeditCol6
        '
        Me.DGUlohaeditCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol6.HeaderText = "Admin"
        Me.DGUlohaeditCol6.Name = "DGUlohaeditCol6"
        Me.DGUlohaeditCol6.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUlohaeditCol6.Width = 50
        '
        'DGUlohaeditCol10
        '
        Me.DGUlohaeditCol10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol10.HeaderText = "Tlačítko"
        Me.DGUlohaeditCol10.Name = "DGUlohaeditCol10"
        Me.DGUlohaeditCol10.ToolTipText = "Zobrazit tlačítko pro spuštění (Y/Y:text/N)"
        Me.DGUlohaeditCol10.Width = 50
        '
        'DGUlohaeditCol7
        '
        Me.DGUlohaeditCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohaeditCol7.HeaderText = "Popis"
        Me.DGUlohaeditCol7.Name = "DGUlohaeditCol7"
        Me.DGUlohaeditCol7.ToolTipText = "Popis"
        '
        'TabUloha
        '
        Me.TabUloha.Controls.Add(Me.DGUloha)
        Me.TabUloha.Location = New System.Drawing.Point(4, 22)
        Me.TabUloha.Name = "TabUloha"
        Me.TabUloha.Size = New System.Drawing.Size(931, 477)
        Me.TabUloha.TabIndex = 4
        Me.TabUloha.Text = "Úlohy"
        Me.TabUloha.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUloha.UseVisualStyleBackColor = True
        '
        'DGUloha
        '
        Me.DGUloha.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUloha.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohaCol1, Me.DGUlohaCol2, Me.DGUlohaCol3, Me.DGUlohaCol4})
        Me.DGUloha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUloha.Location = New System.Drawing.Point(0, 0)
        Me.DGUloha.Name = "DGUloha"
        Me.DGUloha.Size = New System.Drawing.Size(931, 477)
        Me.DGUloha.TabIndex = 0
        '
        'DGUlohaCol1
        '
        Me.DGUlohaCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        Me.DGUlohaCol1.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGUlohaCol1.HeaderText = "Stav úlohy"
        Me.DGUlohaCol1.Name = "DGUlohaCol1"
        Me.DGUlohaCol1.ToolTipText = "Systémový kód stavu řešení úlohy (pro novou úlohu ""NOVAULOHA"", pro chybu při zpr" &
    "acování ""ERR"")"
        Me.DGUlohaCol1.Width = 82
        '
        'DGUlohaCol2
        '
        Me.DGUlohaCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohaCol2.HeaderText = "Textová hodnota"
        Me.DGUlohaCol2.Name = "DGUlohaCol2"
        Me.DGUlohaCol2.ToolTipText = "Název stavu řešení úlohy pro zobrazení"
        Me.DGUlohaCol2.Width = 113
        '
        'DGUlohaCol3
        '
        Me.DGUlohaCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohaCol3.HeaderText = "Popis"
        Me.DGUlohaCol3.Name = "DGUlohaCol3"
        Me.DGUlohaCol3.ToolTipText = "Popis"
        '
        'DGUlohaCol4
        '
        Me.DGUlohaCol4.HeaderText = "Aktualizace dat"
        Me.DGUlohaCol4.Name = "DGUlohaCol4"
        Me.DGUlohaCol4.ToolTipText = "Povolit načtení aktualizační sady dat (Y/N)"
        '
        'TabStat
        '
        Me.TabStat.Controls.Add(Me.DGStat)
        Me.TabStat.Location = New System.Drawing.Point(4, 22)
        Me.TabStat.Name = "TabStat"
        Me.TabStat.Size = New System.Drawing.Size(931, 477)
        Me.TabStat.TabIndex = 5
        Me.TabStat.Text = "Statistika"
        Me.TabStat.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabStat.UseVisualStyleBackColor = True
        '
        'DGStat
        '
        Me.DGStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGStat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGStatCol1, Me.DGStatCol2, Me.DGStatCol3})
        Me.DGStat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGStat.Location = New System.Drawing.Point(0, 0)
        Me.DGStat.Name = "DGStat"
        Me.DGStat.Size = New System.Drawing.Size(931, 477)
        Me.DGStat.TabIndex = 0
        '
        'DGStatCol1
        '
        Me.DGStatCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatCol1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DGStatCol1.HeaderText = "Statistika"
        Me.DGStatCol1.Name = "DGStatCol1"
        Me.DGStatCol1.ToolTipText = "Systémový kód statistické charakteristiky"
        Me.DGStatCol1.Width = 75
        '
        'DGStatCol2
        '
        Me.DGStatCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGStatCol2.HeaderText = "Hodnota"
        Me.DGStatCol2.Name = "DGStatCol2"
        Me.DGStatCol2.ToolTipText = "Kód statistické charakteristiky"
        Me.DGStatCol2.Width = 73
        '
        'DGStatCol3
        '
        Me.DGStatCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGStatCol3.HeaderText = "Popis"
        Me.DGStatCol3.Name = "DGStatCol3"
        Me.DGStatCol3.ToolTipText = "Popis"
        '
        'TabGrafCode
        '
        Me.TabGrafCode.Controls.Add(Me.DGGrafcode)
        Me.TabGrafCode.Location = New System.Drawing.Point(4, 22)
        Me.TabGrafCode.Name = "TabGrafCode"
        Me.TabGrafCode.Size = New System.Drawing.Size(931, 477)
        Me.TabGrafCode.TabIndex = 6
        Me.TabGrafCode.Text = "Kódy pro grafy"
        Me.TabGrafCode.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabGrafCode.UseVisualStyleBackColor = True
        '
        'DGGrafcode
        '
        Me.DGGrafcode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGGrafcode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGGrafcodeCol1, Me.DGGrafcodeCol2, Me.DGGrafcodeCol3, Me.DGGrafcodeCol4})
        Me.DGGrafcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGGrafcode.Location = New System.Drawing.Point(0, 0)
        Me.DGGrafcode.Name = "DGGrafcode"
        Me.DGGrafcode.Size = New System.Drawing.Size(931, 477)
        Me.DGGrafcode.TabIndex = 0
        '
        'DGGrafcodeCol1
        '
        Me.DGGrafcodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafcodeCol1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DGGrafcodeCol1.HeaderText = "Graf"
        Me.DGGrafcodeCol1.Name = "DGGrafcodeCol1"
        Me.DGGrafcodeCol1.ToolTipText = "Systémový kód grafy"
        Me.DGGrafcodeCol1.Width = 52
        '
        'DGGrafcodeCol2
        '
        Me.DGGrafcodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafcodeCol2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGGrafcodeCol2.HeaderText = "Parametr"
        Me.DGGrafcodeCol2.Name = "DGGrafcodeCol2"
        Me.DGGrafcodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGGrafcodeCol2.Width = 74
        '
        'DGGrafcodeCol3
        '
        Me.DGGrafcodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGGrafcodeCol3.HeaderText = "Hodnota"
        Me.DGGrafcodeCol3.Name = "DGGrafcodeCol3"
        Me.DGGrafcodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGGrafcodeCol3.Width = 73
        '
        'DGGrafcodeCol4
        '
        Me.DGGrafcodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGGrafcodeCol4.HeaderText = "Popis"
        Me.DGGrafcodeCol4.Name = "DGGrafcodeCol4"
        Me.DGGrafcodeCol4.ToolTipText = "Popis"
        '
        'TabGraf
        '
        Me.TabGraf.Controls.Add(Me.DGGraf)
        Me.TabGraf.Location = New System.Drawing.Point(4, 22)
        Me.TabGraf.Name = "TabGraf"
        Me.TabGraf.Size = New System.Drawing.Size(931, 477)
        Me.TabGraf.TabIndex = 3
        Me.TabGraf.Text = "Grafy"
        Me.TabGraf.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabGraf.UseVisualStyleBackColor = True
        '
        'DGGraf
        '
        Me.DGGraf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGGraf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGGrafCol1, Me.DGGrafCol2, Me.DGGrafCol3})
        Me.DGGraf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGGraf.Location = New System.Drawing.Point(0, 0)
        Me.DGGraf.Name = "DGGraf"
        Me.DGGraf.Size = New System.Drawing.Size(931, 477)
        Me.DGGraf.TabIndex = 0
        '
        'DGGrafCol1
        '
        Me.DGGrafCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafCol1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGGrafCol1.HeaderText = "Graf"
        Me.DGGrafCol1.Name = "DGGrafCol1"
        Me.DGGrafCol1.ToolTipText = "Systémový kód grafu"
        Me.DGGrafCol1.Width = 52
        '
        'DGGrafCol2
        '
        Me.DGGrafCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGGrafCol2.HeaderText = "Kód grafu"
        Me.DGGrafCol2.Name = "DGGrafCol2"
        Me.DGGrafCol2.ToolTipText = "Hodnota kódu grafu"
        Me.DGGrafCol2.Width = 78
        '
        'DGGrafCol3
        '
        Me.DGGrafCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGGrafCol3.HeaderText = "Popis"
        Me.DGGrafCol3.Name = "DGGrafCol3"
        Me.DGGrafCol3.ToolTipText = "Popis"
        '
        'TabCode
        '
        Me.TabCode.Controls.Add(Me.DGCode)
        Me.TabCode.Location = New System.Drawing.Point(4, 22)
        Me.TabCode.Name = "TabCode"
        Me.TabCode.Size = New System.Drawing.Size(931, 477)
        Me.TabCode.TabIndex = 2
        Me.TabCode.Text = "Číselníky - hodnoty"
        Me.TabCode.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabCode.UseVisualStyleBackColor = True
        '
        'DGCode
        '
        Me.DGCode.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGCode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGCode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCodeCol1, Me.DGCodeCol2, Me.DGCodeCol3, Me.DGCodeCol4})
        Me.DGCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGCode.Location = New System.Drawing.Point(0, 0)
        Me.DGCode.Name = "DGCode"
        Me.DGCode.Size = New System.Drawing.Size(931, 477)
        Me.DGCode.TabIndex = 0
        '
        'DGCodeCol1
        '
        Me.DGCodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeCol1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGCodeCol1.HeaderText = "Číselník"
        Me.DGCodeCol1.Name = "DGCodeCol1"
        Me.DGCodeCol1.ToolTipText = "Systémový kód číselníku"
        Me.DGCodeCol1.Width = 72
        '
        'DGCodeCol2
        '
        Me.DGCodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeCol2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGCodeCol2.HeaderText = "Parametr"
        Me.DGCodeCol2.Name = "DGCodeCol2"
        Me.DGCodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGCodeCol2.Width = 74
        '
        'DGCodeCol3
        '
        Me.DGCodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCodeCol3.HeaderText = "Hodnota"
        Me.DGCodeCol3.Name = "DGCodeCol3"
        Me.DGCodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGCodeCol3.Width = 73
        '
        'DGCodeCol4
        '
        Me.DGCodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCodeCol4.HeaderText = "Popis"
        Me.DGCodeCol4.Name = "DGCodeCol4"
        Me.DGCodeCol4.ToolTipText = "Popis"
        '
        'TabFile
        '
        Me.TabFile.Controls.Add(Me.DGFile)
        Me.TabFile.Location = New System.Drawing.Point(4, 22)
        Me.TabFile.Name = "TabFile"
        Me.TabFile.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFile.Size = New System.Drawing.Size(931, 477)
        Me.TabFile.TabIndex = 1
        Me.TabFile.Text = "Tabulky"
        Me.TabFile.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabFile.UseVisualStyleBackColor = True
        '
        'DGFile
        '
        Me.DGFile.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGFileCol1, Me.DGFileCol6, Me.DGFileCol2, Me.DGFileCol5, Me.DGFileCol3, Me.DGFileCol7, Me.DGFileCol4, Me.DGFileCol8, Me.DGFileCol9, Me.DGFileCol10, Me.DGFileCol11})
        Me.DGFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGFile.Location = New System.Drawing.Point(3, 3)
        Me.DGFile.Name = "DGFile"
        Me.DGFile.Size = New System.Drawing.Size(925, 471)
        Me.DGFile.TabIndex = 0
        '
        'DGFileCol1
        '
        Me.DGFileCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        Me.DGFileCol1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGFileCol1.HeaderText = "Kód tabulky"
        Me.DGFileCol1.Name = "DGFileCol1"
        Me.DGFileCol1.ToolTipText = "Systémový kód tabulky"
        Me.DGFileCol1.Width = 88
        '
        'DGFileCol6
        '
        Me.DGFileCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGFileCol6.HeaderText = "Akronym"
        Me.DGFileCol6.Name = "DGFileCol6"
        Me.DGFileCol6.ToolTipText = "Akronym tabulky"
        Me.DGFileCol6.Width = 73
        '
        'DGFileCol2
        '
        Me.DGFileCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGFileCol2.HeaderText = "Název souboru"
        Me.DGFileCol2.Name = "DGFileCol2"
        Me.DGFileCol2.ToolTipText = "Název datového souboru"
        Me.DGFileCol2.Width = 104
        '
        'DGFileCol5
        '
        Me.DGFileCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGFileCol5.HeaderText = "Název tabulky"
        Me.DGFileCol5.Name = "DGFileCol5"
        Me.DGFileCol5.ToolTipText = "Název/popis tabulky"
        '
        'DGFileCol3
        '
        Me.DGFileCol3.HeaderText = "Sloupce tabulky"
        Me.DGFileCol3.Name = "DGFileCol3"
        Me.DGFileCol3.ToolTipText = "Akronymy sloupců - hlavička datového souboru (seznam oddělený středníkem)"
        '
        'DGFileCol7
        '
        Me.DGFileCol7.HeaderText = "Názvy sloupců"
        Me.DGFileCol7.Name = "DGFileCol7"
        Me.DGFileCol7.ToolTipText = "Názvy sloupců tabulky (seznam oddělený středníkem)"
        '
        'DGFileCol4
        '
        Me.DGFileCol4.HeaderText = "Datové typy"
        Me.DGFileCol4.Name = "DGFileCol4"
        Me.DGFileCol4.ToolTipText = "Datové typy sloupců (seznam oddělený středníkem, C-text/N-číslo/D-datum)"
        '
        'DGFileCol8
        '
        Me.DGFileCol8.HeaderText = "Klíč"
        Me.DGFileCol8.Name = "DGFileCol8"
        Me.DGFileCol8.ToolTipText = "Pro porovnávání úloh (seznam oddělený středníkem, Y/N)"
        '
        'DGFileCol9
        '
        Me.DGFileCol9.HeaderText = "Relace"
        Me.DGFileCol9.Name = "DGFileCol9"
        Me.DGFileCol9.ToolTipText = "Vazba na nadřízenou tabulku (seznam oddělený středníkem, SYSTEMOVYKODTABULKY:CIS" &
    "LOSLOUPCE)"
        '
        'DGFileCol10
        '
        Me.DGFileCol10.HeaderText = "Číselník"
        Me.DGFileCol10.Name = "DGFileCol10"
        Me.DGFileCol10.ToolTipText = "Systémový kód číselníku (seznam oddělený středníkem)"
        '
        'DGFileCol11
        '
        Me.DGFileCol11.HeaderText = "Poznámky"
        Me.DGFileCol11.Name = "DGFileCol11"
        Me.DGFileCol11.ToolTipText = "Poznámky ke sloupcům (seznam oddělený středníkem)"
        '
        'TabUISpravaUloh
        '
        Me.TabUISpravaUloh.Controls.Add(Me.DGUI)
        Me.TabUISpravaUloh.Location = New System.Drawing.Point(4, 22)
        Me.TabUISpravaUloh.Name = "TabUISpravaUloh"
        Me.TabUISpravaUloh.Padding = New System.Windows.Forms.Padding(3)
        Me.TabUISpravaUloh.Size = New System.Drawing.Size(931, 477)
        Me.TabUISpravaUloh.TabIndex = 0
        Me.TabUISpravaUloh.Text = "UI - správa úloh"
        Me.TabUISpravaUloh.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUISpravaUloh.UseVisualStyleBackColor = True
        '
        'DGUI
        '
        Me.DGUI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUI.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUICol1, Me.DGUICol2, Me.DGUICol3})
        Me.DGUI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUI.Location = New System.Drawing.Point(3, 3)
        Me.DGUI.Name = "DGUI"
        Me.DGUI.Size = New System.Drawing.Size(925, 471)
        Me.DGUI.TabIndex = 1
        '
        'DGUICol1
        '
        Me.DGUICol1.HeaderText = "Sestavení"
        Me.DGUICol1.Name = "DGUICol1"
        Me.DGUICol1.ToolTipText = "Systémový kód sestavení modelu"
        '
        'DGUICol2
        '
        Me.DGUICol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        Me.DGUICol2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGUICol2.HeaderText = "Ovládací prvek"
        Me.DGUICol2.Name = "DGUICol2"
        Me.DGUICol2.ToolTipText = "Kód prvku (TEXT1, TEXT2,... TEXT6)"
        Me.DGUICol2.Width = 106
        '
        'DGUICol3
        '
        Me.DGUICol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUICol3.HeaderText = "Popisek prvku"
        Me.DGUICol3.Name = "DGUICol3"
        Me.DGUICol3.ToolTipText = resources.GetString("DGUICol3.ToolTipText")
        '
        'TabsConfig
        '
        Me.TabsConfig.Controls.Add(Me.TabUIParametry)
        Me.TabsConfig.Controls.Add(Me.TabUISpravaUloh)
        Me.TabsConfig.Controls.Add(Me.TabObecne)
        Me.TabsConfig.Controls.Add(Me.TabSestaveni)
        Me.TabsConfig.Controls.Add(Me.TabFile)
        Me.TabsConfig.Controls.Add(Me.TabCodeDef)
        Me.TabsConfig.Controls.Add(Me.TabCode)
        Me.TabsConfig.Controls.Add(Me.TabGraf)
        Me.TabsConfig.Controls.Add(Me.TabGrafCode)
        Me.TabsConfig.Controls.Add(Me.TabStat)
        Me.TabsConfig.Controls.Add(Me.TabStatCode)
        Me.TabsConfig.Controls.Add(Me.TabUloha)
        Me.TabsConfig.Controls.Add(Me.TabUlohaMenu)
        Me.TabsConfig.Controls.Add(Me.TabUlohaEdit)
        Me.TabsConfig.Controls.Add(Me.TabUlohaRun)
        Me.TabsConfig.Controls.Add(Me.TabUlohaHelp)
        Me.TabsConfig.Controls.Add(Me.TabUlohaCopycompare)
        Me.TabsConfig.Controls.Add(Me.TabProjektWebmap)
        Me.TabsConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabsConfig.Location = New System.Drawing.Point(9, 31)
        Me.TabsConfig.Name = "TabsConfig"
        Me.TabsConfig.SelectedIndex = 0
        Me.TabsConfig.ShowToolTips = True
        Me.TabsConfig.Size = New System.Drawing.Size(939, 503)
        Me.TabsConfig.TabIndex = 0
        '
        'TabUIParametry
        '
        Me.TabUIParametry.Controls.Add(Me.LblInfo1)
        Me.TabUIParametry.Controls.Add(Me.CmbCheckWM3)
        Me.TabUIParametry.Controls.Add(Me.LblCheckWM3)
        Me.TabUIParametry.Controls.Add(Me.CmbUlozisteDef)
        Me.TabUIParametry.Controls.Add(Me.LblUIUlozisteDef)
        Me.TabUIParametry.Controls.Add(Me.LblUIMode)
        Me.TabUIParametry.Controls.Add(Me.CmbUIMode)
        Me.TabUIParametry.Controls.Add(Me.LblUIAdmin)
        Me.TabUIParametry.Controls.Add(Me.CmbUIStartdlg)
        Me.TabUIParametry.Controls.Add(Me.LblUILocks)
        Me.TabUIParametry.Controls.Add(Me.CmbUILocks)
        Me.TabUIParametry.Controls.Add(Me.LblUIStartdlg)
        Me.TabUIParametry.Controls.Add(Me.CmbUIAdmin)
        Me.TabUIParametry.Location = New System.Drawing.Point(4, 22)
        Me.TabUIParametry.Name = "TabUIParametry"
        Me.TabUIParametry.Size = New System.Drawing.Size(931, 477)
        Me.TabUIParametry.TabIndex = 15
        Me.TabUIParametry.Text = "UI - parametry"
        Me.TabUIParametry.ToolTipText = "Parametry uživatelského rozhraní správce úloh (UI.CFG)"
        Me.TabUIParametry.UseVisualStyleBackColor = True
        '
        'LblInfo1
        '
        Me.LblInfo1.AutoSize = True
        Me.LblInfo1.Location = New System.Drawing.Point(20, 188)
        Me.LblInfo1.Name = "LblInfo1"
        Me.LblInfo1.Size = New System.Drawing.Size(561, 26)
        Me.LblInfo1.TabIndex = 26
        Me.LblInfo1.Text = "* ... tato nastavení může uživatel změnit prostřednictvím úvodního dialogu " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      (kontrola ve" &
    "rze souboru WM3 v datech úloh je podmíněna povolením WM3 souboru v definici daného" &
    " sestavení)"
        '
        'CmbCheckWM3
        '
        Me.CmbCheckWM3.FormattingEnabled = True
        Me.CmbCheckWM3.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbCheckWM3.Location = New System.Drawing.Point(217, 152)
        Me.CmbCheckWM3.Name = "CmbCheckWM3"
        Me.CmbCheckWM3.Size = New System.Drawing.Size(49, 21)
        Me.CmbCheckWM3.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.CmbCheckWM3, "Ano/ne (Y/N)")
        '
        'LblCheckWM3
        '
        Me.LblCheckWM3.Location = New System.Drawing.Point(20, 152)
        Me.LblCheckWM3.Name = "LblCheckWM3"
        Me.LblCheckWM3.Size = New System.Drawing.Size(191, 21)
        Me.LblCheckWM3.TabIndex = 24
        Me.LblCheckWM3.Text = "Povolit kontrolu verze souboru WM3 *"
        '
        'CmbUlozisteDef
        '
        Me.CmbUlozisteDef.FormattingEnabled = True
        Me.CmbUlozisteDef.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUlozisteDef.Location = New System.Drawing.Point(217, 125)
        Me.CmbUlozisteDef.Name = "CmbUlozisteDef"
        Me.CmbUlozisteDef.Size = New System.Drawing.Size(49, 21)
        Me.CmbUlozisteDef.TabIndex = 23
        Me.ToolTip.SetToolTip(Me.CmbUlozisteDef, "Ano/ne (Y/N)")
        '
        'LblUIUlozisteDef
        '
        Me.LblUIUlozisteDef.Location = New System.Drawing.Point(20, 125)
        Me.LblUIUlozisteDef.Name = "LblUIUlozisteDef"
        Me.LblUIUlozisteDef.Size = New System.Drawing.Size(191, 21)
        Me.LblUIUlozisteDef.TabIndex = 22
        Me.LblUIUlozisteDef.Text = "Zvýraznit výchozí složku úloh *"
        '
        'LblUIMode
        '
        Me.LblUIMode.Location = New System.Drawing.Point(20, 18)
        Me.LblUIMode.Name = "LblUIMode"
        Me.LblUIMode.Size = New System.Drawing.Size(191, 21)
        Me.LblUIMode.TabIndex = 13
        Me.LblUIMode.Text = "Výchozí sestavení správce úloh"
        '
        'CmbUIMode
        '
        Me.CmbUIMode.FormattingEnabled = True
        Me.CmbUIMode.Location = New System.Drawing.Point(217, 18)
        Me.CmbUIMode.Name = "CmbUIMode"
        Me.CmbUIMode.Size = New System.Drawing.Size(694, 21)
        Me.CmbUIMode.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.CmbUIMode, "Kód sestavení nebo seznam kódů oddělený středníkem")
        '
        'LblUIAdmin
        '
        Me.LblUIAdmin.Location = New System.Drawing.Point(20, 45)
        Me.LblUIAdmin.Name = "LblUIAdmin"
        Me.LblUIAdmin.Size = New System.Drawing.Size(191, 21)
        Me.LblUIAdmin.TabIndex = 14
        Me.LblUIAdmin.Text = "Administrační režim"
        '
        'CmbUIStartdlg
        '
        Me.CmbUIStartdlg.FormattingEnabled = True
        Me.CmbUIStartdlg.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUIStartdlg.Location = New System.Drawing.Point(217, 99)
        Me.CmbUIStartdlg.Name = "CmbUIStartdlg"
        Me.CmbUIStartdlg.Size = New System.Drawing.Size(49, 21)
        Me.CmbUIStartdlg.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.CmbUIStartdlg, "Ano/ne (Y/N)")
        '
        'LblUILocks
        '
        Me.LblUILocks.Location = New System.Drawing.Point(20, 72)
        Me.LblUILocks.Name = "LblUILocks"
        Me.LblUILocks.Size = New System.Drawing.Size(191, 21)
        Me.LblUILocks.TabIndex = 15
        Me.LblUILocks.Text = "Aktivace zamykání úloh"
        '
        'CmbUILocks
        '
        Me.CmbUILocks.FormattingEnabled = True
        Me.CmbUILocks.Items.AddRange(New Object() {"N", "A", "Y"})
        Me.CmbUILocks.Location = New System.Drawing.Point(217, 72)
        Me.CmbUILocks.Name = "CmbUILocks"
        Me.CmbUILocks.Size = New System.Drawing.Size(49, 21)
        Me.CmbUILocks.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.CmbUILocks, "Ano/ne/automaticky(jako Y ale nezobarzuje povrzovací dialogy) (Y/N/A)")
        '
        'LblUIStartdlg
        '
        Me.LblUIStartdlg.Location = New System.Drawing.Point(20, 99)
        Me.LblUIStartdlg.Name = "LblUIStartdlg"
        Me.LblUIStartdlg.Size = New System.Drawing.Size(191, 21)
        Me.LblUIStartdlg.TabIndex = 16
        Me.LblUIStartdlg.Text = "Zobrazení dialogu při spuštění *"
        '
        'CmbUIAdmin
        '
        Me.CmbUIAdmin.FormattingEnabled = True
        Me.CmbUIAdmin.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUIAdmin.Location = New System.Drawing.Point(217, 45)
        Me.CmbUIAdmin.Name = "CmbUIAdmin"
        Me.CmbUIAdmin.Size = New System.Drawing.Size(49, 21)
        Me.CmbUIAdmin.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.CmbUIAdmin, "Ano/ne (Y/N)")
        '
        'TabObecne
        '
        Me.TabObecne.Controls.Add(Me.TxtUISeparator)
        Me.TabObecne.Controls.Add(Me.LblUISeparator)
        Me.TabObecne.Location = New System.Drawing.Point(4, 22)
        Me.TabObecne.Name = "TabObecne"
        Me.TabObecne.Size = New System.Drawing.Size(931, 477)
        Me.TabObecne.TabIndex = 16
        Me.TabObecne.Text = "Obecné parametry"
        Me.TabObecne.ToolTipText = "Obecné parametry aplikací a uložení dat"
        Me.TabObecne.UseVisualStyleBackColor = True
        '
        'TxtUISeparator
        '
        Me.TxtUISeparator.Location = New System.Drawing.Point(208, 23)
        Me.TxtUISeparator.Name = "TxtUISeparator"
        Me.TxtUISeparator.Size = New System.Drawing.Size(104, 20)
        Me.TxtUISeparator.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.TxtUISeparator, "Znak oddělovače (pro tabulátor ""TAB"")")
        '
        'LblUISeparator
        '
        Me.LblUISeparator.Location = New System.Drawing.Point(19, 23)
        Me.LblUISeparator.Name = "LblUISeparator"
        Me.LblUISeparator.Size = New System.Drawing.Size(170, 21)
        Me.LblUISeparator.TabIndex = 27
        Me.LblUISeparator.Text = "Oddělovač dat v souborech"
        '
        'TabSestaveni
        '
        Me.TabSestaveni.Controls.Add(Me.DGSestaveni)
        Me.TabSestaveni.Location = New System.Drawing.Point(4, 22)
        Me.TabSestaveni.Name = "TabSestaveni"
        Me.TabSestaveni.Size = New System.Drawing.Size(931, 477)
        Me.TabSestaveni.TabIndex = 11
        Me.TabSestaveni.Text = "Sestavení"
        Me.TabSestaveni.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabSestaveni.UseVisualStyleBackColor = True
        '
        'DGSestaveni
        '
        Me.DGSestaveni.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGSestaveni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGSestaveni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGSestaveniCol1, Me.DGSestaveniCol2, Me.DGSestaveniCol3, Me.DGSestaveniCol4, Me.DGSestaveniCol5, Me.DGSestaveniCol6, Me.DGSestaveniCol7, Me.DGSestaveniCol8, Me.DGSestaveniCol9})
        Me.DGSestaveni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGSestaveni.Location = New System.Drawing.Point(0, 0)
        Me.DGSestaveni.Name = "DGSestaveni"
        Me.DGSestaveni.Size = New System.Drawing.Size(931, 477)
        Me.DGSestaveni.TabIndex = 1
        '
        'DGSestaveniCol1
        '
        Me.DGSestaveniCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGSestaveniCol1.HeaderText = "Kód sestavení"
        Me.DGSestaveniCol1.Name = "DGSestaveniCol1"
        Me.DGSestaveniCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGSestaveniCol1.Width = 101
        '
        'DGSestaveniCol2
        '
        Me.DGSestaveniCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol2.HeaderText = "Název"
        Me.DGSestaveniCol2.Name = "DGSestaveniCol2"
        Me.DGSestaveniCol2.ToolTipText = "Název sestavení (text)"
        Me.DGSestaveniCol2.Width = 200
        '
        'DGSestaveniCol3
        '
        Me.DGSestaveniCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol3.HeaderText = "Úvodní obrazovka"
        Me.DGSestaveniCol3.Name = "DGSestaveniCol3"
        Me.DGSestaveniCol3.ToolTipText = "Název souboru s obrázkem pro úvodní obrazovku (500 až 800 x 250 pix), volitelně t" &
    "aké obrázek pruhu záhlaví okna s názvem doplněným o ""-stripe"" (4000 x 19 pix)"
        Me.DGSestaveniCol3.Width = 150
        '
        'DGSestaveniCol4
        '
        Me.DGSestaveniCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol4.HeaderText = "Verze"
        Me.DGSestaveniCol4.Name = "DGSestaveniCol4"
        Me.DGSestaveniCol4.ToolTipText = "Verze sestavení (doporučeno yyyymmdd)"
        '
        'DGSestaveniCol5
        '
        Me.DGSestaveniCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol5.HeaderText = "Admin"
        Me.DGSestaveniCol5.Name = "DGSestaveniCol5"
        Me.DGSestaveniCol5.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGSestaveniCol5.Width = 50
        '
        'DGSestaveniCol6
        '
        Me.DGSestaveniCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol6.HeaderText = "WM3"
        Me.DGSestaveniCol6.Name = "DGSestaveniCol6"
        Me.DGSestaveniCol6.ToolTipText = "Součástí sestavení je soubor projektu wm3 (Y/N)"
        Me.DGSestaveniCol6.Width = 50
        '
        'DGSestaveniCol7
        '
        Me.DGSestaveniCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol7.HeaderText = "XLS"
        Me.DGSestaveniCol7.Name = "DGSestaveniCol7"
        Me.DGSestaveniCol7.ToolTipText = "Součástí sestavení je soubor pro automatzované načtení dat do sešitu xls (Y/N)"
        Me.DGSestaveniCol7.Width = 50
        '
        'DGSestaveniCol8
        '
        Me.DGSestaveniCol8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol8.HeaderText = "XLSM"
        Me.DGSestaveniCol8.Name = "DGSestaveniCol8"
        Me.DGSestaveniCol8.ToolTipText = "Součástí sestavení je soubor pro automatzované načtení dat do sešitu xlsm (Y/N)"
        Me.DGSestaveniCol8.Width = 50
        '
        'DGSestaveniCol9
        '
        Me.DGSestaveniCol9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGSestaveniCol9.HeaderText = "Popis"
        Me.DGSestaveniCol9.Name = "DGSestaveniCol9"
        Me.DGSestaveniCol9.ToolTipText = "Popis (zobrazí se u horního okraje úvodní obrazovky/o aplikaci)"
        '
        'TabCodeDef
        '
        Me.TabCodeDef.Controls.Add(Me.DGCodeDef)
        Me.TabCodeDef.Location = New System.Drawing.Point(4, 22)
        Me.TabCodeDef.Name = "TabCodeDef"
        Me.TabCodeDef.Size = New System.Drawing.Size(931, 477)
        Me.TabCodeDef.TabIndex = 13
        Me.TabCodeDef.Text = "Číselníky - definice"
        Me.TabCodeDef.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabCodeDef.UseVisualStyleBackColor = True
        '
        'DGCodeDef
        '
        Me.DGCodeDef.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGCodeDef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGCodeDef.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCodeDefCol1, Me.DGCodeDefCol2, Me.DGCodeDefCol3})
        Me.DGCodeDef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGCodeDef.Location = New System.Drawing.Point(0, 0)
        Me.DGCodeDef.Name = "DGCodeDef"
        Me.DGCodeDef.Size = New System.Drawing.Size(931, 477)
        Me.DGCodeDef.TabIndex = 1
        '
        'DGCodeDefCol1
        '
        Me.DGCodeDefCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeDefCol1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGCodeDefCol1.HeaderText = "Kód číselníku"
        Me.DGCodeDefCol1.Name = "DGCodeDefCol1"
        Me.DGCodeDefCol1.ToolTipText = "Systémový kód číselníku"
        Me.DGCodeDefCol1.Width = 99
        '
        'DGCodeDefCol2
        '
        Me.DGCodeDefCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        Me.DGCodeDefCol2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGCodeDefCol2.HeaderText = "Akronym"
        Me.DGCodeDefCol2.Name = "DGCodeDefCol2"
        Me.DGCodeDefCol2.ToolTipText = "Akronym číselníku"
        Me.DGCodeDefCol2.Width = 73
        '
        'DGCodeDefCol3
        '
        Me.DGCodeDefCol3.HeaderText = "Název číselníku"
        Me.DGCodeDefCol3.Name = "DGCodeDefCol3"
        Me.DGCodeDefCol3.ToolTipText = "Název/popis číselníku"
        '
        'TabStatCode
        '
        Me.TabStatCode.Controls.Add(Me.DGStatcode)
        Me.TabStatCode.Location = New System.Drawing.Point(4, 22)
        Me.TabStatCode.Name = "TabStatCode"
        Me.TabStatCode.Size = New System.Drawing.Size(931, 477)
        Me.TabStatCode.TabIndex = 17
        Me.TabStatCode.Text = "Kódy pro statistiku"
        Me.TabStatCode.UseVisualStyleBackColor = True
        '
        'DGStatcode
        '
        Me.DGStatcode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGStatcode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGStatcodeCol1, Me.DGStatcodeCol2, Me.DGStatcodeCol3, Me.DGStatcodeCol4})
        Me.DGStatcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGStatcode.Location = New System.Drawing.Point(0, 0)
        Me.DGStatcode.Name = "DGStatcode"
        Me.DGStatcode.Size = New System.Drawing.Size(931, 477)
        Me.DGStatcode.TabIndex = 1
        '
        'DGStatcodeCol1
        '
        Me.DGStatcodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatcodeCol1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DGStatcodeCol1.HeaderText = "Statistika"
        Me.DGStatcodeCol1.Name = "DGStatcodeCol1"
        Me.DGStatcodeCol1.ToolTipText = "Systémový kód statistiky"
        Me.DGStatcodeCol1.Width = 75
        '
        'DGStatcodeCol2
        '
        Me.DGStatcodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatcodeCol2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DGStatcodeCol2.HeaderText = "Parametr"
        Me.DGStatcodeCol2.Name = "DGStatcodeCol2"
        Me.DGStatcodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGStatcodeCol2.Width = 74
        '
        'DGStatcodeCol3
        '
        Me.DGStatcodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGStatcodeCol3.HeaderText = "Hodnota"
        Me.DGStatcodeCol3.Name = "DGStatcodeCol3"
        Me.DGStatcodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGStatcodeCol3.Width = 73
        '
        'DGStatcodeCol4
        '
        Me.DGStatcodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGStatcodeCol4.HeaderText = "Popis"
        Me.DGStatcodeCol4.Name = "DGStatcodeCol4"
        Me.DGStatcodeCol4.ToolTipText = "Popis"
        '
        'TabUlohaMenu
        '
        Me.TabUlohaMenu.Controls.Add(Me.DGUlohaMenu)
        Me.TabUlohaMenu.Location = New System.Drawing.Point(4, 22)
        Me.TabUlohaMenu.Name = "TabUlohaMenu"
        Me.TabUlohaMenu.Size = New System.Drawing.Size(931, 477)
        Me.TabUlohaMenu.TabIndex = 12
        Me.TabUlohaMenu.Text = "Úlohy - nabídka"
        Me.TabUlohaMenu.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaMenu.UseVisualStyleBackColor = True
        '
        'DGUlohaMenu
        '
        Me.DGUlohaMenu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaMenu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohamenuCol1, Me.DGUlohamenuCol2, Me.DGUlohamenuCol3, Me.DGUlohamenuCol4, Me.DGUlohamenuCol5})
        Me.DGUlohaMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaMenu.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaMenu.Name = "DGUlohaMenu"
        Me.DGUlohaMenu.Size = New System.Drawing.Size(931, 477)
        Me.DGUlohaMenu.TabIndex = 1
        '
        'DGUlohamenuCol1
        '
        Me.DGUlohamenuCol1.HeaderText = "Sestavení"
        Me.DGUlohamenuCol1.Name = "DGUlohamenuCol1"
        Me.DGUlohamenuCol1.ToolTipText = "Systémový kód sestavení modelu"
        '
        'DGUlohamenuCol2
        '
        Me.DGUlohamenuCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.Gainsboro
        Me.DGUlohamenuCol2.DefaultCellStyle = DataGridViewCellStyle14
        Me.DGUlohamenuCol2.HeaderText = "Nabídka/tlačítko"
        Me.DGUlohamenuCol2.Name = "DGUlohamenuCol2"
        Me.DGUlohamenuCol2.ToolTipText = resources.GetString("DGUlohamenuCol2.ToolTipText")
        Me.DGUlohamenuCol2.Width = 115
        '
        'DGUlohamenuCol3
        '
        Me.DGUlohamenuCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohamenuCol3.HeaderText = "Zobrazení"
        Me.DGUlohamenuCol3.Name = "DGUlohamenuCol3"
        Me.DGUlohamenuCol3.ToolTipText = "Standardní zobrazení/skrýt/jen administrátor/zobrazit vždy (S/N/A/Y)"
        Me.DGUlohamenuCol3.Width = 70
        '
        'DGUlohamenuCol4
        '
        Me.DGUlohamenuCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohamenuCol4.HeaderText = "Text"
        Me.DGUlohamenuCol4.Name = "DGUlohamenuCol4"
        Me.DGUlohamenuCol4.ToolTipText = "Zobrazovaný text nabídky nebo tooltip tlačítka (nový text nebo prázdná hodnota pr" &
    "o výchozí text, pro tlačítko ""BTNULOHAAKT"" pole pěti hodnot oddělených středníke" &
    "m "";"" )"
        Me.DGUlohamenuCol4.Width = 300
        '
        'DGUlohamenuCol5
        '
        Me.DGUlohamenuCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohamenuCol5.HeaderText = "Popis"
        Me.DGUlohamenuCol5.Name = "DGUlohamenuCol5"
        Me.DGUlohamenuCol5.ToolTipText = "Popis"
        '
        'TabProjektWebmap
        '
        Me.TabProjektWebmap.Controls.Add(Me.DGProjektWebmap)
        Me.TabProjektWebmap.Location = New System.Drawing.Point(4, 22)
        Me.TabProjektWebmap.Name = "TabProjektWebmap"
        Me.TabProjektWebmap.Size = New System.Drawing.Size(931, 477)
        Me.TabProjektWebmap.TabIndex = 14
        Me.TabProjektWebmap.Text = "Projekt WebMap"
        Me.TabProjektWebmap.UseVisualStyleBackColor = True
        '
        'DGProjektWebmap
        '
        Me.DGProjektWebmap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGProjektWebmap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGProjektWebmapCol1, Me.DGProjektWebmapCol2, Me.DGProjektWebmapCol3, Me.DGProjektWebmapCol4, Me.DGProjektWebmapCol5})
        Me.DGProjektWebmap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGProjektWebmap.Location = New System.Drawing.Point(0, 0)
        Me.DGProjektWebmap.Name = "DGProjektWebmap"
        Me.DGProjektWebmap.Size = New System.Drawing.Size(931, 477)
        Me.DGProjektWebmap.TabIndex = 2
        '
        'DGProjektWebmapCol1
        '
        Me.DGProjektWebmapCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGProjektWebmapCol1.HeaderText = "Označení oblasti"
        Me.DGProjektWebmapCol1.Name = "DGProjektWebmapCol1"
        Me.DGProjektWebmapCol1.ToolTipText = "Označení vymezené oblasti (text)"
        '
        'DGProjektWebmapCol2
        '
        Me.DGProjektWebmapCol2.HeaderText = "X min"
        Me.DGProjektWebmapCol2.Name = "DGProjektWebmapCol2"
        Me.DGProjektWebmapCol2.ToolTipText = "Vymezení oblasti mapy - souřadnice min X (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol2.Width = 150
        '
        'DGProjektWebmapCol3
        '
        Me.DGProjektWebmapCol3.HeaderText = "Y min"
        Me.DGProjektWebmapCol3.Name = "DGProjektWebmapCol3"
        Me.DGProjektWebmapCol3.ToolTipText = "Vymezení oblasti mapy - souřadnice min Y (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol3.Width = 150
        '
        'DGProjektWebmapCol4
        '
        Me.DGProjektWebmapCol4.HeaderText = "X max"
        Me.DGProjektWebmapCol4.Name = "DGProjektWebmapCol4"
        Me.DGProjektWebmapCol4.ToolTipText = "Vymezení oblasti mapy - souřadnice max X (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol4.Width = 150
        '
        'DGProjektWebmapCol5
        '
        Me.DGProjektWebmapCol5.HeaderText = "Y max"
        Me.DGProjektWebmapCol5.Name = "DGProjektWebmapCol5"
        Me.DGProjektWebmapCol5.ToolTipText = "Vymezení oblasti mapy - souřadnice max Y (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol5.Width = 150
        '
        'PanelDM
        '
        Me.PanelDM.Controls.Add(Me.BtnSaveCfg)
        Me.PanelDM.Controls.Add(Me.BtnSDMT)
        Me.PanelDM.Controls.Add(Me.BtnSDMS)
        Me.PanelDM.Controls.Add(Me.BtnDMC)
        Me.PanelDM.Controls.Add(Me.BtnDMT)
        Me.PanelDM.Controls.Add(Me.BtnDMS)
        Me.PanelDM.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelDM.Location = New System.Drawing.Point(948, 31)
        Me.PanelDM.Name = "PanelDM"
        Me.PanelDM.Size = New System.Drawing.Size(35, 503)
        Me.PanelDM.TabIndex = 1
        '
        'BtnSaveCfg
        '
        Me.BtnSaveCfg.Image = CType(resources.GetObject("BtnSaveCfg.Image"), System.Drawing.Image)
        Me.BtnSaveCfg.Location = New System.Drawing.Point(2, 210)
        Me.BtnSaveCfg.Name = "BtnSaveCfg"
        Me.BtnSaveCfg.Size = New System.Drawing.Size(30, 30)
        Me.BtnSaveCfg.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.BtnSaveCfg, "Uložit změny")
        Me.BtnSaveCfg.UseVisualStyleBackColor = True
        '
        'BtnSDMT
        '
        Me.BtnSDMT.Image = CType(resources.GetObject("BtnSDMT.Image"), System.Drawing.Image)
        Me.BtnSDMT.Location = New System.Drawing.Point(2, 123)
        Me.BtnSDMT.Name = "BtnSDMT"
        Me.BtnSDMT.Size = New System.Drawing.Size(30, 30)
        Me.BtnSDMT.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.BtnSDMT, "Aktuální sestavení - výpis tabulek (uložený stav)")
        Me.BtnSDMT.UseVisualStyleBackColor = True
        '
        'BtnSDMS
        '
        Me.BtnSDMS.Image = CType(resources.GetObject("BtnSDMS.Image"), System.Drawing.Image)
        Me.BtnSDMS.Location = New System.Drawing.Point(2, 55)
        Me.BtnSDMS.Name = "BtnSDMS"
        Me.BtnSDMS.Size = New System.Drawing.Size(30, 30)
        Me.BtnSDMS.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.BtnSDMS, "Aktuální sestavení - přehled tabulek (uložený stav)")
        Me.BtnSDMS.UseVisualStyleBackColor = True
        '
        'BtnDMC
        '
        Me.BtnDMC.Image = CType(resources.GetObject("BtnDMC.Image"), System.Drawing.Image)
        Me.BtnDMC.Location = New System.Drawing.Point(2, 160)
        Me.BtnDMC.Name = "BtnDMC"
        Me.BtnDMC.Size = New System.Drawing.Size(30, 30)
        Me.BtnDMC.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.BtnDMC, "Datový model - výpis číselníků (uložený stav)")
        Me.BtnDMC.UseVisualStyleBackColor = True
        '
        'BtnDMT
        '
        Me.BtnDMT.Image = CType(resources.GetObject("BtnDMT.Image"), System.Drawing.Image)
        Me.BtnDMT.Location = New System.Drawing.Point(2, 93)
        Me.BtnDMT.Name = "BtnDMT"
        Me.BtnDMT.Size = New System.Drawing.Size(30, 30)
        Me.BtnDMT.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.BtnDMT, "Datový model - výpis tabulek (uložený stav)")
        Me.BtnDMT.UseVisualStyleBackColor = True
        '
        'BtnDMS
        '
        Me.BtnDMS.Image = CType(resources.GetObject("BtnDMS.Image"), System.Drawing.Image)
        Me.BtnDMS.Location = New System.Drawing.Point(2, 25)
        Me.BtnDMS.Name = "BtnDMS"
        Me.BtnDMS.Size = New System.Drawing.Size(30, 30)
        Me.BtnDMS.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.BtnDMS, "Datový model - přehled tabulek (uložený stav)")
        Me.BtnDMS.UseVisualStyleBackColor = True
        '
        'SplitContainerHead
        '
        Me.SplitContainerHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainerHead.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerHead.IsSplitterFixed = True
        Me.SplitContainerHead.Location = New System.Drawing.Point(9, 9)
        Me.SplitContainerHead.Name = "SplitContainerHead"
        '
        'SplitContainerHead.Panel1
        '
        Me.SplitContainerHead.Panel1.Controls.Add(Me.LblHead)
        Me.SplitContainerHead.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        '
        'SplitContainerHead.Panel2
        '
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblClose)
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblMin)
        Me.SplitContainerHead.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.SplitContainerHead.Panel2MinSize = 40
        Me.SplitContainerHead.Size = New System.Drawing.Size(974, 22)
        Me.SplitContainerHead.SplitterDistance = 930
        Me.SplitContainerHead.TabIndex = 54
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(930, 19)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "VSTOOLS.UI"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = CType(resources.GetObject("LblClose.Image"), System.Drawing.Image)
        Me.LblClose.Location = New System.Drawing.Point(21, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(19, 19)
        Me.LblClose.TabIndex = 19
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = CType(resources.GetObject("LblMin.Image"), System.Drawing.Image)
        Me.LblMin.Location = New System.Drawing.Point(0, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Size = New System.Drawing.Size(19, 19)
        Me.LblMin.TabIndex = 18
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainerBottom
        '
        Me.SplitContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainerBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBottom.IsSplitterFixed = True
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 534)
        Me.SplitContainerBottom.Name = "SplitContainerBottom"
        '
        'SplitContainerBottom.Panel1
        '
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUkT)
        Me.SplitContainerBottom.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        '
        'SplitContainerBottom.Panel2
        '
        Me.SplitContainerBottom.Panel2.Controls.Add(Me.LblResize)
        Me.SplitContainerBottom.Panel2MinSize = 27
        Me.SplitContainerBottom.Size = New System.Drawing.Size(974, 27)
        Me.SplitContainerBottom.SplitterDistance = 943
        Me.SplitContainerBottom.TabIndex = 55
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.DimGray
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUkT.Location = New System.Drawing.Point(0, 0)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(939, 27)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblResize
        '
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = CType(resources.GetObject("LblResize.Image"), System.Drawing.Image)
        Me.LblResize.Location = New System.Drawing.Point(0, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(27, 27)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(992, 570)
        Me.Controls.Add(Me.TabsConfig)
        Me.Controls.Add(Me.PanelDM)
        Me.Controls.Add(Me.SplitContainerHead)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmConfig"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.RightToLeftLayout = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konfigurace"
        Me.TabUlohaCopycompare.ResumeLayout(False)
        CType(Me.DGUlohaCopycompare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaHelp.ResumeLayout(False)
        CType(Me.DGUlohaHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaRun.ResumeLayout(False)
        CType(Me.DGUlohaRun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaEdit.ResumeLayout(False)
        CType(Me.DGUlohaEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUloha.ResumeLayout(False)
        CType(Me.DGUloha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStat.ResumeLayout(False)
        CType(Me.DGStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGrafCode.ResumeLayout(False)
        CType(Me.DGGrafcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGraf.ResumeLayout(False)
        CType(Me.DGGraf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCode.ResumeLayout(False)
        CType(Me.DGCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabFile.ResumeLayout(False)
        CType(Me.DGFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUISpravaUloh.ResumeLayout(False)
        CType(Me.DGUI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabsConfig.ResumeLayout(False)
        Me.TabUIParametry.ResumeLayout(False)
        Me.TabUIParametry.PerformLayout()
        Me.TabObecne.ResumeLayout(False)
        Me.TabObecne.PerformLayout()
        Me.TabSestaveni.ResumeLayout(False)
        CType(Me.DGSestaveni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCodeDef.ResumeLayout(False)
        CType(Me.DGCodeDef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStatCode.ResumeLayout(False)
        CType(Me.DGStatcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaMenu.ResumeLayout(False)
        CType(Me.DGUlohaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabProjektWebmap.ResumeLayout(False)
        CType(Me.DGProjektWebmap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDM.ResumeLayout(False)
        Me.SplitContainerHead.Panel1.ResumeLayout(False)
        Me.SplitContainerHead.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerHead.ResumeLayout(False)
        Me.SplitContainerBottom.Panel1.ResumeLayout(False)
        Me.SplitContainerBottom.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
