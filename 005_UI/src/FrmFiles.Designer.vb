<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFiles))
        Me.ChkLstBoxFiles = New System.Windows.Forms.CheckedListBox()
        Me.LblText = New System.Windows.Forms.Label()
        Me.LblFiles = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblFilesInfo = New System.Windows.Forms.Label()
        Me.LstBoxText = New System.Windows.Forms.ListBox()
        Me.SplitContainerHead = New System.Windows.Forms.SplitContainer()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblCloseOk = New System.Windows.Forms.Label()
        Me.LblCloseCancel = New System.Windows.Forms.Label()
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.LblResize = New System.Windows.Forms.Label()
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
        'ChkLstBoxFiles
        '
        Me.ChkLstBoxFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChkLstBoxFiles.CheckOnClick = True
        Me.ChkLstBoxFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkLstBoxFiles.FormattingEnabled = True
        Me.ChkLstBoxFiles.Location = New System.Drawing.Point(9, 157)
        Me.ChkLstBoxFiles.MultiColumn = True
        Me.ChkLstBoxFiles.Name = "ChkLstBoxFiles"
        Me.ChkLstBoxFiles.Size = New System.Drawing.Size(513, 290)
        Me.ChkLstBoxFiles.TabIndex = 0
        '
        'LblText
        '
        Me.LblText.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblText.Location = New System.Drawing.Point(9, 31)
        Me.LblText.Name = "LblText"
        Me.LblText.Size = New System.Drawing.Size(513, 23)
        Me.LblText.TabIndex = 2
        Me.LblText.Text = "Popisné informace"
        Me.LblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblFiles
        '
        Me.LblFiles.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblFiles.Location = New System.Drawing.Point(9, 134)
        Me.LblFiles.Name = "LblFiles"
        Me.LblFiles.Size = New System.Drawing.Size(513, 23)
        Me.LblFiles.TabIndex = 3
        Me.LblFiles.Text = "Soubory"
        Me.LblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblFilesInfo
        '
        Me.LblFilesInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFilesInfo.Location = New System.Drawing.Point(0, 0)
        Me.LblFilesInfo.Name = "LblFilesInfo"
        Me.LblFilesInfo.Size = New System.Drawing.Size(478, 27)
        Me.LblFilesInfo.TabIndex = 4
        Me.LblFilesInfo.Text = "Info"
        Me.LblFilesInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LstBoxText
        '
        Me.LstBoxText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstBoxText.Dock = System.Windows.Forms.DockStyle.Top
        Me.LstBoxText.FormattingEnabled = True
        Me.LstBoxText.Items.AddRange(New Object() {"TEXT1", "TEXT2", "TEXT3", "TEXT4", "TEXT5", "TEXT6"})
        Me.LstBoxText.Location = New System.Drawing.Point(9, 54)
        Me.LstBoxText.Name = "LstBoxText"
        Me.LstBoxText.Size = New System.Drawing.Size(513, 80)
        Me.LstBoxText.TabIndex = 5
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
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblCloseOk)
        Me.SplitContainerHead.Panel2.Controls.Add(Me.LblCloseCancel)
        Me.SplitContainerHead.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.SplitContainerHead.Panel2MinSize = 40
        Me.SplitContainerHead.Size = New System.Drawing.Size(513, 22)
        Me.SplitContainerHead.SplitterDistance = 469
        Me.SplitContainerHead.TabIndex = 55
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
        Me.LblHead.Size = New System.Drawing.Size(469, 19)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "Zobrazení souboru"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCloseOk
        '
        Me.LblCloseOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblCloseOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseOk.ForeColor = System.Drawing.Color.White
        Me.LblCloseOk.Image = CType(resources.GetObject("LblCloseOk.Image"), System.Drawing.Image)
        Me.LblCloseOk.Location = New System.Drawing.Point(21, 0)
        Me.LblCloseOk.Name = "LblCloseOk"
        Me.LblCloseOk.Size = New System.Drawing.Size(19, 19)
        Me.LblCloseOk.TabIndex = 19
        Me.LblCloseOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCloseCancel
        '
        Me.LblCloseCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblCloseCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseCancel.ForeColor = System.Drawing.Color.White
        Me.LblCloseCancel.Image = CType(resources.GetObject("LblCloseCancel.Image"), System.Drawing.Image)
        Me.LblCloseCancel.Location = New System.Drawing.Point(0, 0)
        Me.LblCloseCancel.Name = "LblCloseCancel"
        Me.LblCloseCancel.Size = New System.Drawing.Size(19, 19)
        Me.LblCloseCancel.TabIndex = 18
        Me.LblCloseCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainerBottom
        '
        Me.SplitContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainerBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBottom.IsSplitterFixed = True
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 447)
        Me.SplitContainerBottom.Name = "SplitContainerBottom"
        '
        'SplitContainerBottom.Panel1
        '
        Me.SplitContainerBottom.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblFilesInfo)
        Me.SplitContainerBottom.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        '
        'SplitContainerBottom.Panel2
        '
        Me.SplitContainerBottom.Panel2.Controls.Add(Me.LblResize)
        Me.SplitContainerBottom.Panel2MinSize = 27
        Me.SplitContainerBottom.Size = New System.Drawing.Size(513, 27)
        Me.SplitContainerBottom.SplitterDistance = 482
        Me.SplitContainerBottom.TabIndex = 56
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
        'FrmFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(531, 483)
        Me.Controls.Add(Me.ChkLstBoxFiles)
        Me.Controls.Add(Me.LblFiles)
        Me.Controls.Add(Me.LstBoxText)
        Me.Controls.Add(Me.LblText)
        Me.Controls.Add(Me.SplitContainerHead)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFiles"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Výběr souborů"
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
    Friend WithEvents ChkLstBoxFiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents LblText As System.Windows.Forms.Label
    Friend WithEvents LblFiles As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LblFilesInfo As System.Windows.Forms.Label
    Friend WithEvents LstBoxText As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainerHead As System.Windows.Forms.SplitContainer
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents LblCloseOk As System.Windows.Forms.Label
    Friend WithEvents LblCloseCancel As System.Windows.Forms.Label
    Friend WithEvents SplitContainerBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents LblResize As System.Windows.Forms.Label
End Class
