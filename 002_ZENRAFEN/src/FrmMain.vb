Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassParams
Imports DLLTOOLS.FrmMsgBox

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public prgname = "ZENRAFEN"
    Public prgverze = "v.20190114"
    ''' <summary>
    ''' Built from prgname when the form is constructed, giving "VSTOOLS.ZENRAFEN"; Load copies it
    ''' into the window title in place of the designer's text, except on the SHOW path.
    ''' </summary>
    Public prgfullname = "VSTOOLS." & prgname
    Dim povparams = 7
    Dim odd = ";"
    ''' <summary>
    ''' Instance field initializers run in declaration order, so adresarexe and adresarusr must stay
    ''' above the fields built from them, or those paths would start from an empty value.
    ''' </summary>
    Dim adresarexe As Object = Application.StartupPath
    Public adresarvar As Object = adresarexe & "\data"
    Dim adresarvar2 As Object = adresarexe & "\data"
    ''' <summary>
    ''' The current user's roaming application-data folder plus "\VSTOOLS"; souborcomp below is
    ''' placed in it.
    ''' </summary>
    Dim adresarusr As Object = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\VSTOOLS"
    Dim adresartmp As Object = My.Computer.FileSystem.SpecialDirectories.Temp & "\~VSTOOLS"
    Dim souborcfg As Object = adresarexe & "\prg.cfg"
    Dim souborinf As Object = ""
    Dim souborinf2 As Object = ""
    Dim souborerr As Object = ""
    Dim soubormsg As Object = ""
    Public souborcomp As Object = adresarusr & "\compare.tmp"
    Dim souborlog As Object
    ''' <summary>
    ''' Upper bound -1 makes the second dimension empty (9 rows, 0 columns); ReDim Preserve can grow
    ''' only that last dimension.
    ''' </summary>
    Dim ulohasoubory(,) = New Object(8, -1) {}
    Dim sestaveni As Object = ""
    Dim stavreseni As Object = ""
    ''' <summary>
    ''' 12 rows by 2 columns, with indices 0 to 11 and 0 to 1.
    ''' </summary>
    Dim infarr(,) = New Object(11, 1) {}
    ''' <summary>
    ''' Like ulohasoubory, this starts with 7 rows and no columns, so only its second dimension can
    ''' grow with ReDim Preserve.
    ''' </summary>
    Dim tabarr(,) = New Object(6, -1) {}
    ''' <summary>
    ''' Four elements, indices 0 to 3; the next two arrays have the same size.
    ''' </summary>
    Dim souborrztab() = New Object(3) {}
    Dim souborrzulo() = New Object(3) {}
    Dim souborrzinf() = New Object(3) {}
    Dim rozdilex0 As Object
    Dim rozdilex1 As Object
    Dim ulohatyp0 As Object
    Dim ulohatyp1 As Object
    Dim rozdiltyp0 As Object
    Dim rozdiltyp1 As Object
    Dim rozdiltyp2 As Object
    Dim rozdiltyp3 As Object
    Dim rozdiltyp4 As Object
    Dim souborrzdatnm As Object
    ''' <summary>
    ''' "0." plus 50 "#" gives up to 50 decimals with no trailing zeros, e.g. 0.5 formats as "0.5".
    ''' </summary>
    Dim fs As Object = "0." & StrDup(50, "#")
    Dim logtext As Object
    Dim starttime As DateTime
    Dim startproc As String
    ''' <summary>
    ''' Gate read by FormClosing: while False, every close is cancelled, so Load sets it just before
    ''' each Close call.
    ''' </summary>
    Dim dokonceno As Boolean = False
    ''' <summary>
    ''' Compared only with "Y": at "Y", FormClosing refuses with a warning; any other value lets the
    ''' user confirm a stop.
    ''' </summary>
    Dim paramlock As Object = "N"

    ''' <summary>
    ''' FormClosing sets this True after the user confirms a stop, while the form itself stays open.
    ''' </summary>
    Dim ukoncit As Boolean
    Dim varovani As Boolean
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblUk As System.Windows.Forms.Label
    Friend WithEvents ProgressUk As System.Windows.Forms.ProgressBar
    Friend WithEvents LblUkN As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents LblUkT As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.LblUk = New System.Windows.Forms.Label()
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblUk
        '
        Me.LblUk.Location = New System.Drawing.Point(6, 30)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Size = New System.Drawing.Size(546, 18)
        Me.LblUk.TabIndex = 0
        Me.LblUk.Text = "Postup zpracování..."
        Me.LblUk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressUk
        '
        Me.ProgressUk.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressUk.Location = New System.Drawing.Point(6, 51)
        Me.ProgressUk.Name = "ProgressUk"
        Me.ProgressUk.Size = New System.Drawing.Size(588, 9)
        Me.ProgressUk.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressUk.TabIndex = 1
        '
        'LblUkN
        '
        Me.LblUkN.Location = New System.Drawing.Point(425, 30)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Size = New System.Drawing.Size(169, 18)
        Me.LblUkN.TabIndex = 2
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUkT
        '
        Me.LblUkT.Location = New System.Drawing.Point(6, 66)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Size = New System.Drawing.Size(588, 16)
        Me.LblUkT.TabIndex = 3
        Me.LblUkT.Text = "0 s"
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'LblClose
        '
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = CType(resources.GetObject("LblClose.Image"), System.Drawing.Image)
        Me.LblClose.Location = New System.Drawing.Point(575, 6)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(19, 19)
        Me.LblClose.TabIndex = 17
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = CType(resources.GetObject("LblMin.Image"), System.Drawing.Image)
        Me.LblMin.Location = New System.Drawing.Point(554, 6)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Size = New System.Drawing.Size(19, 19)
        Me.LblMin.TabIndex = 16
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(6, 6)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(546, 19)
        Me.LblHead.TabIndex = 15
        Me.LblHead.Text = "VSTOOLS.ZENRAFEN"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(600, 90)
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.LblMin)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.LblUkN)
        Me.Controls.Add(Me.LblUk)
        Me.Controls.Add(Me.ProgressUk)
        Me.Controls.Add(Me.LblUkT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 90)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 90)
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGANJAK"
        Me.ResumeLayout(False)

    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Until dokonceno is True every close request is cancelled, including one the user
        ' confirms.
        If dokonceno = False Then
            ' Cancel is set first, so none of the branches below lets this close through.
            e.Cancel = True
            ' Reset on each attempt so only a confirmed request in this call leaves the flag set.
            ukoncit = False
            If paramlock = "Y" Then
                zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbCrLf &
                       "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION")
            Else
                ' The reply comes back as text; only "YES" counts as confirmation, and any other
                ' reply leaves the form running unchanged.
                Dim otazka = zprava(Me.Text, "Ukončit aplikaci? " & vbCrLf &
                                           "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION")
                ' A "YES" answer does not close the form; it only logs the stop, sets ukoncit and
                ' disables the window.
                If otazka = "YES" Then
                    ' The progress routine also receives the bar, both labels and starttime; its
                    ' return value is kept in logtext.
                    logtext = zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", ProgressUk, LblUk, LblUkT, "", starttime, prgname)
                    ukoncit = True
                    ' Disabling the form blocks further mouse and keyboard input to it.
                    Me.Enabled = False
                End If
            End If
        End If
    End Sub

    ' Nacteni formulare, parametru a spusteni prikazu
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 0 of GetCommandLineArgs is the program path, so the first switch is at index 1.
        If (UBound(Environment.GetCommandLineArgs) >= 1) Then
            ' The comparison is case-sensitive, so only "SHOW" exactly takes this branch.
            If Environment.GetCommandLineArgs()(1) = "SHOW" Then
                ' Shows the comparison and closes without setting the title or running Vypocet.
                ulohaCompareZobrazit()
                ' dokonceno must be set before Close, or FormClosing cancels the close.
                dokonceno = True
                Me.Close()
                Exit Sub
            End If
        End If
        Me.Text = prgfullname
        ' Runs inside Load, so the Close call below is reached once Vypocet returns.
        Vypocet()
        ' Set before Close so FormClosing lets the form close without asking.
        dokonceno = True
        Me.Close()
    End Sub
End Class
