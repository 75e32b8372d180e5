' Stand-in for a desktop opener (xdg-open) on a machine that has none. The program opens Entrez
' links, its HTML reports, the support page and the purchase page through Process.Start; the
' start command puts this on PATH as xdg-open only when no xdg-open is found. It records each
' address it is asked to open, one a line, in the file that BLASTSTATION_OPENED names
' (~/blaststation-opened.txt when unset).
Module Opener
    Sub Main(ByVal args() As String)
        Dim record As String = Environment.GetEnvironmentVariable("BLASTSTATION_OPENED")
        If String.IsNullOrEmpty(record) Then record = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "blaststation-opened.txt")
        IO.File.AppendAllText(record, String.Join(" ", args) & Environment.NewLine)
        Console.WriteLine("opened " & String.Join(" ", args))
    End Sub
End Module
