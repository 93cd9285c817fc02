' Runs UpdateQuery.exe in a separate process and checks the row it writes. The executable and
' every dll are copied to a temp folder, and an lc.ini there puts the server and a company profile
' ahead of this machine's settings. The test then waits for the process to exit and reads
' cus_update by the unique ename. Every profile field, the machine name, an address of this
' machine and the date and time of the run are checked.
Imports System.IO
Imports Xunit

Public Class UpdateQueryTests

    <Fact>
    Public Sub UploadsProfileToTheNamedServerAndEnds()
        ' UpdateQuery.exe in a folder of its own, with a profile in front of this machine's settings.
        Dim here = AppDomain.CurrentDomain.BaseDirectory
        Dim dir = Path.Combine(Path.GetTempPath(), "UpdateQueryTest")
        Directory.CreateDirectory(dir)
        ' Copying with overwrite lets a rerun reuse the same folder.
        For Each f In Directory.GetFiles(here, "*.dll").Concat({Path.Combine(here, "UpdateQuery.exe")})
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)), True)
        Next
        ' Hours to milliseconds of the current time make the ename, and so the row found below,
        ' belong to this run.
        Dim ename = "T" & Format(Now, "HHmmssfff")
        ' The apostrophe in the name and the backslash in the address check that both are stored
        ' exactly as written.
        File.WriteAllText(Path.Combine(dir, "lc.ini"), String.Join(vbNewLine,
            "lichenip=" & LCDLL.Class1.TXTRead(LCDLL.Class1.SettingsFile(), "server"),
            "myname=O'Neil Co.", "myename=" & ename, "mypscd=12345678", "mytel=02-1111", "myfax=02-2222",
            "myboss=王大明", "myaddr=1 Main St.\Rm 2", File.ReadAllText(LCDLL.Class1.SettingsFile())))
        Dim before = LCDLL.Class1.SysTim(6)
        Using p = Process.Start(New ProcessStartInfo("mono", "UpdateQuery.exe") With {.WorkingDirectory = dir, .UseShellExecute = False})
            ' Waits at most 30 seconds, and kills the process when it has not ended so that it
            ' does not outlive the test.
            Dim ended = p.WaitForExit(30000)
            If Not ended Then p.Kill()
            Assert.True(ended, "UpdateQuery did not end")
        End Using
        Dim rows = Sql("lc", "select * from cus_update where ename=@p0", ename)
        Assert.Equal(1, rows.Rows.Count)
        Dim r = rows.Rows(0)
        Assert.Equal({"O'Neil Co.", "12345678", "02-1111", "02-2222", "王大明", "1 Main St.\Rm 2", Environment.MachineName, LCDLL.Class1.SysDat()},
                     {r("name"), r("pscd"), r("tel"), r("fax"), r("boss"), r("addr"), r("computername"), r("modifydat")})
        Dim addresses = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().SelectMany(
            Function(n) n.GetIPProperties().UnicastAddresses.Select(Function(a) a.Address.ToString()))
        Assert.Contains(CStr(r("ip")), addresses)
        ' The stored time must fall between the times read before and after the run.
        Assert.InRange(CStr(r("modifytim")), before, LCDLL.Class1.SysTim(6))
    End Sub
End Class
