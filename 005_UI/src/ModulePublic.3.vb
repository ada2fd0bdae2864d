Imports System.IO
Imports DLLTOOLS
Partial Public Module ModulePublic

	'Provedení výpočtu úlohy (spuštění programů dle ULOHARUN)
	Public Function provedeniVypoctu(ByVal programy As Object, ByVal stavvystup As Object, ByVal poradi As Object, ByVal pocet As Object, ByVal stredx As Object, ByVal stredy As Object, ByVal obrazovka As Object) As Object
		provedeniVypoctu = "OK"
	End Function

	'Spuštění editoru dat úlohy (dle ULOHAEDIT)
	Public Sub editor(ByVal editorprg As Object, ByVal stavvystup As Object, ByVal zprava As Object)
	End Sub

	'Nápověda (dle ULOHAHELP)
	Public Sub napoveda(ByVal cil As Object)
	End Sub

	'Výpis datového modelu do FrmViewHtml
	Public Sub vypisDatovehoModelu()
	End Sub

End Module
