' Stand-in for Superscription.exe, the outside updater that Form1 downloads from the update
' server and starts before it exits. It does no update: it only records that it ran, in
' Superscription.log in the current folder.
Module Superscription
    Sub Main()
        IO.File.AppendAllText("Superscription.log", DateTime.Now.ToString("s") & " ran" & vbLf)
    End Sub
End Module
