' STAND-IN for the user's mail client, to which the UI hands a task to send (menu Úloha - Odeslat e-mailem): on
' Windows the mail program of the system, opened with a new message and the task's archive as its attachment.
' There is no mail client on these machines: this class only writes what it is handed (subject, text,
' attachment) into the file "<attachment>.mail.txt" beside the attachment. It sends nothing.
Public Class PostovniKlient
    Public Shared Sub novaZprava(predmet As String, text As String, priloha As String)
        IO.File.WriteAllLines(priloha & ".mail.txt", {"SUBJECT#" & predmet, "BODY#" & text, "ATTACHMENT#" & priloha})
    End Sub
End Class
