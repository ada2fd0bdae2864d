Option Explicit On

Public Class ClassDataGrids

    ''' <summary>
    ''' Seřadí řádky DataGridView podle sloupců (indexy oddělené ";") s typy C/N/D a směry A/D podle pravidel
    ''' ClassArrays.raditPole2d; nový řádek zůstává na konci. Vrací 0, při chybě -1.
    ''' </summary>
    Public Shared Function raditDataGrid(ByVal dg As DataGridView, ByVal sloupce As String, ByVal typy As String, ByVal smer As String, Optional ByRef ukazatel As Object = Nothing) As Integer
        Try
            ' With AllowUserToAddRows on, the last grid row is the empty new row, so it is left
            ' out of sorting; fewer than two data rows need no reordering.
            Dim radky = dg.Rows.Count - If(dg.AllowUserToAddRows, 1, 0)
            If radky < 2 Then Return 0
            Dim sl = Split(sloupce, ";")
            ' One extra row per record stores the original grid row index, so each sorted entry
            ' can be traced back to its grid row; for sloupce "3;5", rows 0 and 1 hold cell text
            ' and row 2 holds the index.
            Dim pole(UBound(sl) + 1, radky - 1) As Object
            For r = 0 To radky - 1
                For i = 0 To UBound(sl)
                    pole(i, r) = If(dg.Rows(r).Cells(CInt(sl(i))).Value Is Nothing, "", CStr(dg.Rows(r).Cells(CInt(sl(i))).Value))
                Next
                pole(UBound(sl) + 1, r) = r
            Next
            Dim klice = ""
            ' Keys address rows of pole, not grid columns, so "3;5" becomes "0;1".
            For i = 0 To UBound(sl) : klice = klice & If(i > 0, ";", "") & i : Next
            Dim serazeno = ClassArrays.raditPole2d(pole, klice, typy, smer, ukazatel)
            Dim poradi As New Dictionary(Of DataGridViewRow, Integer)
            ' The last row of serazeno gives, for each sorted position r, the original grid row
            ' now placed there.
            For r = 0 To radky - 1 : poradi(dg.Rows(CInt(serazeno(UBound(sl) + 1, r)))) = r : Next
            dg.Sort(New PoradiRadku(poradi))
            Return 0
        Catch
            Return -1
        End Try
    End Function

    Private Class PoradiRadku
        Implements IComparer
        Private ReadOnly poradi As Dictionary(Of DataGridViewRow, Integer)

        Public Sub New(ByVal poradi As Dictionary(Of DataGridViewRow, Integer))
            Me.poradi = poradi
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return poradi(x).CompareTo(poradi(y))
        End Function
    End Class
End Class
