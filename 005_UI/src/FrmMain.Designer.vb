Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        frmsplash = New FrmSplash()
        frmuvod = New FrmUvod()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LblVarianta As Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BtnUlohaSave As Button
    Friend WithEvents PanelLeft As Panel
    Friend WithEvents PanelLeft1 As Panel
    Friend WithEvents PanelLeft2 As Panel
    Friend WithEvents PanelRight As Panel
    Friend WithEvents LblUloziste As Label
    Friend WithEvents SplitterLR As Splitter
    Friend WithEvents SplitterL As Splitter
    Friend WithEvents TxtUlohaID As TextBox
    Friend WithEvents TxtUlohaT1 As TextBox
    Friend WithEvents LblUlohaID As Label
    Friend WithEvents LblUlohaT1 As Label
    Friend WithEvents LblUlohaT6 As Label
    Friend WithEvents LblUlohaT2 As Label
    Friend WithEvents TxtUlohaT2 As TextBox
    Friend WithEvents TxtUlohaT6 As TextBox
    Friend WithEvents TxtUlohaT3 As TextBox
    Friend WithEvents LblUlohaT3 As Label
    Friend WithEvents TxtUlohaT4 As TextBox
    Friend WithEvents LblUlohaT4 As Label
    Friend WithEvents TxtUlohaT5 As TextBox
    Friend WithEvents LblUlohaT5 As Label
    Friend WithEvents TxtUlohaDatum As TextBox
    Friend WithEvents LblUlohaDatum As Label
    Friend WithEvents TxtUlohaStav As TextBox
    Friend WithEvents LblUlohaStav As Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ProgressUk As ProgressBar
    Friend WithEvents LblUk As Label
    Friend WithEvents LblUkT As Label
    Friend WithEvents LblUkN As Label
    Friend WithEvents PanelL2A As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LstVarianta As ListView
    Friend WithEvents LstUloziste As ListView
    Friend WithEvents LstVariantaC1 As ColumnHeader
    Friend WithEvents LstUlozisteC1 As ColumnHeader
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TxtUlohaTyp As TextBox
    Friend WithEvents LblUlohaTyp As Label
    Friend WithEvents PanelImgSpace As Panel
    Friend WithEvents PanelImg As Panel
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuUloha As ToolStripMenuItem
    Friend WithEvents MenuEdit As ToolStripMenuItem
    Friend WithEvents MenuSim As ToolStripMenuItem
    Friend WithEvents MenuNap As ToolStripMenuItem
    Friend WithEvents MenuAdmin As ToolStripMenuItem
    Friend WithEvents MenuSestaveni As ToolStripMenuItem
    Friend WithEvents MenuAdminCfg As ToolStripMenuItem
    Friend WithEvents MenuAdminSpace1 As ToolStripSeparator
    Friend WithEvents MenuAdminDMS As ToolStripMenuItem
    Friend WithEvents MenuAdminDMT As ToolStripMenuItem
    Friend WithEvents MenuAdminDMC As ToolStripMenuItem
    Friend WithEvents MenuAdminDAT As ToolStripMenuItem
    Friend WithEvents MenuAdminSpace2 As ToolStripSeparator
End Class
