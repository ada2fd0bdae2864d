<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSplash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplash))
        Me.LblSplash = New System.Windows.Forms.Label()
        Me.LblSplashApp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblSplash
        '
        Me.LblSplash.BackColor = System.Drawing.Color.Transparent
        Me.LblSplash.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSplash.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplash.ForeColor = System.Drawing.Color.DimGray
        Me.LblSplash.Location = New System.Drawing.Point(6, 208)
        Me.LblSplash.Name = "LblSplash"
        Me.LblSplash.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSplash.Size = New System.Drawing.Size(488, 18)
        Me.LblSplash.TabIndex = 5
        Me.LblSplash.Text = "© Northfield Analytics Ltd., 2007-2019"
        '
        'LblSplashApp
        '
        Me.LblSplashApp.BackColor = System.Drawing.Color.Transparent
        Me.LblSplashApp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSplashApp.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplashApp.ForeColor = System.Drawing.Color.Black
        Me.LblSplashApp.Location = New System.Drawing.Point(6, 190)
        Me.LblSplashApp.Name = "LblSplashApp"
        Me.LblSplashApp.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSplashApp.Size = New System.Drawing.Size(488, 18)
        Me.LblSplashApp.TabIndex = 6
        Me.LblSplashApp.Text = "VSTOOLS.PRGSIMUL"
        Me.LblSplashApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(500, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblSplashApp)
        Me.Controls.Add(Me.LblSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "FrmSplash"
        Me.Padding = New System.Windows.Forms.Padding(6, 6, 6, 24)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblSplash As System.Windows.Forms.Label
    Friend WithEvents LblSplashApp As System.Windows.Forms.Label
End Class
