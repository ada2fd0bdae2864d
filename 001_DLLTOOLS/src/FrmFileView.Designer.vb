<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmFileView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFileView))
        Me.TextView = New System.Windows.Forms.TextBox()
        Me.SplitContainerHead = New System.Windows.Forms.SplitContainer()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PdfView = New AxAcroPDFLib.AxAcroPDF()
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerHead.Panel1.SuspendLayout()
        Me.SplitContainerHead.Panel2.SuspendLayout()
        Me.SplitContainerHead.SuspendLayout()
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBottom.Panel2.SuspendLayout()
        Me.SplitContainerBottom.SuspendLayout()
        CType(Me.PdfView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextView
        '
        Me.TextView.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextView.Location = New System.Drawing.Point(149, 78)
        Me.TextView.MaxLength = 0
        Me.TextView.Multiline = True
        Me.TextView.Name = "TextView"
        Me.TextView.ReadOnly = True
        Me.TextView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextView.Size = New System.Drawing.Size(207, 192)
        Me.TextView.TabIndex = 1
        Me.TextView.WordWrap = False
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
        Me.SplitContainerHead.Size = New System.Drawing.Size(774, 22)
        Me.SplitContainerHead.SplitterDistance = 732
        Me.SplitContainerHead.SplitterWidth = 2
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
        Me.LblHead.Size = New System.Drawing.Size(732, 19)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "Zobrazení souboru"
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
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 397)
        Me.SplitContainerBottom.Name = "SplitContainerBottom"
        '
        'SplitContainerBottom.Panel1
        '
        Me.SplitContainerBottom.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.SplitContainerBottom.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        '
        'SplitContainerBottom.Panel2
        '
        Me.SplitContainerBottom.Panel2.Controls.Add(Me.LblResize)
        Me.SplitContainerBottom.Panel2MinSize = 27
        Me.SplitContainerBottom.Size = New System.Drawing.Size(774, 27)
        Me.SplitContainerBottom.SplitterDistance = 743
        Me.SplitContainerBottom.TabIndex = 55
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
        'PdfView
        '
        Me.PdfView.Enabled = True
        Me.PdfView.Location = New System.Drawing.Point(413, 78)
        Me.PdfView.Name = "PdfView"
        Me.PdfView.OcxState = CType(resources.GetObject("PdfView.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PdfView.Size = New System.Drawing.Size(192, 192)
        Me.PdfView.TabIndex = 56
        '
        'FrmFileView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(792, 433)
        Me.Controls.Add(Me.PdfView)
        Me.Controls.Add(Me.TextView)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.Controls.Add(Me.SplitContainerHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFileView"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Zobrazení souboru"
        Me.SplitContainerHead.Panel1.ResumeLayout(False)
        Me.SplitContainerHead.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerHead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerHead.ResumeLayout(False)
        Me.SplitContainerBottom.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBottom.ResumeLayout(False)
        CType(Me.PdfView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextView As TextBox
    Friend WithEvents SplitContainerHead As SplitContainer
    Friend WithEvents LblHead As Label
    Friend WithEvents LblClose As Label
    Friend WithEvents LblMin As Label
    Friend WithEvents SplitContainerBottom As SplitContainer
    Friend WithEvents LblResize As Label
    Friend WithEvents PdfView As AxAcroPDFLib.AxAcroPDF
End Class
