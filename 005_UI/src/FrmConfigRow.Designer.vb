<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigRow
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigRow))
        Me.DGRow = New System.Windows.Forms.DataGridView()
        Me.DGRowNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGRowVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGRowArray = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainerHead = New System.Windows.Forms.SplitContainer()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblCloseOk = New System.Windows.Forms.Label()
        Me.LblCloseCancel = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.LblUkT = New System.Windows.Forms.Label()
        CType(Me.DGRow, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'DGRow
        '
        Me.DGRow.AllowUserToAddRows = False
        Me.DGRow.AllowUserToDeleteRows = False
        Me.DGRow.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGRow.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGRow.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGRowNm, Me.DGRowVal, Me.DGRowArray})
        Me.DGRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGRow.Location = New System.Drawing.Point(9, 31)
        Me.DGRow.Name = "DGRow"
        Me.DGRow.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGRow.Size = New System.Drawing.Size(828, 274)
        Me.DGRow.TabIndex = 0
        '
        'DGRowNm
        '
        Me.DGRowNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        Me.DGRowNm.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGRowNm.FillWeight = 101.5228!
        Me.DGRowNm.HeaderText = "Položka"
        Me.DGRowNm.Name = "DGRowNm"
        Me.DGRowNm.ReadOnly = True
        Me.DGRowNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGRowNm.Width = 140
        '
        'DGRowVal
        '
        Me.DGRowVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGRowVal.FillWeight = 98.47716!
        Me.DGRowVal.HeaderText = "Hodnota"
        Me.DGRowVal.Name = "DGRowVal"
        Me.DGRowVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DGRowArray
        '
        Me.DGRowArray.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        Me.DGRowArray.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGRowArray.HeaderText = "*"
        Me.DGRowArray.MinimumWidth = 20
        Me.DGRowArray.Name = "DGRowArray"
        Me.DGRowArray.ReadOnly = True
        Me.DGRowArray.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGRowArray.Width = 20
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
        Me.SplitContainerHead.Size = New System.Drawing.Size(828, 22)
        Me.SplitContainerHead.SplitterDistance = 784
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
        Me.LblHead.Size = New System.Drawing.Size(784, 19)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "VSTOOLS.UI"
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
        'SplitContainerBottom
        '
        Me.SplitContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainerBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBottom.IsSplitterFixed = True
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 305)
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
        Me.SplitContainerBottom.Size = New System.Drawing.Size(828, 27)
        Me.SplitContainerBottom.SplitterDistance = 797
        Me.SplitContainerBottom.TabIndex = 56
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.DimGray
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUkT.Location = New System.Drawing.Point(0, 0)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(793, 27)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrmConfigRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(846, 341)
        Me.Controls.Add(Me.DGRow)
        Me.Controls.Add(Me.SplitContainerHead)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmConfigRow"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Konfigurace - editace záznamu"
        CType(Me.DGRow, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents DGRow As DataGridView
    Friend WithEvents DGRowNm As DataGridViewTextBoxColumn
    Friend WithEvents DGRowVal As DataGridViewTextBoxColumn
    Friend WithEvents DGRowArray As DataGridViewTextBoxColumn
    Friend WithEvents SplitContainerHead As SplitContainer
    Friend WithEvents LblHead As Label
    Friend WithEvents LblCloseOk As Label
    Friend WithEvents LblCloseCancel As Label
    Friend WithEvents LblResize As Label
    Friend WithEvents SplitContainerBottom As SplitContainer
    Friend WithEvents LblUkT As Label
End Class
