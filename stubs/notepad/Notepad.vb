' A stand-in for Windows Notepad, which this machine lacks: instead of opening a window, it writes
' the text of the file that it is given to standard output. Like Notepad, it takes the whole
' command line as the file's name.
Module Notepad
    Sub Main(ByVal args() As String)
        Console.Write(System.IO.File.ReadAllText(String.Join(" ", args), System.Text.Encoding.GetEncoding(932)))
    End Sub
End Module
