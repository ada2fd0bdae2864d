Imports System.Windows.Forms
Imports UI

' UI: hlavní okno v procesu testů (pod Xvfb), jeho obslužné procedury a soubory, které zapisuje.
<Collection("UI")>
Public Class UiTests

    <Fact>
    Public Sub Start_KonfiguraceDodanehoPrgCfgDavaMenuAPopisy()
        Dim d = UiPripravit()
        Hlavni.Show()
        Try
            Assert.Equal("VS", sestaveni)
            Assert.Equal({"SESTAVENI#VS"}, Hlavni.MenuSestaveni.DropDownItems.Cast(Of ToolStripItem).Select(Function(p) CStr(p.Tag)))
            Assert.Equal({"HELP#prgsimul.pdf", "HELP#ZENRAFEN.pdf", "HELP#licence.pdf", Nothing}, Hlavni.MenuNap.DropDownItems.Cast(Of ToolStripItem).Select(Function(p) p.Tag))
            Assert.Equal("Nazev ulohy", Hlavni.LblUlohaT1.Text)
            Assert.Equal("Text 4", Hlavni.LblUlohaT4.Text)
            Assert.False(Hlavni.MenuAdmin.Visible)
            Assert.Equal(adresardata, Hlavni.LstUloziste.SelectedItems(0).Text)
            Assert.Contains("UISTARTDLG#Y", File.ReadAllLines(souboruicfg))
        Finally
            UiZavrit()
        End Try
    End Sub
End Class
