' Runs BackupMySql.exe end to end under mono from a folder of its own. The test seeds one known
' row in each of the lc and tmp databases and writes the two settings files the program reads
' beside itself. It then checks three results: today's dated folder holds a dump of each database,
' dated backups older than the kept days are gone with their archives, and the 7z archive lists
' both dumps. The run shares the live databases, so the seeded rows are deleted before they are
' inserted and again at the end.
Imports System.IO
Imports Xunit

Public Class BackupMySqlTests

    ' Runs a copy of the built BackupMySql.exe (with the stand-ins beside it) in a folder of its own.
    <Fact>
    Public Sub DumpsArchivesAndPrunesOldBackups()
        ' Each seeded row is deleted first so a rerun after a failed run does not collide with its
        ' own leftovers; the ids BK1 and BK2 are then looked for in the dumps.
        Sql("lc", "delete from acc_vouchermain where id='BK1'")
        Sql("lc", "insert into acc_vouchermain(id) values('BK1')")
        Sql("tmp", "delete from b20tmp where usr='bk'")
        Sql("tmp", "insert into b20tmp(usr,id) values('bk','BK2')")
        Dim root = Path.Combine(Path.GetTempPath(), "bk" & Guid.NewGuid().ToString("N"))
        Dim app = Path.Combine(root, "app"), dest = Path.Combine(root, "dest"), temp = Path.Combine(root, "temp")
        Directory.CreateDirectory(app)
        Directory.CreateDirectory(temp)
        ' mysqldump.exe and 7z.exe sit beside BackupMySql.exe because the program runs them from
        ' its own folder.
        For Each f In {"BackupMySql.exe", "mysqldump.exe", "7z.exe", "7z.dll", "mysql.exe"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(app, f))
        Next
        ' The three lines are the host, 7 and the destination folder. With 7, the folder dated 8
        ' days back is expected to go and the one dated 3 days back to stay.
        File.WriteAllText(Path.Combine(app, "backuphost.txt"), "localhost" & vbCrLf & "7" & vbCrLf & dest)
        File.WriteAllText(Path.Combine(app, "backupdb.txt"), "lc" & vbCrLf & "tmp" & vbCrLf)
        Dim old = Path.Combine(dest, Format(Now.AddDays(-8), "yyyyMMdd")), kept = Path.Combine(dest, Format(Now.AddDays(-3), "yyyyMMdd"))
        For Each d In {old, kept}
            Directory.CreateDirectory(d)
            ' An empty first volume is written beside each dated folder, so pruning can be checked
            ' for the folder and its archive together.
            File.WriteAllText(d & ".7z.001", "")
        Next

        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(app, "BackupMySql.exe") & """") With {.UseShellExecute = False}
        ' TMPDIR gives the child process a temp folder inside root, so Directory.Delete at the end
        ' removes everything the run left behind.
        info.EnvironmentVariables("TMPDIR") = temp
        ' MONO_IOMAP=all lets Mono map Windows-style paths, with backslashes and any letter case,
        ' onto the file system.
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p = Process.Start(info)
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)

        Dim today = Path.Combine(dest, Format(Now, "yyyyMMdd"))
        Dim lc = File.ReadAllText(Path.Combine(today, "lc.sql")), tmp = File.ReadAllText(Path.Combine(today, "tmp.sql"))
        Assert.Contains("CREATE TABLE `acc_vouchermain`", lc)
        Assert.Contains("'BK1'", lc)
        Assert.Contains("CREATE TABLE `b20tmp`", tmp)
        Assert.Contains("'BK2'", tmp)
        Assert.False(Directory.Exists(old) OrElse File.Exists(old & ".7z.001"))
        Assert.True(Directory.Exists(kept) AndAlso File.Exists(kept & ".7z.001"))

        ' 7z runs without being waited for: wait until its archive lists both dumps.
        Dim list = ""
        ' Polls for up to 60 × 500 ms = 30 s. The loop stops early once tmp.sql is listed, since
        ' the archive may still be growing when the file first appears.
        For i = 1 To 60
            If File.Exists(today & ".7z.001") Then
                ' "l -ba" makes 7z list the archive's entries without headers, so the output holds
                ' just the file lines.
                Dim z = Process.Start(New ProcessStartInfo("7z", "l -ba """ & today & ".7z.001""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                list = z.StandardOutput.ReadToEnd()
                z.WaitForExit()
                If list.Contains("tmp.sql") Then Exit For
            End If
            Threading.Thread.Sleep(500)
        Next
        Assert.Contains("lc.sql", list)
        Assert.Contains("tmp.sql", list)
        Sql("lc", "delete from acc_vouchermain where id='BK1'")
        Sql("tmp", "delete from b20tmp where usr='bk'")
        Directory.Delete(root, True)
    End Sub
End Class
