Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents SplitContainerBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuUlohaMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaSpace3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnUlohaMove As System.Windows.Forms.Button
    Friend WithEvents PanelL2B As System.Windows.Forms.Panel
    Friend WithEvents MenuAdminDMSTC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaStd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaUSpace1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuUlohaUCreateSF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListLblVarianta As System.Windows.Forms.ImageList
    Friend WithEvents MenuUlohaUDelSF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaUSpace2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuUlohaUOptSF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUlohaUDel As System.Windows.Forms.ToolStripMenuItem

End Class
