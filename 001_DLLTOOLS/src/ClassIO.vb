Option Explicit On
Imports System.IO
Imports System.Text

''' <summary>
''' Čtení a zápis datových souborů: první řádek je hlavička, dále jedna věta na řádek, pole oddělená oddělovačem.
''' </summary>
Public Class ClassIO

    ''' <summary>kódování datových souborů: ANSI (Encoding.Default); kde je jím UTF-8 (Mono), bez značky BOM, kterou LineInput nepřeskočí</summary>
    Friend Shared ReadOnly kodovani As Encoding = If(TypeOf Encoding.Default Is UTF8Encoding, New UTF8Encoding(False), Encoding.Default)

    ''' <summary>první řádek souboru, "" když soubor chybí nebo je prázdný</summary>
    Public Shared Function nacistHlavicku(ByVal soubor As String) As String
        ' Any read error gives "", the same as a missing or empty file.
        Try
            If Not File.Exists(soubor) Then Return ""
            Using sr As New StreamReader(soubor, Encoding.Default)
                Dim radek = sr.ReadLine()
                If radek Is Nothing Then Return ""
                Return radek
            End Using
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>pole (sloupec, věta) bez hlavičky; počet sloupců dává hlavicka, chybějící soubor dává prázdné pole</summary>
    Public Shared Function nacistSoubor(ByVal soubor As String, ByVal hlavicka As String, ByVal typy As String, ByVal oddelovac As String, ByVal maxradku As Integer, Optional ByRef ukazatel As Object = Nothing) As Object(,)
        Return nacistSouborF(soubor, hlavicka, typy, oddelovac, maxradku, "", "", ukazatel)
    End Function

    ''' <summary>jako nacistSoubor; filtr "idx:hodnota;idx:hodnota" ponechá jen věty, které splňují všechny podmínky</summary>
    Public Shared Function nacistSouborF(ByVal soubor As String, ByVal hlavicka As String, ByVal typy As String, ByVal oddelovac As String, ByVal maxradku As Integer, ByVal filtr As String, ByVal filtr2 As String, Optional ByRef ukazatel As Object = Nothing) As Object(,)
        ' The bounds are -1 in both dimensions, so UBound on either dimension gives -1 and
        ' callers' loops run zero times.
        Dim prazdne = New Object(-1, -1) {}
        Try
            If Not File.Exists(soubor) Then Return prazdne
            ' The column count comes from the header, not from the data lines; an empty header
            ' gives 0 and so the empty result.
            Dim sloupcu = UBound(rozdelit(hlavicka, oddelovac)) + 1
            Dim podminky As New List(Of String())
            If filtr <> "" Then
                For Each p In Split(filtr, ";")
                    ' The limit of 2 keeps colons inside the value, so "2:a:b" means column 2
                    ' equals "a:b"; a part without a colon is compared against "".
                    If p <> "" Then podminky.Add(Split(p, ":", 2))
                Next
            End If
            Dim vety As New List(Of String())
            Using sr As New StreamReader(soubor, Encoding.Default)
                ' Skips the header line.
                sr.ReadLine()
                Dim radek = sr.ReadLine()
                ' A negative maxradku means no limit; the limit counts kept records, so lines
                ' removed by the filter do not use it up.
                While radek IsNot Nothing And (maxradku < 0 Or vety.Count < maxradku)
                    If radek <> "" Then
                        Dim pole = Split(radek, oddelovac)
                        Dim vyhovuje = True
                        For Each p In podminky
                            Dim idx = CInt(p(0))
                            ' Fields past the end of a short line count as "", and a non-numeric
                            ' index raises an error that ends in the empty result.
                            Dim hodnota = If(idx <= UBound(pole), pole(idx), "")
                            If hodnota <> If(UBound(p) > 0, p(1), "") Then vyhovuje = False
                        Next
                        If vyhovuje Then vety.Add(pole)
                        ' ukazatel is late-bound and only needs a Text property; it is updated
                        ' when the kept count reaches a multiple of 100000.
                        If Not (ukazatel Is Nothing) AndAlso vety.Count Mod 100000 = 0 Then ukazatel.Text = "[r:" & vety.Count & "]"
                    End If
                    radek = sr.ReadLine()
                End While
            End Using
            If vety.Count = 0 Or sloupcu = 0 Then Return prazdne
            ' The result is indexed (column, record); extra fields are dropped and missing ones
            ' are padded with "", so with a 3-column header the line "a;b" gives "a", "b", "".
            Dim vysledek(sloupcu - 1, vety.Count - 1) As Object
            For r = 0 To vety.Count - 1
                For s = 0 To sloupcu - 1
                    vysledek(s, r) = If(s <= UBound(vety(r)), vety(r)(s), "")
                Next
            Next
            Return vysledek
        Catch
            Return prazdne
        End Try
    End Function

    ''' <summary>založí (nebo přepíše) soubor jen s řádkem hlavičky</summary>
    Public Shared Function zapsatHlavicku(ByVal soubor As String, ByVal oddelovac As String, ByVal hlavicka As String) As Integer
        Try
            ' The header is given with ";" and rewritten to use oddelovac.
            File.WriteAllText(soubor, Replace(hlavicka, ";", oddelovac) & vbCrLf, kodovani)
            Return 0
        Catch
            Return -1
        End Try
    End Function

    ''' <summary>zapíše pole (sloupec, věta) jako řádky; pridat = připojit k souboru. Vrací počet zapsaných vět, -1 při chybě.</summary>
    Public Shared Function zapsatSoubor(ByVal pole As System.Array, ByVal soubor As String, ByVal pridat As Boolean, ByVal oddelovac As String, ByVal sloupce As String, ByVal hlavicka As String, ByVal typy As String, Optional ByRef ukazatel As Object = Nothing) As Integer
        Try
            ' A header is written only when the file is created or overwritten, never when
            ' appending to an existing file.
            Dim novy = Not pridat Or Not File.Exists(soubor)
            Using sw As New StreamWriter(soubor, Not novy, kodovani)
                If novy Then sw.Write(Replace(hlavicka, ";", oddelovac) & vbCrLf)
                Dim sl As New List(Of Integer)
                ' Otherwise sloupce lists first-dimension indices separated by ";", which choose
                ' and order the written columns.
                If sloupce = "ALL" Or sloupce = "" Then
                    For s = 0 To UBound(pole, 1) : sl.Add(s) : Next
                Else
                    For Each s In Split(sloupce, ";") : sl.Add(CInt(s)) : Next
                End If
                For r = 0 To UBound(pole, 2)
                    Dim radek As New StringBuilder
                    For i = 0 To sl.Count - 1
                        If i > 0 Then radek.Append(oddelovac)
                        radek.Append(CStr(pole(sl(i), r)))
                    Next
                    sw.Write(radek.ToString & vbCrLf)
                    ' Progress shows at the first row and every 100000 rows after it.
                    If Not (ukazatel Is Nothing) AndAlso r Mod 100000 = 0 Then ukazatel.Text = "[w:" & r & "]"
                Next
            End Using
            ' The count covers every record in pole, whichever columns were chosen; an empty array
            ' gives 0 and, for a new file, a file holding just the header.
            Return UBound(pole, 2) + 1
        Catch
            Return -1
        End Try
    End Function

    Private Shared Function rozdelit(ByVal seznam As String, ByVal oddelovac As String) As String()
        ' Splitting "" would give one empty element, so an empty array is returned instead, which
        ' makes the column count 0.
        If seznam = "" Then Return New String() {}
        ' The separator is normalized to ";", so "A|B" with "|" splits into 2 names; semicolons
        ' already in the text also split.
        If oddelovac <> ";" Then seznam = Replace(seznam, oddelovac, ";")
        Return Split(seznam, ";")
    End Function
End Class
