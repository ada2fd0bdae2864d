Option Explicit On
Imports System.Math

Public Class ClassArrays

    Public Shared Function raditPole2d(ByVal pole As System.Array, ByVal sloupce As String, ByVal typy As String, ByVal smer As String, ByRef ukazatel As Object) 'Seznam sloupců, kterose mají řadit podle popisu sloupců
        ' With no sort columns or a single row, the input array itself is returned, not a copy.
        If sloupce = "" Or UBound(pole, 2) = 0 Then Return pole
        'vy = výstupní pole
        'se koeficienty:
        Dim sloup = Split(sloupce, ";") 'jednorozměrné pole, kde budou data o všech řadících sloupcích
        Dim typ = Split(UCase(typy), ";") 'jednorozměrné pole, kde budou stejnou skladbou data o typu dat ve sloupci N, nebo D či C
        Dim smr = Split(UCase(smer), ";")
        Dim sl
        Dim pl
        'se řádky:
        Dim r, p1, p2, zac, r2
        ' přerovnávací sloupec do jednorozměrného pole:
        Dim sloupek(UBound(pole, 2))
        For sl = 0 To UBound(pole, 2) : sloupek(sl) = sl : Next
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        For sl = 0 To UBound(sloup)
            If Not (ukazatel Is Nothing) Then ukazatel.Text = "[s:" & sl & "/" & UBound(sloup) & "]"
            'převod dat ze sloupce do jednorozměrného pole 
            ReDim pl(UBound(sloupek))
            For r = 0 To UBound(pole, 2)
                ' The first dimension holds columns and the second holds rows. Each entry of
                ' sloupce indexes the first dimension.
                If typ(sl) = "N" And IsNumeric(pole(sloup(sl), sloupek(r))) Then
                    pl(r) = CDbl(pole(sloup(sl), sloupek(r)))
                ElseIf typ(sl) = "N" Then
                    ' Non-numeric cells sort before every number when ascending.
                    pl(r) = System.Double.MinValue
                ElseIf typ(sl) = "D" And IsDate(pole(sloup(sl), sloupek(r))) Then
                    pl(r) = CDate(pole(sloup(sl), sloupek(r)))
                ElseIf typ(sl) = "D" Then
                    ' Cells that are not dates sort before every date when ascending.
                    pl(r) = System.DateTime.MinValue
                Else
                    pl(r) = pole(sloup(sl), sloupek(r))
                End If
            Next r
            '---------------------------------
            ' setřídí pole sloupek v rámci tříd daného sloupce
            zac = 0
            Do
                p1 = 0
                For r2 = zac To UBound(sloupek)
                    For p2 = 0 To sl - 1
                        Dim hod1 = pole(sloup(p2), sloupek(r2))
                        Dim hod2 = pole(sloup(p2), sloupek(zac))
                        If typ(p2) = "N" And Not IsNumeric(hod1) Then hod1 = System.Double.MinValue
                        If typ(p2) = "N" And Not IsNumeric(hod2) Then hod2 = System.Double.MinValue
                        If typ(p2) = "D" And Not IsDate(hod1) Then hod1 = System.DateTime.MinValue
                        If typ(p2) = "D" And Not IsDate(hod2) Then hod2 = System.DateTime.MinValue
                        ' Rows belong to the same group only while every earlier sort column
                        ' equals the group's first row. The first column has no earlier columns,
                        ' so its group is every row.
                        If (typ(p2) = "N" AndAlso CDbl(hod1) <> CDbl(hod2)) Or (typ(p2) = "D" AndAlso CDate(hod1) <> CDate(hod2)) Or (typ(p2) = "C" AndAlso hod1 <> hod2) Then GoTo Setridit
                    Next p2
                    p1 = p1 + 1
                Next r2
Setridit:
                ' Sorting the keys together with the row indices keeps pl(r) matched to
                ' sloupek(r). This holds because pl was filled in the current sloupek order.
                Array.Sort(pl, sloupek, zac, p1)
                ' Descending order is the ascending segment reversed, so rows with equal keys also
                ' come out reversed.
                If smr(sl) = "D" Then Array.Reverse(sloupek, zac, p1)
                zac = zac + p1
            Loop While zac < UBound(sloupek)
        Next sl
        '---------------------------------
        'le přerovnat sloupc pole, resp. vytvořit výstupní pole
        Dim vy(UBound(pole, 1), UBound(pole, 2))
        For sl = 0 To UBound(pole, 2)
            For r = 0 To UBound(pole, 1)
                ' Row sl of the output is input row sloupek(sl).
                vy(r, sl) = pole(r, sloupek(sl))
            Next r
        Next sl
        Return vy
    End Function
    ''' <summary>
    ''' Filtrování pole podle sloupce a rozsahu hodnot
    ''' </summary>
    ''' <param name="pole">vstupní pole</param>
    ''' <param name="sloupce">Názvy sloupců, podle kterýchh má být pole filtrováno</param>
    ''' <param name="hodnoty">hodnoty, podle kterých má být pole filtrováno. Věty vyhovující jedné Hodnoty jsou v rámci stejné hodnoty spojeny logickým OR,
    ''' věty vyhovující jedné hodnotě z různých sloupců jsou spojeny logickým AND. v takovém případě je logika taková, že bude filtrováno postupně: 
    ''' věty vyhovující podmínkám v sloupci1 logickým AND podmínkám v sloupci2 atd...</param>
    ''' <param name="ukazatel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function filtrovatPole2d(ByVal pole As System.Array, ByVal sloupce As String, ByVal hodnoty As String, ByRef ukazatel As Object)
        If sloupce = "" Then Return pole
        Dim pva(UBound(pole, 1), UBound(pole, 2))
        ' et is the last filled output row, so -1 means no row has been kept yet.
        Dim et As Object = -1
        Dim ps = Split(sloupce, ";")
        Dim hd = Split(hodnoty, ";")
        Dim fld, vld
        For fld = 0 To UBound(pole, 2)
            For vld = 0 To UBound(ps)
                ' Every listed column must match, so one failed test skips the row. hodnoty needs
                ' at least as many entries as sloupce.
                If hd(vld) = "#NOTNULL#" And CStr(pole(ps(vld), fld)) = "" Then
                    GoTo DalsiRadek
                ElseIf hd(vld) = "#ISNULL#" And CStr(pole(ps(vld), fld)) <> "" Then
                    GoTo DalsiRadek
                ElseIf hd(vld) <> "#NOTNULL#" And hd(vld) <> "#ISNULL#" And CStr(pole(ps(vld), fld)) <> hd(vld) Then 'test shody s logikou AND
                    GoTo DalsiRadek
                End If
            Next vld
            et = et + 1
            For vld = 0 To UBound(pole, 1)
                pva(vld, et) = pole(vld, fld)
            Next vld
DalsiRadek:
            If Not (ukazatel Is Nothing) Then
                ' Progress shows at row 0, at every 100000th row and at the last row.
                If fld / 100000 = Round(fld / 100000) Or fld = UBound(pole, 2) Then ukazatel.Text = "[f:" & fld & "]"
            End If
        Next fld
        ' This cuts off the unused rows after the et + 1 kept ones.
        ReDim Preserve pva(UBound(pva, 1), et)
        Return pva
    End Function
End Class
