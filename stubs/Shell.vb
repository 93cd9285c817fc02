' Stand-in for Visual Basic's Shell in part 001 (compiled into BackupMySql, where it is found before
' Microsoft.VisualBasic.Interaction.Shell): Mono's Shell cannot run a .bat, as there is no Windows
' command interpreter here. A .bat's lines ("program" arguments > "file") run in turn as the
' interpreter would run them; any other command line runs as Shell would. Backslashes are path
' separators, a .exe (a .NET stand-in here) runs under mono, and Wait and Timeout are kept.
Imports System.IO
Imports System.Text.RegularExpressions

Module ShellStandIn

    Public Function Shell(PathName As String, Optional Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional Wait As Boolean = False, Optional Timeout As Integer = -1) As Integer
        Dim line = PathName.Replace("\", "/")
        Dim program = Parse(line).Groups(1).Value.Trim(""""c)
        If program.EndsWith(".bat", StringComparison.OrdinalIgnoreCase) Then
            Dim lines = File.ReadAllLines(program, Text.Encoding.Default)
            Dim t As New Threading.Thread(Sub()
                                              For Each l In lines
                                                  If l.Trim() <> "" Then Run(l.Replace("\", "/")).WaitForExit()
                                              Next
                                          End Sub)
            t.Start()
            If Wait Then t.Join(Timeout)
            Return 0
        End If
        Dim p = Run(line)
        Return If(Wait AndAlso p.WaitForExit(Timeout), 0, p.Id)
    End Function

    ' Program (quoted or not), its arguments, and an optional "> file" at the end.
    Private Function Parse(line As String) As Match
        Return Regex.Match(line, "^\s*(""[^""]*""|\S+)\s*(.*?)(?:\s*>\s*(""[^""]*""|\S+))?\s*$")
    End Function

    Private Function Run(line As String) As Process
        Dim m = Parse(line)
        Dim program = m.Groups(1).Value.Trim(""""c)
        Dim info As New ProcessStartInfo(program, m.Groups(2).Value) With {.UseShellExecute = False}
        If program.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
            info.FileName = "mono"
            info.Arguments = """" & program & """ " & m.Groups(2).Value
        End If
        Dim target = m.Groups(3).Value.Trim(""""c)
        info.RedirectStandardOutput = target <> ""
        Dim p = Process.Start(info)
        If target <> "" Then
            Using f = File.Create(target)
                p.StandardOutput.BaseStream.CopyTo(f)
            End Using
        End If
        Return p
    End Function
End Module
