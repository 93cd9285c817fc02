''' <summary>
''' Dumps each MySQL database listed in backupdb.txt into a folder named for today's date, archives
''' that folder with 7z, then deletes older dated folders and archives. Main reads host, retention
''' days and destination from the first three lines of backuphost.txt, both files sitting beside the
''' executable. CopyMySQLexeFile must run before the dumps, because the batch script and the archive
''' step start mysqldump and 7z from the temp directory.
''' </summary>
Module Module1

   Sub Main()

      Dim TempBat As String = My.Computer.FileSystem.GetTempFileName() + ".bat"


      ' Year, month and day digits, so dated folder and archive names sort chronologically.
      Dim Fecha As String = Format(Now, "yyyyMMdd")

      Dim rutaexe As String = My.Application.Info.DirectoryPath

      ' Lines are split on CRLF only, so files with bare LF line endings come through as a single
      ' line.
      Dim vectorlineas As String() = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath + "\backuphost.txt", System.Text.Encoding.UTF8), vbCrLf)

      Dim host As String = vectorlineas(0)
      Dim retention As Integer = Int(vectorlineas(1))
      Dim destino As String = vectorlineas(2)

      Dim vectordbs As String() = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath + "\backupdb.txt", System.Text.Encoding.UTF8), vbCrLf)

      ' A destination of "." means the executable's own folder.
      If destino = "." Then
         destino = My.Application.Info.DirectoryPath
      End If

      Dim db As String

      CopyMySQLexeFile()

      If Not My.Computer.FileSystem.DirectoryExists(destino + "\" + Fecha) Then
         My.Computer.FileSystem.CreateDirectory(destino + "\" + Fecha)
      End If


      For i As Integer = 0 To vectordbs.GetUpperBound(0)


         ' Appending "" turns a missing entry into an empty string, and trimming makes blank lines
         ' such as a trailing CRLF get skipped.
         db = Trim(vectordbs(i) + "")
         If db <> "" Then
            ' Each call appends a line, so the batch file holds one mysqldump command per
            ' database, writing to destination\date\db.sql.
            My.Computer.FileSystem.WriteAllText(TempBat, """" + My.Computer.FileSystem.SpecialDirectories.Temp + "\mysqldump.exe"" -h """ + host + """ -u sa -pCHANGE_ME --opt --max_allowed_packet=1024M """ + db + """ > """ + destino + "\" + Fecha + "\" + db + ".sql""" + vbCrLf, True, System.Text.Encoding.Default)
         End If

      Next

      ' Waits for the batch to finish so the archive sees complete dumps.
      Shell("""" + TempBat + """", AppWinStyle.Hide, True)

      ' Runs without waiting, using the fastest compression and splitting the archive into
      ' 4600000000-byte volumes.
      Shell("""" + My.Computer.FileSystem.SpecialDirectories.Temp + "\7z.exe"" a """ + destino + "\" + Fecha + ".7z"" """ + destino + "\" + Fecha + """ -mx1 -v4600000000", AppWinStyle.MaximizedFocus)

      Dim File As String

      ' With retention 7, items dated 7 through 30 days ago are removed; anything older than 30
      ' days is left, and retention above 30 deletes nothing.
      For i As Integer = retention To 30

         Fecha = Format(DateAdd(DateInterval.Day, (i) * -1, Now), "yyyyMMdd")


         If My.Computer.FileSystem.DirectoryExists(destino + "\" + Fecha) Then
            My.Computer.FileSystem.DeleteDirectory(destino + "\" + Fecha, FileIO.DeleteDirectoryOption.DeleteAllContents)
         End If


         ' Matches archive volumes such as date.7z.001 in any subfolder.
         Dim coleccion As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(destino, FileIO.SearchOption.SearchAllSubDirectories, Fecha + ".*")

         For ii As Integer = 0 To coleccion.Count - 1

            File = coleccion.Item(ii)
            My.Computer.FileSystem.DeleteFile(File)

         Next ii

      Next

   End Sub

   ''' <summary>
   ''' Copies only missing files, so copies already in the temp directory are kept even if the
   ''' executable folder's versions differ.
   ''' </summary>
   Public Sub CopyMySQLexeFile()

      If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp + "\mysqldump.exe") Then
         My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\mysqldump.exe", My.Computer.FileSystem.SpecialDirectories.Temp + "\mysqldump.exe")
      End If

      If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp + "\7z.exe") Then
         My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\7z.exe", My.Computer.FileSystem.SpecialDirectories.Temp + "\7z.exe")
      End If

      If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp + "\7z.dll") Then
         My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\7z.dll", My.Computer.FileSystem.SpecialDirectories.Temp + "\7z.dll")
      End If

      If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp + "\mysql.exe") Then
         My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\mysql.exe", My.Computer.FileSystem.SpecialDirectories.Temp + "\mysql.exe")
      End If

   End Sub
End Module
