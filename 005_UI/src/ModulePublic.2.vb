Imports System.IO
Imports DLLTOOLS
Partial Public Module ModulePublic

	'Nová úloha
	Public Sub ulohaNova()
	End Sub

	'Kopie, export, import, kontrola, sestavení a odeslání úlohy
	Public Sub ulohaExpImpCopy(ByVal typ As Object)
	End Sub

	'Přesun úlohy do jiné složky úloh
	Public Sub ulohaMove()
	End Sub

	'Odstranění úlohy
	Public Sub ulohaDel()
	End Sub

	'Aktivace (A) / deaktivace (D) úlohy
	Public Sub ulohaAktivace(ByVal stav As Object, ByVal zavreni As Object)
	End Sub

	'Zobrazení protokolu úlohy
	Public Sub ulohaShowLog()
	End Sub

	'Složka pro sdílená data složky úloh
	Public Sub sdilenaSlozkaVytvorit(ByVal uloziste As Object)
	End Sub

	Public Sub sdilenaSlozkaOdstranit(ByVal uloziste As Object)
	End Sub

	Public Sub sdilenaSlozkaOptimalizovat(ByVal uloziste As Object)
	End Sub

End Module
