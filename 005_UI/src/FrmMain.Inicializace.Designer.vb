Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListBtnAkt = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListLblVarianta = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainerHead = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.LblUk = New System.Windows.Forms.Label()
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblUloziste = New System.Windows.Forms.Label()
        Me.LblVarianta = New System.Windows.Forms.Label()
        Me.LblUlohaID = New System.Windows.Forms.Label()
        Me.LblUlohaTyp = New System.Windows.Forms.Label()
        Me.LblUlohaDatum = New System.Windows.Forms.Label()
        Me.LblUlohaStav = New System.Windows.Forms.Label()
        Me.LblUlohaT1 = New System.Windows.Forms.Label()
        Me.LblUlohaT2 = New System.Windows.Forms.Label()
        Me.LblUlohaT3 = New System.Windows.Forms.Label()
        Me.LblUlohaT4 = New System.Windows.Forms.Label()
        Me.LblUlohaT5 = New System.Windows.Forms.Label()
        Me.LblUlohaT6 = New System.Windows.Forms.Label()
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuUloha = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaAkt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaDeakt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaStd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSestaveni = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaU = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaUCreateSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUDelSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaUOptSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaExpimpUpdExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpUpdImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaExpimpLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSestaveni = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminDMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMSTC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminCfgFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesPrgExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesPrgImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminCfgFilesUiExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesUiImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderUsr = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSettingsNet = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PanelLeft1 = New System.Windows.Forms.Panel()
        Me.PanelLeft2 = New System.Windows.Forms.Panel()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelL1A = New System.Windows.Forms.Panel()
        Me.PanelL2A = New System.Windows.Forms.Panel()
        Me.PanelL2B = New System.Windows.Forms.Panel()
        Me.PanelImg = New System.Windows.Forms.Panel()
        Me.PanelImgSpace = New System.Windows.Forms.Panel()
        Me.SplitterLR = New System.Windows.Forms.Splitter()
        Me.SplitterL = New System.Windows.Forms.Splitter()
        Me.LstUloziste = New System.Windows.Forms.ListView()
        Me.LstVarianta = New System.Windows.Forms.ListView()
        Me.LstUlozisteC1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LstVariantaC1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BtnUlozisteAdd = New System.Windows.Forms.Button()
        Me.BtnUlozisteDel = New System.Windows.Forms.Button()
        Me.BtnUlohaRefresh = New System.Windows.Forms.Button()
        Me.BtnUlohaCopy = New System.Windows.Forms.Button()
        Me.BtnUlohaMove = New System.Windows.Forms.Button()
        Me.BtnUlohaDel = New System.Windows.Forms.Button()
        Me.BtnUlohaLog = New System.Windows.Forms.Button()
        Me.BtnUlohaAkt = New System.Windows.Forms.Button()
        Me.BtnUlohaSave = New System.Windows.Forms.Button()
        Me.TxtUlohaID = New System.Windows.Forms.TextBox()
        Me.TxtUlohaTyp = New System.Windows.Forms.TextBox()
        Me.TxtUlohaDatum = New System.Windows.Forms.TextBox()
        Me.TxtUlohaStav = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT1 = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT2 = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT3 = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT4 = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT5 = New System.Windows.Forms.TextBox()
        Me.TxtUlohaT6 = New System.Windows.Forms.TextBox()
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerHead.Panel1.SuspendLayout()
        Me.SplitContainerHead.Panel2.SuspendLayout()
        Me.SplitContainerHead.SuspendLayout()
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBottom.Panel1.SuspendLayout()
        Me.SplitContainerBottom.Panel2.SuspendLayout()
        Me.SplitContainerBottom.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelLeft1.SuspendLayout()
        Me.PanelLeft2.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelL1A.SuspendLayout()
        Me.PanelL2A.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListBtnAkt
        '
        Me.ImageListBtnAkt.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListBtnAkt.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListBtnAkt.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListLblVarianta
        '
        Me.ImageListLblVarianta.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListLblVarianta.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListLblVarianta.TransparentColor = System.Drawing.Color.Transparent
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = ""
        '
        'SplitContainerHead
        '
        Me.SplitContainerHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainerHead.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerHead.IsSplitterFixed = True
        Me.SplitContainerHead.Location = New System.Drawing.Point(9, 9)
        Me.SplitContainerHead.Panel1.Controls.Add(Me.LblHead)
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblClose)
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblMin)
        Me.SplitContainerHead.Panel2MinSize = 40
        Me.SplitContainerHead.Size = New System.Drawing.Size(882, 19)
        Me.SplitContainerHead.SplitterDistance = 838
        Me.SplitContainerHead.SplitterWidth = 4
        Me.SplitContainerHead.TabIndex = 1
        Me.SplitContainerHead.Name = "SplitContainerHead"
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.DimGray
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Size = New System.Drawing.Size(838, 19)
        Me.LblHead.TabIndex = 2
        Me.LblHead.Text = "VSTOOLS.UI"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblHead.Name = "LblHead"
        '
        'LblMin
        '
        Me.LblMin.BackColor = System.Drawing.Color.DimGray
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Location = New System.Drawing.Point(0, 0)
        Me.LblMin.Size = New System.Drawing.Size(19, 19)
        Me.LblMin.TabIndex = 3
        Me.LblMin.Text = "_"
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblMin.Name = "LblMin"
        '
        'LblClose
        '
        Me.LblClose.BackColor = System.Drawing.Color.DimGray
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Location = New System.Drawing.Point(21, 0)
        Me.LblClose.Size = New System.Drawing.Size(19, 19)
        Me.LblClose.TabIndex = 4
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblClose.Name = "LblClose"
        '
        'MenuStrip
        '
        Me.MenuStrip.Location = New System.Drawing.Point(9, 28)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUloha, Me.MenuEdit, Me.MenuSim, Me.MenuNap, Me.MenuSestaveni, Me.MenuAdmin})
        Me.MenuStrip.Size = New System.Drawing.Size(882, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Name = "MenuStrip"
        '
        'MenuUloha
        '
        Me.MenuUloha.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaRefresh, Me.MenuUlohaNew, Me.MenuUlohaSave, Me.MenuUlohaSpace1, Me.MenuUlohaAkt, Me.MenuUlohaDeakt, Me.MenuUlohaSpace2, Me.MenuUlohaCopy, Me.MenuUlohaMove, Me.MenuUlohaDel, Me.MenuUlohaSpace3, Me.MenuUlohaLog, Me.MenuUlohaCheck, Me.MenuUlohaStd, Me.MenuUlohaSestaveni, Me.MenuUlohaMail, Me.MenuUlohaSpace4, Me.MenuUlohaU, Me.MenuUlohaExpimp})
        Me.MenuUloha.Size = New System.Drawing.Size(80, 22)
        Me.MenuUloha.Text = "Úloha"
        Me.MenuUloha.Name = "MenuUloha"
        '
        'MenuUlohaRefresh
        '
        Me.MenuUlohaRefresh.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaRefresh.Text = "Obnovit seznam úloh"
        Me.MenuUlohaRefresh.Name = "MenuUlohaRefresh"
        '
        'MenuUlohaNew
        '
        Me.MenuUlohaNew.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaNew.Text = "Nová úloha"
        Me.MenuUlohaNew.Name = "MenuUlohaNew"
        '
        'MenuUlohaSave
        '
        Me.MenuUlohaSave.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaSave.Text = "Uložit informace o úloze"
        Me.MenuUlohaSave.Name = "MenuUlohaSave"
        '
        'MenuUlohaSpace1
        '
        Me.MenuUlohaSpace1.Name = "MenuUlohaSpace1"
        Me.MenuUlohaSpace1.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaAkt
        '
        Me.MenuUlohaAkt.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaAkt.Text = "Aktivovat úlohu"
        Me.MenuUlohaAkt.Name = "MenuUlohaAkt"
        '
        'MenuUlohaDeakt
        '
        Me.MenuUlohaDeakt.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaDeakt.Text = "Deaktivovat úlohu"
        Me.MenuUlohaDeakt.Name = "MenuUlohaDeakt"
        '
        'MenuUlohaSpace2
        '
        Me.MenuUlohaSpace2.Name = "MenuUlohaSpace2"
        Me.MenuUlohaSpace2.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaCopy
        '
        Me.MenuUlohaCopy.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaCopy.Text = "Kopírovat úlohu"
        Me.MenuUlohaCopy.Name = "MenuUlohaCopy"
        '
        'MenuUlohaMove
        '
        Me.MenuUlohaMove.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaMove.Text = "Přesunout úlohu"
        Me.MenuUlohaMove.Name = "MenuUlohaMove"
        '
        'MenuUlohaDel
        '
        Me.MenuUlohaDel.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaDel.Text = "Odstranit úlohu"
        Me.MenuUlohaDel.Name = "MenuUlohaDel"
        '
        'MenuUlohaSpace3
        '
        Me.MenuUlohaSpace3.Name = "MenuUlohaSpace3"
        Me.MenuUlohaSpace3.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaLog
        '
        Me.MenuUlohaLog.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaLog.Text = "Zobrazit protokol"
        Me.MenuUlohaLog.Name = "MenuUlohaLog"
        '
        'MenuUlohaCheck
        '
        Me.MenuUlohaCheck.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaCheck.Text = "Kontrola úlohy"
        Me.MenuUlohaCheck.Name = "MenuUlohaCheck"
        '
        'MenuUlohaStd
        '
        Me.MenuUlohaStd.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaStd.Text = "Standardní výstupy"
        Me.MenuUlohaStd.Name = "MenuUlohaStd"
        '
        'MenuUlohaSestaveni
        '
        Me.MenuUlohaSestaveni.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaSestaveni.Text = "Změnit sestavení úlohy"
        Me.MenuUlohaSestaveni.Name = "MenuUlohaSestaveni"
        '
        'MenuUlohaMail
        '
        Me.MenuUlohaMail.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaMail.Text = "Odeslat e-mailem"
        Me.MenuUlohaMail.Name = "MenuUlohaMail"
        '
        'MenuUlohaSpace4
        '
        Me.MenuUlohaSpace4.Name = "MenuUlohaSpace4"
        Me.MenuUlohaSpace4.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaU
        '
        Me.MenuUlohaU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaUAdd, Me.MenuUlohaUDel, Me.MenuUlohaUSpace1, Me.MenuUlohaUCreateSF, Me.MenuUlohaUDelSF, Me.MenuUlohaUSpace2, Me.MenuUlohaUOptSF})
        Me.MenuUlohaU.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaU.Text = "Složky úloh"
        Me.MenuUlohaU.Name = "MenuUlohaU"
        '
        'MenuUlohaUAdd
        '
        Me.MenuUlohaUAdd.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaUAdd.Text = "Přidat složku úloh"
        Me.MenuUlohaUAdd.Name = "MenuUlohaUAdd"
        '
        'MenuUlohaUDel
        '
        Me.MenuUlohaUDel.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaUDel.Text = "Odebrat složku úloh"
        Me.MenuUlohaUDel.Name = "MenuUlohaUDel"
        '
        'MenuUlohaUSpace1
        '
        Me.MenuUlohaUSpace1.Name = "MenuUlohaUSpace1"
        Me.MenuUlohaUSpace1.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaUCreateSF
        '
        Me.MenuUlohaUCreateSF.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaUCreateSF.Text = "Vytvořit složku pro sdílená data"
        Me.MenuUlohaUCreateSF.Name = "MenuUlohaUCreateSF"
        '
        'MenuUlohaUDelSF
        '
        Me.MenuUlohaUDelSF.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaUDelSF.Text = "Odstranit složku pro sdílená data"
        Me.MenuUlohaUDelSF.Name = "MenuUlohaUDelSF"
        '
        'MenuUlohaUSpace2
        '
        Me.MenuUlohaUSpace2.Name = "MenuUlohaUSpace2"
        Me.MenuUlohaUSpace2.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaUOptSF
        '
        Me.MenuUlohaUOptSF.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaUOptSF.Text = "Optimalizovat sdílená data"
        Me.MenuUlohaUOptSF.Name = "MenuUlohaUOptSF"
        '
        'MenuUlohaExpimp
        '
        Me.MenuUlohaExpimp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaExpimpExp, Me.MenuUlohaExpimpImp, Me.MenuUlohaExpimpSpace1, Me.MenuUlohaExpimpUpdExp, Me.MenuUlohaExpimpUpdImp, Me.MenuUlohaExpimpSpace2, Me.MenuUlohaExpimpLog})
        Me.MenuUlohaExpimp.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimp.Text = "Export/Import"
        Me.MenuUlohaExpimp.Name = "MenuUlohaExpimp"
        '
        'MenuUlohaExpimpExp
        '
        Me.MenuUlohaExpimpExp.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimpExp.Text = "Export úlohy"
        Me.MenuUlohaExpimpExp.Name = "MenuUlohaExpimpExp"
        '
        'MenuUlohaExpimpImp
        '
        Me.MenuUlohaExpimpImp.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimpImp.Text = "Import úlohy"
        Me.MenuUlohaExpimpImp.Name = "MenuUlohaExpimpImp"
        '
        'MenuUlohaExpimpSpace1
        '
        Me.MenuUlohaExpimpSpace1.Name = "MenuUlohaExpimpSpace1"
        Me.MenuUlohaExpimpSpace1.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaExpimpUpdExp
        '
        Me.MenuUlohaExpimpUpdExp.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimpUpdExp.Text = "Export sady aktualizací"
        Me.MenuUlohaExpimpUpdExp.Name = "MenuUlohaExpimpUpdExp"
        '
        'MenuUlohaExpimpUpdImp
        '
        Me.MenuUlohaExpimpUpdImp.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimpUpdImp.Text = "Import sady aktualizací"
        Me.MenuUlohaExpimpUpdImp.Name = "MenuUlohaExpimpUpdImp"
        '
        'MenuUlohaExpimpSpace2
        '
        Me.MenuUlohaExpimpSpace2.Name = "MenuUlohaExpimpSpace2"
        Me.MenuUlohaExpimpSpace2.Size = New System.Drawing.Size(250, 6)
        '
        'MenuUlohaExpimpLog
        '
        Me.MenuUlohaExpimpLog.Size = New System.Drawing.Size(253, 22)
        Me.MenuUlohaExpimpLog.Text = "Export protokolu úlohy"
        Me.MenuUlohaExpimpLog.Name = "MenuUlohaExpimpLog"
        '
        'MenuEdit
        '
        Me.MenuEdit.Size = New System.Drawing.Size(80, 22)
        Me.MenuEdit.Text = "Editace"
        Me.MenuEdit.Name = "MenuEdit"
        '
        'MenuSim
        '
        Me.MenuSim.Size = New System.Drawing.Size(80, 22)
        Me.MenuSim.Text = "Simulace"
        Me.MenuSim.Name = "MenuSim"
        '
        'MenuNap
        '
        Me.MenuNap.Size = New System.Drawing.Size(80, 22)
        Me.MenuNap.Text = "Nápověda"
        Me.MenuNap.Name = "MenuNap"
        '
        'MenuSestaveni
        '
        Me.MenuSestaveni.Size = New System.Drawing.Size(80, 22)
        Me.MenuSestaveni.Text = "Sestavení"
        Me.MenuSestaveni.Name = "MenuSestaveni"
        '
        'MenuAdmin
        '
        Me.MenuAdmin.Visible = False
        Me.MenuAdmin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminCfg, Me.MenuAdminSpace1, Me.MenuAdminDMS, Me.MenuAdminDMT, Me.MenuAdminDMC, Me.MenuAdminDMSTC, Me.MenuAdminDAT, Me.MenuAdminSpace2, Me.MenuAdminCfgFiles, Me.MenuAdminFolder, Me.MenuAdminSettings})
        Me.MenuAdmin.Size = New System.Drawing.Size(80, 22)
        Me.MenuAdmin.Text = "Admin"
        Me.MenuAdmin.Name = "MenuAdmin"
        '
        'MenuAdminCfg
        '
        Me.MenuAdminCfg.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfg.Text = "Konfigurace"
        Me.MenuAdminCfg.Name = "MenuAdminCfg"
        '
        'MenuAdminSpace1
        '
        Me.MenuAdminSpace1.Name = "MenuAdminSpace1"
        Me.MenuAdminSpace1.Size = New System.Drawing.Size(250, 6)
        '
        'MenuAdminDMS
        '
        Me.MenuAdminDMS.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminDMS.Text = "Datový model - přehled"
        Me.MenuAdminDMS.Name = "MenuAdminDMS"
        '
        'MenuAdminDMT
        '
        Me.MenuAdminDMT.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminDMT.Text = "Datový model - tabulky"
        Me.MenuAdminDMT.Name = "MenuAdminDMT"
        '
        'MenuAdminDMC
        '
        Me.MenuAdminDMC.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminDMC.Text = "Datový model - číselníky"
        Me.MenuAdminDMC.Name = "MenuAdminDMC"
        '
        'MenuAdminDMSTC
        '
        Me.MenuAdminDMSTC.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminDMSTC.Text = "Datový model - vše"
        Me.MenuAdminDMSTC.Name = "MenuAdminDMSTC"
        '
        'MenuAdminDAT
        '
        Me.MenuAdminDAT.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminDAT.Text = "Data úlohy"
        Me.MenuAdminDAT.Name = "MenuAdminDAT"
        '
        'MenuAdminSpace2
        '
        Me.MenuAdminSpace2.Name = "MenuAdminSpace2"
        Me.MenuAdminSpace2.Size = New System.Drawing.Size(250, 6)
        '
        'MenuAdminCfgFiles
        '
        Me.MenuAdminCfgFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminCfgFilesPrgExp, Me.MenuAdminCfgFilesPrgImp, Me.ToolStripMenuItem9, Me.MenuAdminCfgFilesUiExp, Me.MenuAdminCfgFilesUiImp})
        Me.MenuAdminCfgFiles.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfgFiles.Text = "Konfigurační soubory"
        Me.MenuAdminCfgFiles.Name = "MenuAdminCfgFiles"
        '
        'MenuAdminCfgFilesPrgExp
        '
        Me.MenuAdminCfgFilesPrgExp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfgFilesPrgExp.Text = "Export prg.cfg"
        Me.MenuAdminCfgFilesPrgExp.Name = "MenuAdminCfgFilesPrgExp"
        '
        'MenuAdminCfgFilesPrgImp
        '
        Me.MenuAdminCfgFilesPrgImp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfgFilesPrgImp.Text = "Import prg.cfg"
        Me.MenuAdminCfgFilesPrgImp.Name = "MenuAdminCfgFilesPrgImp"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(250, 6)
        '
        'MenuAdminCfgFilesUiExp
        '
        Me.MenuAdminCfgFilesUiExp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfgFilesUiExp.Text = "Export ui.cfg"
        Me.MenuAdminCfgFilesUiExp.Name = "MenuAdminCfgFilesUiExp"
        '
        'MenuAdminCfgFilesUiImp
        '
        Me.MenuAdminCfgFilesUiImp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminCfgFilesUiImp.Text = "Import ui.cfg"
        Me.MenuAdminCfgFilesUiImp.Name = "MenuAdminCfgFilesUiImp"
        '
        'MenuAdminFolder
        '
        Me.MenuAdminFolder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminFolderApp, Me.MenuAdminFolderUsr, Me.MenuAdminFolderTmp})
        Me.MenuAdminFolder.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolder.Text = "Složky"
        Me.MenuAdminFolder.Name = "MenuAdminFolder"
        '
        'MenuAdminFolderApp
        '
        Me.MenuAdminFolderApp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderApp.Text = "Složka aplikace"
        Me.MenuAdminFolderApp.Name = "MenuAdminFolderApp"
        '
        'MenuAdminFolderUsr
        '
        Me.MenuAdminFolderUsr.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderUsr.Text = "Složka uživatele"
        Me.MenuAdminFolderUsr.Name = "MenuAdminFolderUsr"
        '
        'MenuAdminFolderTmp
        '
        Me.MenuAdminFolderTmp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderTmp.Text = "Pracovní složka"
        Me.MenuAdminFolderTmp.Name = "MenuAdminFolderTmp"
        '
        'MenuAdminSettings
        '
        Me.MenuAdminSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminSettingsNet})
        Me.MenuAdminSettings.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminSettings.Text = "Nastavení"
        Me.MenuAdminSettings.Name = "MenuAdminSettings"
        '
        'MenuAdminSettingsNet
        '
        Me.MenuAdminSettingsNet.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminSettingsNet.Text = "Nastavení sítě"
        Me.MenuAdminSettingsNet.Name = "MenuAdminSettingsNet"
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.PanelLeft2)
        Me.PanelLeft.Controls.Add(Me.SplitterL)
        Me.PanelLeft.Controls.Add(Me.PanelLeft1)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(9, 52)
        Me.PanelLeft.Size = New System.Drawing.Size(300, 512)
        Me.PanelLeft.TabIndex = 6
        Me.PanelLeft.Name = "PanelLeft"
        '
        'PanelLeft1
        '
        Me.PanelLeft1.Controls.Add(Me.LstUloziste)
        Me.PanelLeft1.Controls.Add(Me.PanelL1A)
        Me.PanelLeft1.Controls.Add(Me.LblUloziste)
        Me.PanelLeft1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLeft1.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft1.Size = New System.Drawing.Size(300, 180)
        Me.PanelLeft1.TabIndex = 7
        Me.PanelLeft1.Name = "PanelLeft1"
        '
        'LblUloziste
        '
        Me.LblUloziste.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUloziste.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblUloziste.Location = New System.Drawing.Point(0, 0)
        Me.LblUloziste.Size = New System.Drawing.Size(300, 20)
        Me.LblUloziste.TabIndex = 8
        Me.LblUloziste.Text = "Složky úloh"
        Me.LblUloziste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUloziste.Name = "LblUloziste"
        '
        'LstUloziste
        '
        Me.LstUloziste.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LstUlozisteC1})
        Me.LstUloziste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstUloziste.FullRowSelect = True
        Me.LstUloziste.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LstUloziste.HideSelection = False
        Me.LstUloziste.Location = New System.Drawing.Point(0, 20)
        Me.LstUloziste.MultiSelect = False
        Me.LstUloziste.Size = New System.Drawing.Size(300, 132)
        Me.LstUloziste.TabIndex = 9
        Me.LstUloziste.UseCompatibleStateImageBehavior = False
        Me.LstUloziste.View = System.Windows.Forms.View.Details
        Me.LstUloziste.Name = "LstUloziste"
        '
        'LstUlozisteC1
        '
        Me.LstUlozisteC1.Text = "Složka úloh"
        Me.LstUlozisteC1.Width = 280
        Me.LstUlozisteC1.Name = "LstUlozisteC1"
        '
        'PanelL1A
        '
        Me.PanelL1A.Controls.Add(Me.BtnUlozisteDel)
        Me.PanelL1A.Controls.Add(Me.BtnUlozisteAdd)
        Me.PanelL1A.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelL1A.Location = New System.Drawing.Point(0, 152)
        Me.PanelL1A.Size = New System.Drawing.Size(300, 28)
        Me.PanelL1A.TabIndex = 10
        Me.PanelL1A.Name = "PanelL1A"
        '
        'SplitterL
        '
        Me.SplitterL.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterL.Location = New System.Drawing.Point(0, 180)
        Me.SplitterL.Size = New System.Drawing.Size(300, 4)
        Me.SplitterL.TabStop = False
        Me.SplitterL.Name = "SplitterL"
        '
        'PanelLeft2
        '
        Me.PanelLeft2.Controls.Add(Me.LstVarianta)
        Me.PanelLeft2.Controls.Add(Me.PanelL2B)
        Me.PanelLeft2.Controls.Add(Me.PanelL2A)
        Me.PanelLeft2.Controls.Add(Me.LblVarianta)
        Me.PanelLeft2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeft2.Location = New System.Drawing.Point(0, 184)
        Me.PanelLeft2.Size = New System.Drawing.Size(300, 328)
        Me.PanelLeft2.TabIndex = 11
        Me.PanelLeft2.Name = "PanelLeft2"
        '
        'LblVarianta
        '
        Me.LblVarianta.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblVarianta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblVarianta.Location = New System.Drawing.Point(0, 0)
        Me.LblVarianta.Size = New System.Drawing.Size(300, 20)
        Me.LblVarianta.TabIndex = 12
        Me.LblVarianta.Text = "Úlohy"
        Me.LblVarianta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblVarianta.Name = "LblVarianta"
        '
        'LstVarianta
        '
        Me.LstVarianta.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LstVariantaC1})
        Me.LstVarianta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstVarianta.FullRowSelect = True
        Me.LstVarianta.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LstVarianta.HideSelection = False
        Me.LstVarianta.Location = New System.Drawing.Point(0, 20)
        Me.LstVarianta.Size = New System.Drawing.Size(300, 252)
        Me.LstVarianta.TabIndex = 13
        Me.LstVarianta.UseCompatibleStateImageBehavior = False
        Me.LstVarianta.View = System.Windows.Forms.View.Details
        Me.LstVarianta.Name = "LstVarianta"
        '
        'LstVariantaC1
        '
        Me.LstVariantaC1.Text = "Úloha"
        Me.LstVariantaC1.Width = 280
        Me.LstVariantaC1.Name = "LstVariantaC1"
        '
        'PanelL2A
        '
        Me.PanelL2A.Controls.Add(Me.BtnUlohaAkt)
        Me.PanelL2A.Controls.Add(Me.BtnUlohaLog)
        Me.PanelL2A.Controls.Add(Me.BtnUlohaDel)
        Me.PanelL2A.Controls.Add(Me.BtnUlohaMove)
        Me.PanelL2A.Controls.Add(Me.BtnUlohaCopy)
        Me.PanelL2A.Controls.Add(Me.BtnUlohaRefresh)
        Me.PanelL2A.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelL2A.Location = New System.Drawing.Point(0, 272)
        Me.PanelL2A.Size = New System.Drawing.Size(300, 28)
        Me.PanelL2A.TabIndex = 14
        Me.PanelL2A.Name = "PanelL2A"
        '
        'PanelL2B
        '
        Me.PanelL2B.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelL2B.Location = New System.Drawing.Point(0, 300)
        Me.PanelL2B.Size = New System.Drawing.Size(300, 28)
        Me.PanelL2B.TabIndex = 15
        Me.PanelL2B.Name = "PanelL2B"
        '
        'BtnUlozisteAdd
        '
        Me.BtnUlozisteAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlozisteAdd.Size = New System.Drawing.Size(28, 28)
        Me.BtnUlozisteAdd.TabIndex = 16
        Me.BtnUlozisteAdd.Text = "+"
        Me.BtnUlozisteAdd.UseVisualStyleBackColor = True
        Me.BtnUlozisteAdd.Name = "BtnUlozisteAdd"
        '
        'BtnUlozisteDel
        '
        Me.BtnUlozisteDel.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlozisteDel.Size = New System.Drawing.Size(28, 28)
        Me.BtnUlozisteDel.TabIndex = 17
        Me.BtnUlozisteDel.Text = "-"
        Me.BtnUlozisteDel.UseVisualStyleBackColor = True
        Me.BtnUlozisteDel.Name = "BtnUlozisteDel"
        '
        'BtnUlohaRefresh
        '
        Me.BtnUlohaRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaRefresh.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaRefresh.TabIndex = 18
        Me.BtnUlohaRefresh.Text = "Obnovit"
        Me.BtnUlohaRefresh.UseVisualStyleBackColor = True
        Me.BtnUlohaRefresh.Name = "BtnUlohaRefresh"
        '
        'BtnUlohaCopy
        '
        Me.BtnUlohaCopy.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaCopy.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaCopy.TabIndex = 19
        Me.BtnUlohaCopy.Text = "Kopie"
        Me.BtnUlohaCopy.UseVisualStyleBackColor = True
        Me.BtnUlohaCopy.Name = "BtnUlohaCopy"
        '
        'BtnUlohaMove
        '
        Me.BtnUlohaMove.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaMove.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaMove.TabIndex = 20
        Me.BtnUlohaMove.Text = "Přesun"
        Me.BtnUlohaMove.UseVisualStyleBackColor = True
        Me.BtnUlohaMove.Name = "BtnUlohaMove"
        '
        'BtnUlohaDel
        '
        Me.BtnUlohaDel.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaDel.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaDel.TabIndex = 21
        Me.BtnUlohaDel.Text = "Smazat"
        Me.BtnUlohaDel.UseVisualStyleBackColor = True
        Me.BtnUlohaDel.Name = "BtnUlohaDel"
        '
        'BtnUlohaLog
        '
        Me.BtnUlohaLog.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaLog.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaLog.TabIndex = 22
        Me.BtnUlohaLog.Text = "Protokol"
        Me.BtnUlohaLog.UseVisualStyleBackColor = True
        Me.BtnUlohaLog.Name = "BtnUlohaLog"
        '
        'BtnUlohaAkt
        '
        Me.BtnUlohaAkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnUlohaAkt.Size = New System.Drawing.Size(50, 28)
        Me.BtnUlohaAkt.TabIndex = 23
        Me.BtnUlohaAkt.Text = "Zámek"
        Me.BtnUlohaAkt.UseVisualStyleBackColor = True
        Me.BtnUlohaAkt.Name = "BtnUlohaAkt"
        '
        'SplitterLR
        '
        Me.SplitterLR.Location = New System.Drawing.Point(309, 52)
        Me.SplitterLR.Size = New System.Drawing.Size(4, 512)
        Me.SplitterLR.TabStop = False
        Me.SplitterLR.Name = "SplitterLR"
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.SplitContainer1)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRight.Location = New System.Drawing.Point(313, 52)
        Me.PanelRight.Size = New System.Drawing.Size(578, 512)
        Me.PanelRight.TabIndex = 24
        Me.PanelRight.Name = "PanelRight"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelImg)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelImgSpace)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(578, 512)
        Me.SplitContainer1.SplitterDistance = 120
        Me.SplitContainer1.TabIndex = 25
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'PanelImg
        '
        Me.PanelImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PanelImg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImg.Location = New System.Drawing.Point(0, 0)
        Me.PanelImg.Size = New System.Drawing.Size(578, 110)
        Me.PanelImg.TabIndex = 26
        Me.PanelImg.Name = "PanelImg"
        '
        'PanelImgSpace
        '
        Me.PanelImgSpace.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelImgSpace.Location = New System.Drawing.Point(0, 110)
        Me.PanelImgSpace.Size = New System.Drawing.Size(578, 10)
        Me.PanelImgSpace.TabIndex = 27
        Me.PanelImgSpace.Name = "PanelImgSpace"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaID)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaTyp)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaDatum)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaStav)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT5)
        Me.SplitContainer2.Panel1.Controls.Add(Me.LblUlohaT6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaID)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaTyp)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaDatum)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaStav)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TxtUlohaT6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.BtnUlohaSave)
        Me.SplitContainer2.Size = New System.Drawing.Size(578, 388)
        Me.SplitContainer2.SplitterDistance = 120
        Me.SplitContainer2.TabIndex = 28
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'LblUlohaID
        '
        Me.LblUlohaID.Location = New System.Drawing.Point(8, 8)
        Me.LblUlohaID.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaID.TabIndex = 29
        Me.LblUlohaID.Text = "ID úlohy"
        Me.LblUlohaID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaID.Name = "LblUlohaID"
        '
        'TxtUlohaID
        '
        Me.TxtUlohaID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaID.Location = New System.Drawing.Point(4, 8)
        Me.TxtUlohaID.ReadOnly = True
        Me.TxtUlohaID.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaID.TabIndex = 30
        Me.TxtUlohaID.Name = "TxtUlohaID"
        '
        'LblUlohaTyp
        '
        Me.LblUlohaTyp.Location = New System.Drawing.Point(8, 34)
        Me.LblUlohaTyp.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaTyp.TabIndex = 31
        Me.LblUlohaTyp.Text = "Sestavení"
        Me.LblUlohaTyp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaTyp.Name = "LblUlohaTyp"
        '
        'TxtUlohaTyp
        '
        Me.TxtUlohaTyp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaTyp.Location = New System.Drawing.Point(4, 34)
        Me.TxtUlohaTyp.ReadOnly = True
        Me.TxtUlohaTyp.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaTyp.TabIndex = 32
        Me.TxtUlohaTyp.Name = "TxtUlohaTyp"
        '
        'LblUlohaDatum
        '
        Me.LblUlohaDatum.Location = New System.Drawing.Point(8, 60)
        Me.LblUlohaDatum.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaDatum.TabIndex = 33
        Me.LblUlohaDatum.Text = "Datum"
        Me.LblUlohaDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaDatum.Name = "LblUlohaDatum"
        '
        'TxtUlohaDatum
        '
        Me.TxtUlohaDatum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaDatum.Location = New System.Drawing.Point(4, 60)
        Me.TxtUlohaDatum.ReadOnly = True
        Me.TxtUlohaDatum.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaDatum.TabIndex = 34
        Me.TxtUlohaDatum.Name = "TxtUlohaDatum"
        '
        'LblUlohaStav
        '
        Me.LblUlohaStav.Location = New System.Drawing.Point(8, 86)
        Me.LblUlohaStav.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaStav.TabIndex = 35
        Me.LblUlohaStav.Text = "Stav řešení"
        Me.LblUlohaStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaStav.Name = "LblUlohaStav"
        '
        'TxtUlohaStav
        '
        Me.TxtUlohaStav.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaStav.Location = New System.Drawing.Point(4, 86)
        Me.TxtUlohaStav.ReadOnly = True
        Me.TxtUlohaStav.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaStav.TabIndex = 36
        Me.TxtUlohaStav.Name = "TxtUlohaStav"
        '
        'LblUlohaT1
        '
        Me.LblUlohaT1.Location = New System.Drawing.Point(8, 112)
        Me.LblUlohaT1.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT1.TabIndex = 37
        Me.LblUlohaT1.Text = "Text 1"
        Me.LblUlohaT1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT1.Name = "LblUlohaT1"
        '
        'TxtUlohaT1
        '
        Me.TxtUlohaT1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT1.Location = New System.Drawing.Point(4, 112)
        Me.TxtUlohaT1.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT1.TabIndex = 38
        Me.TxtUlohaT1.Name = "TxtUlohaT1"
        '
        'LblUlohaT2
        '
        Me.LblUlohaT2.Location = New System.Drawing.Point(8, 138)
        Me.LblUlohaT2.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT2.TabIndex = 39
        Me.LblUlohaT2.Text = "Text 2"
        Me.LblUlohaT2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT2.Name = "LblUlohaT2"
        '
        'TxtUlohaT2
        '
        Me.TxtUlohaT2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT2.Location = New System.Drawing.Point(4, 138)
        Me.TxtUlohaT2.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT2.TabIndex = 40
        Me.TxtUlohaT2.Name = "TxtUlohaT2"
        '
        'LblUlohaT3
        '
        Me.LblUlohaT3.Location = New System.Drawing.Point(8, 164)
        Me.LblUlohaT3.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT3.TabIndex = 41
        Me.LblUlohaT3.Text = "Text 3"
        Me.LblUlohaT3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT3.Name = "LblUlohaT3"
        '
        'TxtUlohaT3
        '
        Me.TxtUlohaT3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT3.Location = New System.Drawing.Point(4, 164)
        Me.TxtUlohaT3.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT3.TabIndex = 42
        Me.TxtUlohaT3.Name = "TxtUlohaT3"
        '
        'LblUlohaT4
        '
        Me.LblUlohaT4.Location = New System.Drawing.Point(8, 190)
        Me.LblUlohaT4.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT4.TabIndex = 43
        Me.LblUlohaT4.Text = "Text 4"
        Me.LblUlohaT4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT4.Name = "LblUlohaT4"
        '
        'TxtUlohaT4
        '
        Me.TxtUlohaT4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT4.Location = New System.Drawing.Point(4, 190)
        Me.TxtUlohaT4.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT4.TabIndex = 44
        Me.TxtUlohaT4.Name = "TxtUlohaT4"
        '
        'LblUlohaT5
        '
        Me.LblUlohaT5.Location = New System.Drawing.Point(8, 216)
        Me.LblUlohaT5.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT5.TabIndex = 45
        Me.LblUlohaT5.Text = "Text 5"
        Me.LblUlohaT5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT5.Name = "LblUlohaT5"
        '
        'TxtUlohaT5
        '
        Me.TxtUlohaT5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT5.Location = New System.Drawing.Point(4, 216)
        Me.TxtUlohaT5.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT5.TabIndex = 46
        Me.TxtUlohaT5.Name = "TxtUlohaT5"
        '
        'LblUlohaT6
        '
        Me.LblUlohaT6.Location = New System.Drawing.Point(8, 242)
        Me.LblUlohaT6.Size = New System.Drawing.Size(110, 20)
        Me.LblUlohaT6.TabIndex = 47
        Me.LblUlohaT6.Text = "Text 6"
        Me.LblUlohaT6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUlohaT6.Name = "LblUlohaT6"
        '
        'TxtUlohaT6
        '
        Me.TxtUlohaT6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUlohaT6.Location = New System.Drawing.Point(4, 242)
        Me.TxtUlohaT6.Size = New System.Drawing.Size(440, 20)
        Me.TxtUlohaT6.TabIndex = 48
        Me.TxtUlohaT6.Name = "TxtUlohaT6"
        '
        'BtnUlohaSave
        '
        Me.BtnUlohaSave.Location = New System.Drawing.Point(4, 268)
        Me.BtnUlohaSave.Size = New System.Drawing.Size(100, 24)
        Me.BtnUlohaSave.TabIndex = 49
        Me.BtnUlohaSave.Text = "Uložit"
        Me.BtnUlohaSave.UseVisualStyleBackColor = True
        Me.BtnUlohaSave.Name = "BtnUlohaSave"
        '
        'SplitContainerBottom
        '
        Me.SplitContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainerBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBottom.IsSplitterFixed = True
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 564)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUk)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUkN)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUkT)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.ProgressUk)
        Me.SplitContainerBottom.Panel2.Controls.Add(Me.LblResize)
        Me.SplitContainerBottom.Panel2MinSize = 27
        Me.SplitContainerBottom.Size = New System.Drawing.Size(882, 27)
        Me.SplitContainerBottom.SplitterDistance = 851
        Me.SplitContainerBottom.TabIndex = 50
        Me.SplitContainerBottom.Name = "SplitContainerBottom"
        '
        'LblUk
        '
        Me.LblUk.BackColor = System.Drawing.Color.DimGray
        Me.LblUk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUk.ForeColor = System.Drawing.Color.White
        Me.LblUk.Location = New System.Drawing.Point(0, 0)
        Me.LblUk.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUk.Size = New System.Drawing.Size(501, 27)
        Me.LblUk.TabIndex = 51
        Me.LblUk.Name = "LblUk"
        '
        'LblUkN
        '
        Me.LblUkN.BackColor = System.Drawing.Color.DimGray
        Me.LblUkN.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkN.ForeColor = System.Drawing.Color.White
        Me.LblUkN.Location = New System.Drawing.Point(501, 0)
        Me.LblUkN.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkN.Size = New System.Drawing.Size(50, 27)
        Me.LblUkN.TabIndex = 52
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblUkN.Name = "LblUkN"
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.DimGray
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkT.ForeColor = System.Drawing.Color.White
        Me.LblUkT.Location = New System.Drawing.Point(551, 0)
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(100, 27)
        Me.LblUkT.TabIndex = 53
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblUkT.Name = "LblUkT"
        '
        'ProgressUk
        '
        Me.ProgressUk.Dock = System.Windows.Forms.DockStyle.Right
        Me.ProgressUk.Location = New System.Drawing.Point(651, 0)
        Me.ProgressUk.Size = New System.Drawing.Size(200, 27)
        Me.ProgressUk.TabIndex = 54
        Me.ProgressUk.Name = "ProgressUk"
        '
        'LblResize
        '
        Me.LblResize.BackColor = System.Drawing.Color.DimGray
        Me.LblResize.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblResize.Location = New System.Drawing.Point(0, 0)
        Me.LblResize.Size = New System.Drawing.Size(27, 27)
        Me.LblResize.TabIndex = 55
        Me.LblResize.Name = "LblResize"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.SplitterLR)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.SplitContainerHead)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.UI"
        Me.PanelL2A.ResumeLayout(False)
        Me.PanelL1A.ResumeLayout(False)
        Me.PanelLeft2.ResumeLayout(False)
        Me.PanelLeft1.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.SplitContainerHead.Panel1.ResumeLayout(False)
        Me.SplitContainerHead.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerHead.ResumeLayout(False)
        Me.SplitContainerBottom.Panel1.ResumeLayout(False)
        Me.SplitContainerBottom.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBottom.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
