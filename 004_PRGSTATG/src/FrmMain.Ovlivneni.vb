' Builds the data behind the "influence" graphs and handles the form's progress labels and window
' dragging. PodelneProfilyOvlivneni and GrafyOvlivneni each turn the filtered prfjevag table into
' a flat array of 8-row records and write it with zapsatSoubor: one file holds longitudinal
' profile data per stream, the other holds monthly values per profile. Both walk prfjev forward
' from the last match, so they expect the filtered table and prfjev to list profiles in the same
' order. OdecetKotyHladiny reads a water level from the reservoir table nachar. Progress goes to
' LblUkN, whose TextChanged handler repaints the form.
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassArrays
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '    **********************************************************************************************************
    '       zpracování hydrauliky - rozšíření globálních proměnných
    '       funkce:         PODELNEPROFILYOVLIVNENI - generuje data do html podkladů grafů podélných profilů
    '                       GRAFYOVLIVNENI - generuje data do html podkladů grafů průřezových charakteristik
    '                       OdecetKotyHladiny - Vrací K hladiny
    '    **********************************************************************************************************

#Region "DEKLARACE"

#End Region
#Region "PODELNE PROFILY"
    ''' <summary>
    ''' For each profile row kept from prfjevag, writes 14 records to souborgraftok: 12 monthly
    ''' values, the value in row 14 under typobdR, and an average under typobdL. Stream name, km and
    ''' profile name come from the matching prfjev column. postupzpracovani is only passed on to the
    ''' warning log.
    ''' </summary>
    Public Sub PodelneProfilyOvlivneni(postupzpracovani)
        'vyfiltrovat profilové tabulky
        Dim ftab = filtrovatPole2d(prfjevag, "1", agrOVL, LblUkN)
        'vyradit neměřené tratě
        ftab = raditPole2d(ftab, "0", "C", "A", LblUkN)
        'pole nastavení výstupních dat - identifikátory výstupu, nastavení tisku (ovlivnění)
        Dim ipstart = 0
        ' vyctrz sums the values whose 1-based period index falls in typobdLod..typobdLdo, for the
        ' average written as the 14th record.
        Dim vyctrz
        Dim s = -1
        Dim toktext
        ' Records are columns of an 8-row array, so only the last dimension can grow with ReDim
        ' Preserve. It starts empty and is trimmed to s after the loop.
        Dim vstup = New Object(7, -1) {}
        Dim iag, ip, iu, imp
        For iag = 0 To UBound(ftab, 2)
            ' The search resumes at the last matched column, not after it, so a profile listed
            ' twice in ftab still finds its prfjev column. A profile placed before ipstart in
            ' prfjev is not found.
            For ip = ipstart To UBound(prfjev, 2)
                'vyhledání profilu
                If (prfjev(0, ip) = ftab(0, iag)) Then
                    vyctrz = 0
                    toktext = ""
                    'vyhledání toku na profilu v seznamu toků
                    If Not UBound(utok, 1) = -1 Then
                        ' When utok has rows, the stream name comes from the utok column whose row
                        ' 2 equals the profile's row 6. If none matches, toktext stays empty and
                        ' the warning below fires. With no utok data, row 3 of the profile is used
                        ' directly.
                        For iu = 0 To UBound(utok, 2)
                            If utok(2, iu) = prfjev(6, ip) Then
                                toktext = utok(0, iu)
                                Exit For
                            End If
                        Next
                    Else
                        toktext = prfjev(3, ip)
                    End If
                    For imp = 0 To 13
                        s = s + 1
                        ' Growth in steps of 1000 columns keeps ReDim Preserve rare, and the check
                        ' leaves room for the remaining records of this profile.
                        If s + 13 > UBound(vstup, 2) Then
                            ReDim Preserve vstup(7, s + 1000)
                        End If
                        'vstupní pole pro generování výstupních dat
                        vstup(0, s) = grafFAG
                        vstup(1, s) = toktext
                        If imp <= 11 Then
                            vstup(2, s) = typobdM(imp)
                        ElseIf imp = 12 Then
                            vstup(2, s) = typobdR
                        ElseIf imp = 13 Then
                            vstup(2, s) = typobdL
                        End If
                        vstup(3, s) = grukOVT
                        vstup(4, s) = prfjev(8, ip)
                        vstup(5, s) = prfjev(2, ip)
                        ' Example: with typobdLod 4 and typobdLdo 9, imp 3 to 8 add ftab rows 5 to
                        ' 10, and the 14th record holds their sum divided by 6, formatted to three
                        ' decimals.
                        If (imp + 1) >= typobdLod And (imp + 1) <= typobdLdo Then
                            vyctrz = vyctrz + ftab(imp + 2, iag)
                        End If
                        If imp <= 12 Then
                            vstup(6, s) = ftab(imp + 2, iag)
                        ElseIf imp = 13 Then
                            vstup(6, s) = Format(vyctrz / (typobdLdo - typobdLod + 1), "0.000")
                        End If
                        vstup(7, s) = ""
                    Next
                    'generování výstupního pole
                    If (toktext = "") Or Not IsNumeric(prfjev(8, ip)) Then
                        logtext = zpracProgress(startproc, postupzpracovani, "! upozornění: k profilu " & prfjev(0, ip) & " nelze přiřadit id toku nebo není platný údaj o říčním kilometru, hodnota se v grafu nebude zobrazovat správně (název profilu: " & prfjev(2, ip) & ", id toku: " & toktext & ", km: " & prfjev(8, ip) & "), !", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                        varovani = True
                    End If
                    ipstart = ip
                    Exit For
                End If
            Next
            ' Updates the progress label only on every 1000th profile, because each change forces
            ' a repaint.
            If iag / 1000 = Math.Round(iag / 1000) Then
                LblUkN.Text = iag
            End If
        Next
        ' After the loop iag is one past the last index, so the label shows the number of profiles
        ' handled.
        LblUkN.Text = iag
        'Pole tabelárních dat podélných profilů
        ftab = New Object(19, -1) {}
        ' With no matching profile, s is -1 and the array keeps an empty second dimension.
        ReDim Preserve vstup(7, s)

        Dim zapsata
        zapsata = zapsatSoubor(vstup, souborgraftok(0), True, odd, "ALL", souborgraftok(1), souborgraftok(2), Nothing)

        ' A failed write, signalled by zapsatSoubor returning -1, becomes runtime error 75 for the
        ' caller's error handling.
        If zapsata = -1 Then Err.Raise(75)

        ReDim vstup(7, -1)

    End Sub
#End Region
#Region "TABULKOVA DATA FIKTIVNICH PROFILU"
    ''' <summary>
    ''' Writes 12 monthly records per profile to souborgrafprf, but only for prfjev columns whose
    ''' row 13 equals pvsS. Each record carries the month number 1 to 12, its label from rkodymesicu
    ''' and the value from gtab rows 2 to 13.
    ''' </summary>
    Public Sub GrafyOvlivneni()

        'Získání tabulkových dat fiktivních profilů
        Dim gtab = filtrovatPole2d(prfjevag, "1", agrOVL, LblUkN)
        'vyradit neměřené tratě
        gtab = raditPole2d(gtab, "0", "C", "A", LblUkN)
        'pole nastavení výstupních dat - identifikátory výstupu, nastavení tisku (ovlivnění)
        Dim ipstart = 0
        Dim s = -1
        Dim vstup = New Object(7, -1) {}
        Dim ip, iag, im

        For ip = 0 To UBound(gtab, 2)
            ' Unlike PodelneProfilyOvlivneni, the search resumes after the match, so a repeated
            ' profile id in gtab can only match a later prfjev column with the same id.
            For iag = ipstart To UBound(prfjev, 2)
                'vyhledání profilů podle entit
                If prfjev(13, iag) = pvsS AndAlso prfjev(0, iag) = gtab(0, ip) Then
                    For im = 0 To 11
                        s = s + 1
                        'rozšíření pole o další záznamy
                        If s + 11 > UBound(vstup, 2) Then
                            ReDim Preserve vstup(7, s + 1000)
                        End If
                        'vstupní pole pro generování výstupních dat
                        vstup(0, s) = grafMAG
                        vstup(1, s) = gtab(0, ip)
                        vstup(2, s) = typobdR
                        vstup(3, s) = grukOVP
                        vstup(4, s) = im + 1
                        vstup(5, s) = rkodymesicu(im)
                        vstup(6, s) = gtab(im + 2, ip)
                        vstup(7, s) = ""
                    Next    'na následující měsíc
                    ipstart = iag + 1
                    ' Here the progress label shows the prfjev position, refreshed on every 10th
                    ' column.
                    If iag / 10 = Math.Round(iag / 10) Then
                        LblUkN.Text = iag
                    End If
                    Exit For
                End If
            Next
        Next
        LblUkN.Text = iag

        gtab = New Object(-1, -1) {}
        'Pole tabulkových dat fiktivních profilů

        ReDim Preserve vstup(7, s)

        Dim zapsata
        zapsata = zapsatSoubor(vstup, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)

        If zapsata = -1 Then Err.Raise(75)

        ReDim vstup(-1, -1)

    End Sub

    ''' <summary>
    ''' Returns the water level of reservoir nadrzid for a target volume, read from nachar (row 0
    ''' reservoir id, row 1 level, row 2 volume). The target is (stalenadrzeni + objem) * mesic when
    ''' mesic exceeds 12; otherwise it is the value PrutokNaObjem returns for month mesic. The scan
    ''' stops at the first row reaching the target, so rows of one reservoir must be in rising
    ''' volume order.
    ''' </summary>
    Public Function OdecetKotyHladiny(mesic, nadrzid, objem, stalenadrzeni)
        'odečtení výšek hladin z plotovací tabulky stanic
        'mesic - měsíc
        'nadrzid - id nádrže, která je nad daty vynesena
        'objem - objem nádrže
        'stalenadrzeni - počáteční stav hladina v nádrži (hlubinný odtok)
        Dim qpredch As Double = 0
        Dim hpredch As Double = 0
        Dim qnad As Double = 0
        Dim hnad As Double = 0
        Dim kota As Double = 0
        Dim dolniradek As Boolean = False
        Dim akYzadany
        If mesic > 12 Then
            akYzadany = (stalenadrzeni + objem) * mesic 'při letošní hladině (objemech)
        Else
            akYzadany = PrutokNaObjem(stalenadrzeni + objem, 1000, mesic, krok) 'při letošní hladině (objemech)
        End If
        Dim i
        ' Example: with rows of level 100 and volume 10, then level 102 and volume 30, and a
        ' target of 20, the first row is stored as the lower row. The second row stops the loop,
        ' and interpolovat gets 10, 30, 100, 102 and 20. If no row reaches the target, kota keeps
        ' the last level read for that reservoir. With no row for nadrzid it stays 0.
        For i = 0 To UBound(nachar, 2)
            If nachar(0, i) = nadrzid Then
                kota = CDbl(nachar(1, i))
                If CDbl(nachar(2, i)) >= akYzadany Then
                    qnad = CDbl(nachar(2, i))
                    hnad = CDbl(nachar(1, i))
                    ' Interpolates only when a lower row has been read and both level and volume
                    ' differ from it. If the first row already meets the target, its level is taken.
                    If dolniradek And hpredch <> hnad And qpredch <> qnad Then
                        kota = interpolovat(qpredch, qnad, hpredch, hnad, akYzadany, False, False)
                    Else
                        kota = hnad
                    End If
                    Exit For
                Else
                    qpredch = CDbl(nachar(2, i))
                    hpredch = CDbl(nachar(1, i))
                    dolniradek = True
                    qnad = qpredch
                    hnad = hpredch
                End If
            End If
        Next
        OdecetKotyHladiny = kota
    End Function
#End Region
''' <summary>
''' Label changes during the long loops pump pending messages and repaint, so the progress text
''' shows while the work runs on the UI thread.
''' </summary>
Private Sub LblUk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblUk.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub


    Private Sub LblUkN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub LblMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The header label acts as a title bar. Mouse down stores the cursor's offset from the form's
    ''' top-left corner, and mouse moves keep that offset until mouse up.
    ''' </summary>
    Private Sub LblHead_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Keeps the header label showing the form title.
    ''' </summary>
    Private Sub FrmMain_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        LblHead.Text = Me.Text
    End Sub
End Class
