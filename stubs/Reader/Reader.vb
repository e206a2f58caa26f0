' Stand-in for the PDF reader that Help -> Manual starts: it shows nothing, and records the
' document it was asked to open, one line each time, in READER.TXT in the folder it runs from
' (the display's run folder).
Public Module Reader

    Public Sub Main(ByVal Args() As String)
        System.IO.File.AppendAllText("READER.TXT", String.Join(" ", Args) & System.Environment.NewLine)
    End Sub

End Module
