Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassRND
Imports DLLTOOLS.ClassSETTINGS
Imports DLLTOOLS.ClassEncrypt
Imports DLLTOOLS.ClassINI
Imports DLLTOOLS.ClassCSV


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container created in InitializeComponent that owns the ToolTip, so disposing it also
    ''' disposes the ToolTip.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The form has no border, so LblHead, LblClose and LblMin form the top strip in place of a
    ''' title bar, with the progress bar and labels below them.
    ''' </summary>
    Friend WithEvents ProgressUk As System.Windows.Forms.ProgressBar
    Friend WithEvents LblUk As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LblUkN As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents LblUkT As System.Windows.Forms.Label

    ''' <summary>
    ''' These fields are declared without As, so they are typed Object. prgfullname is built once
    ''' when the form is created, giving "VSTOOLS.PRGSIMUL", and Load copies it into Text.
    ''' </summary>
    Public prgname = "PRGSIMUL"
    Public prgverze = "v.20190117"
    Public prgfullname = "VSTOOLS." & prgname
    Dim povparams = 8

    Dim odd = ";"

    ''' <summary>
    ''' The paths are fixed when the form is created. A startup folder X gives X\data here and
    ''' X\prg.cfg below.
    ''' </summary>
    Dim adresarexe = Application.StartupPath
    Dim adresarvar = adresarexe & "\data"


    Dim souborcfg = adresarexe & "\prg.cfg"
    Dim souborerr = ""
    Dim soubormsg = ""
    ''' <summary>
    ''' Unlike the string paths above, souborlog starts as Nothing.
    ''' </summary>
    Dim souborlog As Object

    ''' <summary>
    ''' Upper bound 3 gives four elements, indexes 0 to 3.
    ''' </summary>
    Dim souborprfjev(3)
    ''' <summary>
    ''' Same four-element shape as souborprfjev.
    ''' </summary>
    Dim souborpozdat(3)
    Dim souborjevpoz(3)
    Dim souborradaqm(3)
    Dim souborjevzdr(3)
    Dim souborzdrpoz(3)

    Dim soubornadrz(3)
    Dim soubornachar(3)
    Dim soubornavypar(3)
    Dim souborradavypar(3)
    Dim soubornazana(3)
    Dim soubornastna(3)
    Dim soubornakkvp(3)
    Dim souborkkvpdat(3)
    Dim soubornaoshl(3)

    Dim souborprfvscas(3)
    Dim souborprevod(3)
    Dim souboruzvagdata(3)
    Dim souborpozcas(3)
    Dim souborradapoz(3)
    Dim souborradazdr(3)
    Dim souborzdrdat(3)
    Dim rokod As Integer
    Dim mesod As Integer
    Dim denod As Integer
    Dim hodod As Integer

    Dim pocetkroku As Integer, krok As String

    ''' <summary>
    ''' These start with zero elements in both dimensions until they are resized.
    ''' </summary>
    Dim prfjev(-1, -1)
    ''' <summary>
    ''' Same empty shape as prfjev, so each must be resized with ReDim before any element is read or
    ''' written, or indexing throws IndexOutOfRangeException.
    ''' </summary>
    Dim nachar(-1, -1)
    Dim nakkvp(-1, -1)
    Dim kkvpdat(-1, -1)
    Dim naoshl(-1, -1)
    Dim nazana(-1, -1)
    Dim nastna(-1, -1)
    Dim navypar(-1, -1)
    Dim radavypar(-1, -1)
    Dim zdrpoz(-1, -1)
    Dim prevod(-1, -1)
    Dim precas(-1, -1)
    Dim prms(-1, -1)
    Dim prfvscas(-1, -1)
    Dim pozcas(-1, -1)
    Dim zdrcas(-1, -1)
    Dim jevpoz(-1, -1)
    Dim jevzdr(-1, -1)
    Dim pozdat(-1, -1)
    Dim radapoz(-1, -1)
    Dim zdrdat(-1, -1)
    Dim radazdr(-1, -1)

    Dim anoneNe As String
    Dim anoneAno As String

    Dim uzvPOD
    Dim uzvPOV
    Dim uzvVYP
    Dim uzvVYZ
    Dim uzvVPA
    Dim uzvMQ

    Dim uzvKTA
    Dim uzvJED
    Dim uzvOPR

    Dim agrODZ As String
    Dim agrODP As String
    Dim agrVYP As String
    Dim agrVYZ As String
    Dim agrVPA As String
    Dim agrOVL As String
    Dim agrCEL As String

    Dim pvsS As String
    Dim pvsP As String
    Dim pvsA As String

    Dim prfNAD As String
    Dim prfOPR As String
    Dim prfVPR As String

    Dim prmOV
    Dim prmQ
    Dim prmOBM
    Dim prmKTA
    Dim prmPQ

    ''' <summary>
    ''' Passed to zpracProgress together with the progress bar and labels when a stop is confirmed.
    ''' </summary>
    Dim starttime As DateTime
    Dim startproc As String

    ''' <summary>
    ''' Gate checked by FormClosing. While it is False, every close request is cancelled.
    ''' </summary>
    Dim dokonceno As Boolean = False
    ''' <summary>
    ''' Kept as a string flag, where "Y" means the data is locked.
    ''' </summary>
    Dim paramlock = "N"
    ''' <summary>
    ''' Written only by FormClosing, and True only after the latest close request was answered
    ''' "YES".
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
        ' Components are released only on an explicit Dispose. MyBase.Dispose runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.LblUk = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProgressUk
        '
        Me.ProgressUk.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressUk.Location = New System.Drawing.Point(6, 51)
        Me.ProgressUk.Name = "ProgressUk"
        Me.ProgressUk.Size = New System.Drawing.Size(588, 9)
        Me.ProgressUk.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressUk.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.ProgressUk, "Postup zpracování dílčího kroku zpracování")
        '
        'LblUk
        '
        Me.LblUk.Location = New System.Drawing.Point(6, 30)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Size = New System.Drawing.Size(546, 18)
        Me.LblUk.TabIndex = 8
        Me.LblUk.Text = "Postup zpracování..."
        Me.LblUk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUkN
        '
        Me.LblUkN.Location = New System.Drawing.Point(425, 30)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Size = New System.Drawing.Size(169, 18)
        Me.LblUkN.TabIndex = 9
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUkT
        '
        Me.LblUkT.Location = New System.Drawing.Point(6, 66)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Size = New System.Drawing.Size(588, 16)
        Me.LblUkT.TabIndex = 10
        Me.LblUkT.Text = "0 s"
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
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
        Me.LblHead.TabIndex = 12
        Me.LblHead.Text = "VSTOOLS.PRGSIMUL"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = CType(resources.GetObject("LblClose.Image"), System.Drawing.Image)
        Me.LblClose.Location = New System.Drawing.Point(575, 6)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(19, 19)
        Me.LblClose.TabIndex = 14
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
        Me.LblMin.TabIndex = 13
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(600, 90)
        Me.Controls.Add(Me.LblUkN)
        Me.Controls.Add(Me.LblUk)
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.LblMin)
        Me.Controls.Add(Me.LblHead)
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
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VSTOOLS.PRGSIMUL"
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Any close request before the run is finished is cancelled, whatever the user answers.
    ''' Confirming only sets ukoncit and disables the form. It never closes the window here.
    ''' </summary>
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' For example, clicking close mid-run with paramlock "N" cancels the close, asks the
        ' question, and on "YES" sets ukoncit True. With paramlock "Y" the close is cancelled and
        ' only the warning is shown.
        If dokonceno = False Then
            e.Cancel = True
            ' Cleared on every request, so a "NO" after an earlier "YES" withdraws the stop.
            ukoncit = False
            ' Only the exact value "Y" blocks stopping outright. While data is locked the user
            ' gets a warning and no choice.
            If paramlock = "Y" Then
                zprava(Text, "Aplikaci nelze během zpracování ukončit," & vbCrLf &
                              "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION")
            Else
                ' The third argument is True here and False in the warning above. The returned
                ' answer is compared with the string "YES".
                Dim ans = zprava(Text, "Ukončit aplikaci? " & vbCrLf &
                             "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION")

                ' Any answer other than "YES" leaves ukoncit False, so the run continues.
                If ans = "YES" Then
                    ' Reports the stop through the same progress bar and labels, with 0 of 100 and
                    ' the elapsed time taken from starttime.
                    zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.",
                                      ProgressUk, LblUk, LblUkT, "", starttime, prgname)
                    ukoncit = True
                    ' Disabling the form stops further clicks and close requests after the stop
                    ' has been confirmed.
                    Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The whole run happens in this handler, so the window exists only for the length of the run.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set before Simulace, so the caption and FormClosing prompts use the full program name
        ' during the run.
        Text = prgfullname

        ' Simulace runs synchronously inside Load, so Close below is reached only after it
        ' returns.
        Simulace()

        ' Set the flag before Close. Otherwise FormClosing cancels this close as well and the
        ' window stays open after the run.
        dokonceno = True

        ' Close raises FormClosing again. With dokonceno now True nothing cancels it, and the form
        ' closes.
        Close()
    End Sub

End Class
