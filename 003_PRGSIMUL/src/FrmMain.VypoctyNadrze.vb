' Reservoir calculations that convert between flow-form amounts, volumes, water levels and surface
' areas. They scan the shared tables nachar (per row: reservoir id, level, volume, area), kkvpdat
' (id, level, flow) and naoshl (id, level band, allowed drop) and interpolate between the two rows
' that bracket the input. Flow and volume are converted through ClassMath using the month and the
' step code krok, so every caller must use the same step convention.
' VypocetOmezeniZdrojeZOmezeniPoklesuHladin chains the level lookup and the level-to-volume lookup
' to turn an allowed drop in level into a limit.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Turns an evaporation depth mm into a rate spread over the month's seconds, using the surface
    ''' area read from nachar at the reservoir's total volume.
    ''' </summary>
    Public Function VypocetVyparu(ByVal mm, ByVal mesic, ByVal nadrzid, ByVal objem, ByVal stalenadrzeni)
        Dim objem2 As Double = 0
        Dim plocha2 As Double = 0
        Dim objem1 As Double = 0
        Dim plocha1 As Double = 0
        ' The total volume is the permanent storage plus the given amount, both converted from
        ' flow form for this month and step.
        Dim objemprumu = ClassMath.PrutokNaObjem(stalenadrzeni, 1000, mesic, krok) + ClassMath.PrutokNaObjem(objem, 1000, mesic, krok)

        ' The scan expects each reservoir's rows in ascending volume order. The first row at or
        ' above the target ends the scan, and the rows below it keep moving the lower point up.
        For mj = 0 To UBound(nachar, 2)
            If nachar(0, mj) = nadrzid Then
                If nachar(2, mj) >= objemprumu Then
                    objem2 = nachar(2, mj)
                    plocha2 = nachar(3, mj)
                    Exit For
                Else
                    objem1 = nachar(2, mj)
                    plocha1 = nachar(3, mj)
                    objem2 = objem1
                    plocha2 = plocha1
                End If
            End If
        Next
        ' If the very first row already reaches the target, the lower point stays at volume 0 and
        ' area 0. If no row reaches it, both points are the last row.
        Dim plochaprumu = ClassMath.interpolovat(objem1, objem2, plocha1, plocha2, objemprumu, 0, 0)
        ' For example, mm = 50 over a 30-day month gives 0.05 * area * 10000 / 2592000.
        Return mm / 1000 * plochaprumu * 10000 / (ClassMath.dnyvmesici(mesic - 1) * 24 * 3600)
    End Function
    Public Function VypocetKotyHladiny(ByVal mesic, ByVal nadrzid, ByVal objem, ByVal stalenadrzeni)
        Dim obj1 As Double = 0
        Dim kotaobj1 As Double = 0
        Dim obj2 As Double = 0
        Dim kotaobj2 As Double = 0
        Dim kotahl As Double = 0
        Dim dolniradek As Boolean = False
        Dim objemprumu = ClassMath.PrutokNaObjem(stalenadrzeni, 1000, mesic, krok) + ClassMath.PrutokNaObjem(objem, 1000, mesic, krok)

        For mj = 0 To UBound(nachar, 2)
            If nachar(0, mj) = nadrzid Then
                ' The level is updated on every matching row, so a target above the table returns
                ' the top row's level, and a reservoir with no rows returns 0.
                kotahl = nachar(1, mj)
                If nachar(2, mj) >= objemprumu Then
                    obj2 = nachar(2, mj)
                    kotaobj2 = nachar(1, mj)

                    ' The row's own level is taken when no lower row has been read, as at the first
                    ' row, or when it matches the lower point in level or volume.
                    If dolniradek And kotaobj1 <> kotaobj2 And obj1 <> obj2 Then
                        kotahl = ClassMath.interpolovat(obj1, obj2, kotaobj1, kotaobj2, objemprumu, 0, 0)
                    Else
                        kotahl = kotaobj2
                    End If
                    Exit For
                Else
                    obj1 = nachar(2, mj)
                    kotaobj1 = nachar(1, mj)
                    dolniradek = True
                    obj2 = obj1
                    kotaobj2 = kotaobj1
                End If
            End If
        Next
        Return kotahl
    End Function
    Public Function VypocetObjemuZKoty(ByVal mesic, ByVal nadrzid, ByVal kota, ByVal stalenadrzenitism3)
        ' Returns -1 for a month outside 1..12, and 0 for a level of zero.
        If mesic < 1 Or mesic > 12 Or Not IsNumeric(mesic) Then
            Return -1
        End If
        If kota = 0 Or Not IsNumeric(kota) Then
            VypocetObjemuZKoty = 0
            Exit Function
        End If

        Dim objem1 As Double = 0
        Dim kotaobjem1 As Double = 0
        Dim objem2 As Double = 0
        Dim kotaobjem2 As Double = 0
        Dim objemvystup As Double = 0
        Dim dolniradek As Boolean = False

        For mj = 0 To UBound(nachar, 2)
            If nachar(0, mj) = nadrzid Then

                ' Each row's volume is kept as it is read, so a level above the table yields the
                ' top row's volume.
                objemvystup = nachar(2, mj)

                If nachar(1, mj) >= kota Then
                    objem2 = nachar(2, mj)
                    kotaobjem2 = nachar(1, mj)

                    If dolniradek And kotaobjem1 <> kotaobjem2 And objem1 <> objem2 Then
                        objemvystup = ClassMath.interpolovat(kotaobjem1, kotaobjem2, objem1, objem2, kota, 0, 0)
                    Else
                        objemvystup = objem2
                    End If
                    Exit For
                Else
                    objem1 = nachar(2, mj)
                    kotaobjem1 = nachar(1, mj)
                    dolniradek = True
                    objem2 = objem1
                    kotaobjem2 = kotaobjem1
                End If
            End If
        Next
        ' The permanent-storage volume is removed before converting back to flow form, which makes
        ' this the reverse of the volume that VypocetKotyHladiny builds from its inputs.
        VypocetObjemuZKoty = ClassMath.ObjemNaPrutok(objemvystup - stalenadrzenitism3, 1000, mesic, krok)
    End Function
    Public Function VypocetPrutokuZKonzumpcniKrivky(ByVal kkrivkaid, ByVal kota)
        If Not IsNumeric(kota) Then
            VypocetPrutokuZKonzumpcniKrivky = -1
            Exit Function
        End If

        ' A level of -1 marks that no row has been read yet, so the first matching row fills both
        ' bracketing points.
        Dim kota1 As Double = -1
        Dim prutok1 As Double = 0
        Dim kota2 As Double = 0
        Dim prutok2 As Double = 0
        Dim prutokvystup As Double = 0

        ' -1 is returned when no row of this curve reaches the level.
        prutokvystup = -1

        For mj = 0 To UBound(kkvpdat, 2)

            If kkvpdat(0, mj) = kkrivkaid Then
                If kota1 = -1 Then
                    kota1 = kkvpdat(1, mj)
                    prutok1 = kkvpdat(2, mj)
                End If

                kota2 = kkvpdat(1, mj)
                prutok2 = kkvpdat(2, mj)

                If kota2 >= kota Then
                    If kota1 <> kota2 And prutok2 <> prutok1 Then
                        prutokvystup = ClassMath.interpolovat(kota1, kota2, prutok1, prutok2, kota, 0, 0)
                    Else
                        prutokvystup = prutok2
                    End If
                    Exit For
                Else
                    kota1 = kota2
                    prutok1 = prutok2
                End If
            End If

        Next
        VypocetPrutokuZKonzumpcniKrivky = prutokvystup
    End Function
    Public Function VypocetOmezeniZdrojeZOmezeniPoklesuHladin(ByVal nadrzid, ByVal objemaktualni, ByVal objemnazacatkukroku, ByVal mesic, ByVal stalenadrzeni)
        Dim povolenypokles As Double = -1
        Dim stalenadrzenitism3 = ClassMath.PrutokNaObjem(stalenadrzeni, 1000, mesic, krok)
        Dim kotahladinyzacatkukroku = VypocetKotyHladiny(mesic, nadrzid, objemnazacatkukroku, stalenadrzeni)

        For mj = 0 To UBound(naoshl, 2)
            ' The first band containing the level at the start of the step decides the allowed
            ' drop.
            If naoshl(0, mj) = nadrzid And kotahladinyzacatkukroku >= naoshl(1, mj) And kotahladinyzacatkukroku <= naoshl(2, mj) Then

                ' The stored drop is per day: 0.3 becomes 0.0125 for step "H", or 9.3 in a 31-day
                ' month.
                If krok = "H" Then
                    povolenypokles = naoshl(3, mj) / 24
                ElseIf krok = "D" Then
                    povolenypokles = naoshl(3, mj)
                Else
                    povolenypokles = naoshl(3, mj) * ClassMath.dnyvmesici(mesic - 1)
                End If

                Exit For
            End If
        Next

        If povolenypokles <> -1 Then
            Dim kotahladinykonecrozdilu = kotahladinyzacatkukroku - povolenypokles
            Dim objemkonecrozdilu = VypocetObjemuZKoty(mesic, nadrzid, kotahladinykonecrozdilu, stalenadrzenitism3)
            ' Gives how far the current amount is above the amount at the lowest allowed level, in
            ' the flow form that VypocetObjemuZKoty returns.
            Return objemaktualni - objemkonecrozdilu
        End If

        ' -1 means no band covers the starting level, so no limit applies.
        Return -1

    End Function


End Class
