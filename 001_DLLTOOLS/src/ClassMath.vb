Option Explicit On

Public Class ClassMath

    ''' <summary>počet dnů v měsíci, indexováno od 0 (leden)</summary>
    Public Shared ReadOnly dnyvmesici() As Integer = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>římské kódy měsíců, indexováno od 0 (leden)</summary>
    Public Shared ReadOnly rkodymesicu() As String = {"I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X", "XI", "XII"}

    ''' <summary>lineární interpolace (a extrapolace) y v bodě x mezi body (x1, y1) a (x2, y2)</summary>
    Public Shared Function interpolovat(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal x As Double, Optional ByVal volba1 As Boolean = False, Optional ByVal volba2 As Boolean = False) As Double
        If x1 = x2 Then Return y1
        Return y1 + (x - x1) * (y2 - y1) / (x2 - x1)
    End Function

    ''' <summary>průtok (m3/s) za krok M/D/H na objem v jednotkách jednotka m3; -1 pro neplatný měsíc</summary>
    Public Shared Function PrutokNaObjem(ByVal prutok As Double, ByVal jednotka As Double, ByVal mesic As Integer, ByVal krok As String) As Double
        Dim sec = sekundKroku(mesic, krok)
        If sec < 0 Then Return -1
        Return prutok * sec / jednotka
    End Function

    ''' <summary>objem v jednotkách jednotka m3 za krok M/D/H na průtok (m3/s); -1 pro neplatný měsíc</summary>
    Public Shared Function ObjemNaPrutok(ByVal objem As Double, ByVal jednotka As Double, ByVal mesic As Integer, ByVal krok As String) As Double
        Dim sec = sekundKroku(mesic, krok)
        If sec < 0 Then Return -1
        Return objem * jednotka / sec
    End Function

    Private Shared Function sekundKroku(ByVal mesic As Integer, ByVal krok As String) As Double
        If UCase(krok) = "D" Then Return 86400
        If UCase(krok) = "H" Then Return 3600
        If mesic < 1 Or mesic > 12 Then Return -1
        Return dnyvmesici(mesic - 1) * 86400.0
    End Function
End Class
