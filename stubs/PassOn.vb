' Stand-in for the Windows programs mysqldump.exe and 7-Zip's 7z.exe that part 001 runs (built as
' stubs/mysqldump and stubs/7z): hands its arguments on to Debian's program of the same name
' (mysqldump from mariadb-client, 7z from p7zip-full), whose output goes to this program's own.
Module PassOn

    Function Main(args As String()) As Integer
        Dim name = Reflection.Assembly.GetEntryAssembly().GetName().Name
        Dim p = Process.Start(New ProcessStartInfo(name, String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False})
        p.WaitForExit()
        Return p.ExitCode
    End Function
End Module
