Imports DLLTOOLS

Public Class DllToolsTests

    ' pole (sloupec, věta)
    Private Shared Function Pole(ParamArray vety()() As Object) As Object(,)
        ' Cells are stored as (column, row), and the size comes from the first row, so every row
        ' must be at least that long.
        Dim p(UBound(vety(0)), UBound(vety)) As Object
        For r = 0 To UBound(vety)
            For s = 0 To UBound(vety(0)) : p(s, r) = vety(r)(s) : Next
        Next
        Return p
    End Function

    Private Shared Function Sloupec(p As Object(,), s As Integer) As String
        Dim v As New List(Of String)
        ' Joins column s of every row with commas, so a whole sorted or filtered column can be
        ' compared as one string.
        For r = 0 To UBound(p, 2) : v.Add(CStr(p(s, r))) : Next
        Return String.Join(",", v)
    End Function

    <Fact>
    Public Sub RaditPole2d_SeradiPodleVicSloupcuTypuASmeru()
        Dim p = Pole({"b", "10", "2020-01-05"}, {"a", "9", "2020-01-01"}, {"b", "x", "2020-01-03"}, {"a", "11", "2020-01-02"})
        ' C vzestupně, pak N sestupně: nečíselné hodnoty jsou nejmenší, proto jdou sestupně na konec skupiny
        Dim v = ClassArrays.raditPole2d(p, "0;1", "C;N", "A;D", Nothing)
        Assert.Equal("a,a,b,b", Sloupec(v, 0))
        Assert.Equal("11,9,10,x", Sloupec(v, 1))
        ' D vzestupně
        v = ClassArrays.raditPole2d(p, "2", "D", "A", Nothing)
        Assert.Equal("a,a,b,b", Sloupec(v, 0))
        ' Date order is 01-01 (9), 01-02 (11), 01-03 (x), 01-05 (10).
        Assert.Equal("9,11,x,10", Sloupec(v, 1))
        ' D s prázdnou buňkou, pak N: buňka, která není datum, je nejmenší
        p(2, 2) = ""
        v = ClassArrays.raditPole2d(p, "2;1", "D;N", "A;A", Nothing)
        ' Blanking p(2,2) removes the date of the row holding "x", so that row sorts first,
        ' followed by 9, 11 and 10 in date order.
        Assert.Equal("x,9,11,10", Sloupec(v, 1))
    End Sub

    <Fact>
    Public Sub FiltrovatPole2d_HodnotyNullANotNull()
        Dim p = Pole({"a", "1"}, {"b", ""}, {"a", "3"})
        ' Rows 0 and 2 have "a" in column 0, so column 1 gives "1,3".
        Assert.Equal("1,3", Sloupec(ClassArrays.filtrovatPole2d(p, "0", "a", Nothing), 1))
        Assert.Equal("b", Sloupec(ClassArrays.filtrovatPole2d(p, "1", "#ISNULL#", Nothing), 0))
        Assert.Equal("a,a", Sloupec(ClassArrays.filtrovatPole2d(p, "1", "#NOTNULL#", Nothing), 0))
        ' Rows 0 and 2 match "a" but no row also has "2", so the empty result shows that both
        ' conditions must hold.
        Assert.Equal(-1, UBound(ClassArrays.filtrovatPole2d(p, "0;1", "a;2", Nothing), 2))
    End Sub
End Class
