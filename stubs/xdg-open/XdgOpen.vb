' Stand-in for xdg-open, the desktop's URL handler, to which Mono's Process.Start hands an address
' (http://, https://, mailto:) when it finds no program of that name. There is no desktop here: it
' writes the address it was given down, a line each, in xdg-open.txt beside itself.
Module XdgOpen

    Function Main(ByVal args As String()) As Integer
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "xdg-open.txt"), String.Join(" ", args) & vbLf)
        Return 0
    End Function
End Module
