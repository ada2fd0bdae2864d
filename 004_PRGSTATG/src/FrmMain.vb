Option Explicit On
Option Infer Off
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProgressUk As System.Windows.Forms.ProgressBar
    Friend WithEvents LblUk As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LblUkN As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents LblUkT As System.Windows.Forms.Label

    'obecné proměnné
    Public prgname = "PRGSTATG"         'interní název programu
    Public prgverze = "v.20190113"      'verze programu
    ''' <summary>
    ''' Field initializers run in declaration order, so prgname must stay above this line. The
    ''' result is "VSTOOLS.PRGSTATG", the same text the designer gives LblHead, and Load copies it
    ''' into Me.Text.
    ''' </summary>
    Public prgfullname = "VSTOOLS." & prgname   'kompletní název programu
    Dim povparams = 20                  'standardní počet povinných parametrů
    Dim odd = ";"                       'oddělovač
    'systémové proměnné
    Dim adresarexe = Application.StartupPath    'adresář s exe programem
    ''' <summary>
    ''' Depends on adresarexe being declared above. Application.StartupPath has no trailing
    ''' backslash, so the separator is added here.
    ''' </summary>
    Dim adresarvar = adresarexe & "\data"       'adresář s pracovními daty
    ''' <summary>
    ''' Like adresarvar, this path is built from adresarexe and must stay below it.
    ''' </summary>
    Dim souborcfg = adresarexe & "\prg.cfg"     'soubor s konfigurací programu
    Dim souborerr = ""                  'soubor s chybovými hlášeními
    Dim soubormsg = ""                  'soubor s informačními hlášeními
    Dim souborlog                       'logovací soubor

    'soubory (čtené/zapisované)
    Dim souborprfjev(3)         'soubor s profily vodních prvků
    ''' <summary>
    ''' Each file array in this block is declared with upper bound 3. VB bounds are inclusive, so
    ''' every one holds four slots, indices 0 to 3.
    ''' </summary>
    Dim souborprfjevhlg(3)      'soubor s hydrologickými údaji profilů
    Dim souborpozdat(3)         'soubor s naměřenými datami
    Dim souborjevpoz(3)         'soubor s naměřenými datami okr.a krég.objektů
    Dim souborjevzdr(3)         'soubor s naměřenými datami zdrojů kolektorů
    Dim souborzdrpoz(3)         'soubor s naměřenými datami zdrojů kolektorů
    Dim souborutok(3)           'soubor s úseky toků
    Dim soubornachar(3)         'soubor s charakteristikami nádrží
    Dim soubornavypar(3)        'soubor s napočtenými vymezovacími parametry
    Dim soubornazana(3)         'soubor s nastavením analýz
    Dim soubornastna(3)         'soubor s nastavením stanovení
    Dim soubornadrz(3)          'soubor s nadrženými údaji
    Dim souborprfvscas(3)       'soubor s profily vodních stavů a časovými úseky
    Dim souborprfjevag(3)       'soubor s profily vodních prvků s agregacemi
    Dim souborpozcas(3)         'soubor s pozorovanými datami a časovými úseky
    Dim souborgrafprf(3)        'soubor s grafy pro profily vodních prvků
    Dim souborgrafprfudat(3)    'soubor s grafy pro profily vodních prvků unBOXového formátu dat
    Dim souborgraftok(3)        'soubor s grafy podélných profilů
    Dim souborstatprf(3)        'soubor se statistikami podle profilů vodních prvků
    Dim souborqekolpoz(3)       'soubor s Q ekologicky vyvážené řeky dle pořadových stanic
    Dim souborqekoldat(3)       'soubor s Q ekologicky vyvážené řeky dle dat
    Dim souborqovlsobd(3)       'soubor s Q ovlivněné řeky dle sezon a období
    Dim souborqovlsktg(3)       'soubor s Q ovlivněné řeky dle sezon, kategorií a období
    Dim souborqovlsskore(3)     'soubor s Q ovlivněné řeky dle sezon se vstupem SCORE
    Dim souborqovlsprfvs(3)     'soubor s Q ovlivněné řeky dle profilů vodních stavů
    Dim souborqovlsprfvso(3)    'soubor s Q ovlivněné řeky dle profilů vodních stavů a období
    Dim souborqovlwobd(3)       'soubor s Q ovlivněné řeky dle sousedních období
    Dim souborqovlwweip(3)      'soubor s Q ovlivněné řeky dle zimního a dvou nejbližších sezon
    Dim souborqovlwprfvs(3)     'soubor s Q ovlivněné řeky dle singlového zimního PVS
    Dim souborukjak(3)          'soubor s ukazateli jakosti vod z ČHMÚ
    Dim souborprfcasj(3)        'soubor s profily vodních stavů a časovými úseky pro vzorky jakosti
    Dim souborgrafjprf(3)       'soubor s grafy pro profily vodních prvků jakosti
    Dim souborgrafjtok(3)       'soubor s grafy podélných profilů jakosti
    Dim souborjakpoz(3)         'soubor s pozorovanými ukazateli a vzorky jakosti
    Dim souborjaklimit(3)       'soubor s limity jakosti vod
    Dim souborstatjprf(3)       'soubor se statistikami podle profilů vodních prvků pro jakost
    Dim souborradajak(3)        'soubor s výsledky radového doplnění limitů jakosti
    Dim souborstatjradaj(3)     'soubor se statistikami per ukaz per profil po radovém doplnění limitů jakosti

    'velká data
    Dim pocetkroku As Integer           'počet kroků zpracování
    Dim pocetkrokur As Integer          'počet kroků zpracování pro řádkový krok
    Dim krok As String                  'zadány zpracovávaný krok (okraj-spodek-střed)
    ''' <summary>
    ''' An upper bound of -1 gives a zero-length dimension. These tables start with no elements and
    ''' must be ReDim'd before anything is written to them.
    ''' </summary>
    Dim prfjev(-1, -1)                  'profily vodních prvků
    Dim utok(-1, -1)                    'úseky toků
    Dim nachar(-1, -1)                  'napočtené charakteristiky
    Dim nazana(-1, -1)                  'napočtená vymezovací čísla a hodnoty
    ''' <summary>
    ''' The first dimension has 13 rows, 0 to 12, and the second starts empty. ReDim Preserve can
    ''' only change the last dimension, so the table can grow along the second dimension while
    ''' keeping its 13 rows.
    ''' </summary>
    Dim nastna(12, -1)                  'napočtená vymezovací čísla (pro R a Z jsou položky 0-6 L a 7-12 M)
    Dim prfvscas(-1, -1)                'profily vodních stavů a časové úseky
    Dim pozcas(-1, -1)                  'pozorované hodnoty a časové úseky
    Dim jevpoz(-1, -1)                  'zakreslené objekty a pozice na profilech
    Dim qekolpoz(-1, -1)                'tabulka ovlivnění odtoku ekologicky vyváženou řekou dle pozic
    Dim qekoldat(-1, -1)                'tabulka ovlivnění odtoku ekologicky vyváženou řekou dle dat
    Dim qovlsobd(-1, -1)                'tabulka ovlivnění odtoku v závislosti na sezonách a obdobích
    Dim qovlsktg(-1, -1)                'tabulka ovlivnění odtoku v závislosti na sezonách, kategoriích a obdobích
    Dim qovlsskore(-1, -1)              'tabulka ovlivnění odtoku v závislosti na sezonách se vstupem SCORE
    Dim qovlsprfvs(-1, -1)              'tabulka ovlivnění odtoku v závislosti na profilech vodních stavů
    Dim qovlsprfvso(-1, -1)             'tabulka ovlivnění odtoku v závislosti na profilech vodních stavů a obdobích
    Dim qovlwobd(-1, -1)                'tabulka ovlivnění odtoku v závislosti na navazujících obdobích po zimním období
    Dim qovlwweip(-1, -1)               'tabulka ovlivnění odtoku v závislosti na zimním období a dvou nejbližších sezonách
    Dim qovlwprfvs(-1, -1)              'tabulka ovlivnění odtoku v závislosti na singlovém zimním PVS
    Dim nadrz(-1, -1)                   'tabulka údajů nádrží + neovlivněnost
    Dim prfjevag(-1, -1)                'tabulka profilů v rozlišení agregací
    Dim prfjevhlg(-1, -1)               'tabulka hydrologických údajů profilů
    Dim pozdat(-1, -1)                  'tabulka pozorovaných hodnot
    Dim grafypq(-1, -1)                 'tabulka vstupních hodnot pro grafy Y versus Q+X(čas)
    Dim grafprfudat(-1, -1)             'tabulka vstupních hodnot pro grafy profilů v unBOXovém formátu dat
    Dim stats(-1, -1)                   'tabulka statistik
    Dim ukjak(-1, -1)                   'tabulka ukazatelů jakosti vod
    Dim jakpoz(-1, -1)                  'tabulka pozorování ukazatelů a vzorků
    Dim jaklimit(-1, -1)                'tabulka limitů jakosti vod
    Dim prfcasj(-1, -1)                 'tabulka profilů vodních stavů a časových úseků pro jakost
    Dim grafyjprf(-1, -1)               'tabulka vstupních hodnot pro grafy Y versus X(čas) profilů jakosti
    Dim grafyjtok(-1, -1)               'tabulka vstupních hodnot pro grafy podélných profilů jakosti
    Dim radajak(-1, -1)                 'tabulka výsledku radového doplnění limitů jakosti vod

    'proměnné s nastavením zpracování
    Dim anoneNe                     'neanonymizovaný
    Dim anoneAno                    'anonymizovaný
    Dim anoneX                      'XXXX
    Dim uzvPOD                      'uzv Podsobota
    Dim uzvPOV                      'uzv Povodí
    Dim uzvVYP                      'uzv vyhledávací pásmo
    Dim uzvVYZ                      'uzv výpočtový zdroj
    Dim uzvVPA                      'využití pásma
    Dim uzvMQ                       'uzv Měrný odtoková řada
    Dim uzvKTA                      'uzel typicky ANO
    Dim uzvJED                      'Jednotlivý uzel
    Dim agrODZ As String            'odtoková sezona
    Dim agrODP As String            'odtokové období
    Dim agrVYP As String            'vyhledávací Pásmo
    Dim agrVYZ As String            'výpočtový zdroj
    Dim agrVPA As String            'využití pásma pro analýzu dat
    Dim agrOVL As String            'Ovlivněnost
    Dim agrCEL As String            'CELkem
    Dim pvsS As String              'single
    Dim pvsP As String              'porovnání
    Dim pvsA As String              'agregace
    Dim bstG As String
    Dim bstM As String
    Dim bstP As String
    Dim bstX As String
    Dim uzsG As String
    Dim uzsM As String
    Dim uzsP As String
    Dim uzsX As String
    Dim qeG
    Dim qeM
    Dim qeP
    Dim qeX
    Dim prfNAD As String            'název profilu nádrží
    Dim prmOV                       'primární omezující vodoprávně
    Dim prmQ                        'primární omezující Q
    Dim prmOBM                      'primární omezující obecně MZas
    Dim prmODZ                      'primární omezující akce MZas nad množstvím ODZ
    Dim prmVPA                      'primární omezující využití pásma
    Dim typobdL                     'typická období - letní
    ''' <summary>
    ''' The upper bound 11 gives twelve slots, 0 to 11.
    ''' </summary>
    Dim typobdM(11)                 'typická období - období měsíců + nAoN
    Dim typobdLod                   'typická období - letní od
    Dim typobdLdo                   'typická období - letní do
    Dim mzasstavA                   'dolní názvová hranice při zakreslování lepení nádrží
    Dim mzasstavB                   'dolní názvová hranice při zakreslování lepení nádrží
    Dim mzasstavP                   'dolní názvová hranice při zakreslování lepení nádrží
    Dim mzasstavX                   'dolní názvová hranice při zakreslování lepení nádrží
    Dim mzasstavBPb                 'dolní názvová hranice při zakreslování lepení nádrží
    Dim mzasstavBPp                 'horní názvová hranice při zakreslování lepení nádrží
    ''' <summary>
    ''' Starts as an empty one-dimensional array of zero elements, just like the tables declared
    ''' with -1 above.
    ''' </summary>
    Dim grafPQQarr(-1) As Object    'pole Q pro grafy Y versus Q+X(čas)
    'variabilní názvosloví grafů
    Dim grafPKOTANA As String       'název položky kóty pro primární analýzu
    Dim grafPQ As String            'název Q primární analýzy
    Dim grafHQDELTANA As String     'název hladiny vody od hladinové okolí pro primární analýzu
    Dim grafHKOTANA As String       'název položky kóty pro primární analýzu
    Dim grafCVS As String           'název veličiny vodního stavu
    Dim grafFAG As String           'název funkce agregace
    Dim grafMAG As String           'název měřítek agregace
    Dim grafMVEL As String          'název měřítek grafů veličin
    Dim grafCHN As String           'název číselné nefyzikální veličiny (Ustálenost, Délka trvání, Velikost plochy, ...)
    Dim grafMZANA As String         'název míst zpracování analýzy
    Dim grafJPPJ As String          'název jevu a přírodní pozice jakosti
    Dim grafJCRJ As String          'název jazyka grafů jakosti
    Dim grafJCRV As String          'název veličin grafů jakosti
    Dim grafJVZO As String

    'proměnné použité pro exporty
    Dim grukHNAS            'název hladiny nádrže - spodní
    Dim grukHNAZ            'název hladiny nádrže - zvýšená
    Dim grukHNAO            'název hladiny nádrže - horní odlehčovací
    Dim grukHNAN            'název hladiny nádrže - spodní nouzová
    Dim grukMQP             'název metody qe přímá
    Dim grukMQO             'název metody qe odvozená
    Dim grukMQOP            'název metody qe odvozená
    ''' <summary>
    ''' Upper bound 16 gives 17 slots, 0 to 16.
    ''' </summary>
    Dim grukMQQarr(16) As Object  'pole metod qe
    Dim grukOVT             'název odtoku vyváženou řekou – typický
    Dim grukOVP             'název vodohospodářsky přiměřeného zabezpečení odtoku
    ''' <summary>
    ''' Upper bound 17 gives 18 slots, 0 to 17.
    ''' </summary>
    Dim grukCVSarr(17) As Object  'pole hlavních charakteristik vodního stavu v různých měřítcích
    ''' <summary>
    ''' Upper bound 0 gives exactly one slot, index 0.
    ''' </summary>
    Dim grukCHNarr(0) As Object   'pole charakteristik různého charakteru v různých měřítcích
    Dim grukJCRJ            'jazyk exportu
    ''' <summary>
    ''' Upper bound 12 gives 13 slots, 0 to 12.
    ''' </summary>
    Dim grukJCRVarr(12) As Object  'pole veličin grafů jakosti
    Dim grukLODTK
    Dim grukLZTRX
    Dim grukLVSTX

    'proměnné použité pro výpočet parametrů
    Dim charkotaAO          'ukazatel kóty hl. vodního stavu HORNÍ ODLEHČOVACÍ
    Dim charkotaAN          'ukazatel kóty hl. vodního stavu SPODNÍ NOUZOVÉ

    'proměnné použité pro okrajové výstupy
    Dim statMZASOBMMIN               'minimální MOB v měsíci a MOB v celkovém minimu
    Dim statMZASOBMMINCELK           'MOB v celkovém minimu
    Dim statMZASPORMES               'měsíc s nejdelší plnou periodou
    Dim statMZASPORMESP              'Počet let roku, kdy byla poplatná periodouu typ Měsíc s nejdelší plnou periodou
    Dim statMZASPORPOC               'Počet roků v letech pozorování
    Dim statMZASPORDLK               'délka plné periody typ Rok
    Dim statQREZZARUC                'MQ nedostatkových vodohospodářsky nepřiměřeně zabezpečených období (VPRPRUM + MZASPORDLK)
    Dim statQREZPOTENC               'Míra vyplavení při nejdelší periodě (MZASOBMMIN+MQREZZARUC)
    Dim statPOZPORMES                'počet pozorování v měsíci s nejdelší plnou periodou
    Dim statPOZPORMESP               'Počet let roku, kdy byly poplatnými pozorováními v měsíci s nejdelší plnou periodou
    Dim statPOZPORPOC                'Počet roků, kdy byly položky poplatnými pozorováními v letech pozorování
    Dim statMZASSTAVBKPOC            'Počet nádrží, které slouží 
    Dim MZASSTAVBKPROC               '%-tické vyjádření počtu nádrží, které slouží 
    Dim statMZASSTAVBSPOC            'Počet skladování slouží
    Dim statMZASSTAVBSDLK            'Průměrná délka skladování
    Dim statMZASSTAVPKPOC            'Počet nádrží, které kazí 
    Dim MZASSTAVPKPROC               '%-tické vyjádření počtu nádrží, které kazí 
    Dim statMZASSTAVPSPOC            'Počet skladování kazí
    Dim statMZASSTAVPSDLK            'Průměrná délka skladování
    Dim statQNPRUM                   'Průměrný odtok neovlivněný v období se stavem BEZ VLIVU
    Dim statQPPRUM                   'Průměrný odtok přirozený v období se stavem BEZ VLIVU
    Dim statQOPRUM                   'Průměrný odtok ovlivněný v období se stavem BEZ VLIVU
    Dim statVPRPRUM                  'Využití pásma regulace v období se stavem BEZ VLIVU
    Dim statMZASP                    'Množství objemu povodňové ochrany v ks v období se stavem BEZ VLIVU
    Dim statMZASK                    'Množství objemu kompenzace v ks v období se stavem BEZ VLIVU
    Dim statMZASR                    'Množství objemu regulace v ks v období se stavem BEZ VLIVU
    Dim statKTAMAX                   'Největší odtok na ose součtové křivky trvání specifického vyvoleného období na vzorcích (K)
    Dim statKTAMIN                   'Nejmenší odtok na ose součtové křivky trvání specifického vyvoleného období na vzorcích (K)
    Dim statEVYRCELK                 'Vyrovnanost - celkem
    Dim statEVYRPORKPOC              'Vyrovnanost - Počet roků pozorování s Q Měrná
    Dim statEVYRMIN                  'Vyrovnanost - minimální
    Dim statEVYRMAX                  'Vyrovnanost - maximální
    Dim temaEVYR                     'Téma vyrovnanost
    Dim temaNAD                      'Téma nádrže
    Dim temaNADS                     'Téma nádrže sloučení
    Dim temaOST                      'Téma ostatní
    Dim temaPOZ                      'sloučení témat POZorování
    Dim temaQ                        'téma Q
    Dim temaREZ                      'téma REZerva
    Dim typhodnAVG                   'Roční typické hodnota AVG
    Dim typhodnMAX                   'Roční typické hodnota MAX
    Dim typhodnMIN                   'Roční typické hodnota MIN
    Dim typhodnMED                   'Roční typické hodnota Median
    Dim typhodnP80
    Dim typhodnP85
    Dim typhodnP90
    Dim typhodnP95
    Dim statKONCMIN                  'Koncentrace - Minimální hodnota ve všech obdobích a výskytech na profilu
    Dim statKONCMAX                  'Koncentrace - Maximální hodnota ve všech obdobích a výskytech na profilu
    Dim statKONCPRU                  'Koncentrace - Průměrná hodnota ve všech obdobích a výskytech na profilu
    Dim statKONCMED                  'Koncentrace - Median hodnota ve všech obdobích a výskytech na profilu
    Dim statKONCPOC                  'Koncentrace - Počet pozorování
    Dim statKONCP90                  'Koncentrace - 90-percentil

    'proměnné pro informační panel
    Dim roundnum As Integer = 4

    'proměnné pro logování
    Dim logtext
    Dim starttime As Date
    Dim startproc As String

    'ostatní proměnné
    Dim dokonceno As Boolean = False
    ''' <summary>
    ''' FormClosing blocks closing only when this holds exactly "Y". The initial "N", like any other
    ''' value, lets the cancel question be asked.
    ''' </summary>
    Dim paramlock = "N"
    ''' <summary>
    ''' Set True only when the user confirms cancelling. Each close attempt made before the run
    ''' finishes resets it to False before asking.
    ''' </summary>
    Dim ukoncit As Boolean
    Dim varovani As Boolean

    '28.12.2020 > posun formu
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Field initializers run before InitializeComponent, including the paths built from
    ''' Application.StartupPath. They are therefore fixed when the form is constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The ToolTip is created with components as its container, so it is released here.
            ' Controls in the Controls collection are released by the base call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own handle and
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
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
        Me.LblUk.BackColor = System.Drawing.Color.WhiteSmoke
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
        Me.LblUkT.BackColor = System.Drawing.Color.Transparent
        Me.LblUkT.ForeColor = System.Drawing.Color.Black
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
        Me.LblHead.Text = "VSTOOLS.PRGSTATG"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(600, 90)
        Me.Controls.Add(Me.LblUkN)
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.LblMin)
        Me.Controls.Add(Me.LblHead)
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
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGSTATG"
        Me.ResumeLayout(False)

    End Sub

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'řešení ukončení aplikace
        If dokonceno = False Then
            ' Every close request is refused while dokonceno is False, even one the user confirms
            ' below. Only a close made after the run has finished gets through.
            e.Cancel = True
            'ukončení aplikace po dokončení
            ukoncit = False
            'pokud je parametrovací lišta zamčena tak nedovolí aplikaci předčasně ukončit
            If paramlock = "Y" Then
                ' While the data is locked the user only sees a warning. No question is asked, and
                ' the close stays cancelled because e.Cancel is already True.
                Call DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbNewLine & "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION")
                Exit Sub
            End If
            ' The cancel question is reached only when paramlock is anything other than exactly
            ' "Y".
            Dim vysledek = DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Ukončit aplikaci? " & vbNewLine & "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION")
            ' The answer is compared as the exact string "YES". Any other reply leaves ukoncit
            ' False and the form enabled.
            If vysledek = "YES" Then
                ' The user's request is logged through the same progress routine that drives the
                ' bar and the labels, before ukoncit is raised.
                logtext = DLLTOOLS.ClassProgress.zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", ProgressUk, LblUk, LblUkT, "", starttime, prgname)
                ukoncit = True
                ' Disabling the form blocks further input on it, so the question cannot be asked
                ' again. The close itself still remains cancelled.
                Me.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Load fires before the form is first shown. The whole statistics run happens inside this
    ''' handler, and Close is reached only after Statistiky returns.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'úvodní nastavení programu
        Me.Text = prgfullname
        'zpracování hlavní části prg
        Call Statistiky()
        ' This flag must be set before Close. Otherwise FormClosing cancels the close and the
        ' window stays open after the run.
        dokonceno = True
        ' Because dokonceno is now True, FormClosing no longer sets e.Cancel and this close goes
        ' through.
        Me.Close()
    End Sub

End Class
