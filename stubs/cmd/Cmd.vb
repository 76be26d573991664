' A stand-in for Windows' command interpreter cmd.exe, which this machine lacks. It runs
' "cmd /c FILE" for the batch files that CreateCFG writes: "cd /d DIR\" changes the current folder,
' and any other line runs PROGRAM.exe from the current folder with its quoted arguments, "%%"
' read as "%". It returns the last program's exit code.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Module Cmd
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 OrElse args(0).ToLower() <> "/c" Then
            Console.Error.WriteLine("usage: cmd /c FILE")
            Return 1
        End If
        Dim code As Integer = 0
        For Each line As String In File.ReadAllLines(args(1), Encoding.GetEncoding(932))
            line = line.Trim()
            If line.StartsWith("cd ", StringComparison.OrdinalIgnoreCase) Then
                Directory.SetCurrentDirectory(Regex.Replace(line.Substring(3), "^\s*/d\s", "", RegexOptions.IgnoreCase).Trim().TrimEnd("\"c))
            ElseIf line <> "" Then
                Dim words As New List(Of String)
                For Each m As Match In Regex.Matches(line.Replace("%%", "%"), """([^""]*)""|(\S+)")
                    words.Add(m.Groups(1).Value & m.Groups(2).Value)
                Next
                Using p As New Process
                    p.StartInfo.FileName = Path.Combine(Directory.GetCurrentDirectory(), words(0) & ".exe")
                    p.StartInfo.Arguments = String.Join(" ", words.Skip(1).Select(Function(w) """" & w & """"))
                    p.StartInfo.UseShellExecute = False
                    p.Start()
                    p.WaitForExit()
                    code = p.ExitCode
                End Using
            End If
        Next
        Return code
    End Function
End Module
