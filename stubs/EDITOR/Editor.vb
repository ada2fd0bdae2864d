' STAND-IN for the data editors that the UI starts on a file of the task (menu of ULOHAEDIT lines in prg.cfg): on
' Windows a spreadsheet (xls/xlsm) or the WebMap map editor (wm3). Neither can be had on these machines: this program
' only records the file it was given, appending "FILE#<file>" to "<file>.editor.txt", and ends. It edits nothing.
Module Editor
    Sub Main(ByVal args() As String)
        IO.File.AppendAllText(args(0) & ".editor.txt", "FILE#" & args(0) & vbCrLf)
    End Sub
End Module
