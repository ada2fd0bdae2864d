Option Explicit On
Imports System.IO
Imports System.Text

Public Class ClassProgress

    ''' <summary>
    ''' Ukáže postup výpočtu (ukazatel, text, uplynulý čas) a je-li zadán log soubor, připíše do něj řádek.
    ''' Vrací zobrazený text.
    ''' </summary>
    Public Shared Function zpracProgress(ByVal startproc As String, ByVal procento As Double, ByVal text As String, ByVal progressbar As ProgressBar, ByVal label As Label, ByVal timelabel As Label, ByVal logsoubor As String, ByVal starttime As Date, ByVal prgname As String) As String
        Dim zprava As String = text
        If startproc <> "" And startproc <> "0" Then zprava = "[" & startproc & "] " & text
        Try
            If Not (progressbar Is Nothing) Then
                progressbar.Value = Math.Max(progressbar.Minimum, Math.Min(progressbar.Maximum, CInt(Math.Round(procento))))
                progressbar.Refresh()
            End If
            If Not (label Is Nothing) Then
                label.Text = zprava
                label.Refresh()
            End If
            If Not (timelabel Is Nothing) Then
                timelabel.Text = Format(Math.Floor((Now - starttime).TotalSeconds), "0") & " s"
                timelabel.Refresh()
            End If
        Catch
        End Try
        If logsoubor <> "" Then
            Try
                File.AppendAllText(logsoubor, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & prgname & " " & zprava & vbCrLf, ClassIO.kodovani)
            Catch
            End Try
        End If
        Return zprava
    End Function

    ''' <summary>levý okraj okna se středem v pozice, uvnitř pracovní plochy; bez pozice u pravého okraje</summary>
    Public Shared Function progressPositionX(ByVal pozice As Object, ByVal sirka As Integer, ByVal obrazovka As Screen) As Integer
        Dim plocha = obrazovka.WorkingArea
        If Not IsNumeric(pozice) Then Return plocha.Right - sirka
        Return Math.Max(plocha.Left, Math.Min(plocha.Right - sirka, CInt(CDbl(pozice) - sirka / 2)))
    End Function

    ''' <summary>horní okraj okna se středem v pozice, uvnitř pracovní plochy; bez pozice u dolního okraje</summary>
    Public Shared Function progressPositionY(ByVal pozice As Object, ByVal vyska As Integer, ByVal obrazovka As Screen) As Integer
        Dim plocha = obrazovka.WorkingArea
        If Not IsNumeric(pozice) Then Return plocha.Bottom - vyska
        Return Math.Max(plocha.Top, Math.Min(plocha.Bottom - vyska, CInt(CDbl(pozice) - vyska / 2)))
    End Function
End Class
