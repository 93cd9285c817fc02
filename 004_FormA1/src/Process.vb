''' <summary>
''' Stands in for System.Diagnostics.Process.Start(address) in this part, where it is found first:
''' Mono finds the desktop's URL handler (xdg-open) for an address but gives up without running it
''' ("Cannot find the specified file"). This hands the address to xdg-open as shell execution would.
''' </summary>
Public Class Process
    Public Shared Function Start(ByVal address As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & address & """") With {.UseShellExecute = False})
    End Function
End Class
