Imports ETScript3

''' <summary>
''' Drives AutoBackup through its timer handler: StartWithBackups turns it on and opens a map, Tick
''' raises Timer1's Tick at once, and the assertions read the files left in each map's backup
''' folder.
''' </summary>
Public Class AutoBackupTests
    ''' <summary>
    ''' Joined with backslashes as the program writes its own paths, so the tests name the folder
    ''' the program fills for that map.
    ''' </summary>
    Private Shared Function BackupFolder(ByVal map As String) As String
        Return AppDataPath & "\AutoBackups\" & map
    End Function

    ''' <summary>
    ''' Turns AutoBackup on with the extension and opens a fresh map named map.script.
    ''' </summary>
    Private Shared Function StartWithBackups(ByVal map As String, ByVal extension As String) As frmMain
        Dim main As frmMain = StartMain()
        ' These are saved before any Tick, and changed settings count from the next Tick on; since
        ' Tick is raised by hand, the five minutes never have to pass.
        Settings.AutoBackup = True
        Settings.ABExt = extension
        Settings.ABMins = 5
        Settings.Save()
        ' An earlier run's folder is removed so numbering starts again and two ticks give exactly
        ' _0 and _1.
        If IO.Directory.Exists(BackupFolder(map)) Then IO.Directory.Delete(BackupFolder(map), True)
        ' The open dialog gets the written script's path; the map name is the file name without
        ' .script, so Crowded.script fills the Crowded folder.
        Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), TempScript(map & ".script", "game_manager" & vbLf & "{" & vbLf & "}" & vbLf))
        Return main
    End Function

    ''' <summary>
    ''' Calls the protected Timer.OnTick by reflection, which raises Tick synchronously on this
    ''' thread as an elapsed interval would.
    ''' </summary>
    Private Shared Sub Tick(ByVal main As frmMain)
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.Timer1, {EventArgs.Empty})
    End Sub

    Private Shared Function Names(ByVal folder As String) As String()
        Return IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub EachTickWritesNumberedBackupsWithTheChosenExtension()
        OnUI(Sub()
                 Dim main As frmMain = StartWithBackups("Backedup", ".bak")
                 ' Each Tick writes one numbered file per open document: _0 first, then _1, both
                 ' holding the script text as it was opened.
                 Tick(main)
                 Tick(main)
                 Assert.Equal({"Backedup_0.bak", "Backedup_1.bak"}, Names(BackupFolder("Backedup")))
                 Assert.Equal("game_manager" & vbLf & "{" & vbLf & "}" & vbLf, IO.File.ReadAllText(BackupFolder("Backedup") & "\Backedup_1.bak"))
                 ' The Untitled document that StartMain opened is still open and gets backups in
                 ' its own folder.
                 Assert.Contains("Untitled_", String.Join(",", Names(BackupFolder("Untitled"))))
                 Assert.StartsWith("Last AutoBackup occured at " & Now.ToString(Settings.DateFormat), main.lblABStatus.Text)
                 ' Numbering carries on from the two .bak files to _2 with the new extension, and
                 ' ABMins of 2 gives an interval of 2 × 60 × 1000 = 120000 ms.
                 Settings.ABExt = ".txt"
                 Settings.ABMins = 2
                 Settings.Save()
                 Tick(main)
                 Assert.Contains("Backedup_2.txt", Names(BackupFolder("Backedup")))
                 Assert.Equal(2 * 60 * 1000, main.Timer1.Interval)
                 Settings.AutoBackup = False
                 Settings.Save()
                 Tick(main)
                 Assert.False(main.Timer1.Enabled)
                 Assert.Equal("AutoBackup is disabled.", main.lblAB.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub AtAHundredBackupsYesDeletesThemAndNoTurnsAutoBackupOff()
        OnUI(Sub()
                 Dim main As frmMain = StartWithBackups("Crowded", ".bak")
                 ' One Tick writes Crowded_0.bak; with files 1 to 99 added, the next Tick finds
                 ' 100 files and asks.
                 Tick(main)
                 For i As Integer = 1 To 99
                     IO.File.WriteAllText(BackupFolder("Crowded") & "\Crowded_" & i & ".bak", "")
                 Next
                 ' Yes empties the folder, and that Tick leaves no new backup behind, as the empty
                 ' listing shows.
                 Dim shown = Answering(Sub() Tick(main), DialogResult.Yes)
                 Assert.StartsWith("Too many 'Crowded.script' AutoBackup files exist.", shown.Single())
                 Assert.Empty(Names(BackupFolder("Crowded")))
                 For i As Integer = 0 To 99
                     IO.File.WriteAllText(BackupFolder("Crowded") & "\Crowded_" & i & ".bak", "")
                 Next
                 ' No keeps all 100 files, stops the timer and turns AutoBackup off in the saved
                 ' settings; Reload reads back what was saved, not what is held in memory.
                 Answering(Sub() Tick(main), DialogResult.No)
                 Assert.Equal(100, Names(BackupFolder("Crowded")).Length)
                 Assert.False(main.Timer1.Enabled)
                 Settings.Reload()
                 Assert.False(Settings.AutoBackup)
                 ' The same text ends up as the last line of the error list and in Errorlog.txt.
                 Assert.EndsWith("Error: Too many 'Crowded.script' AutoBackup files exist. AutoBackup has been disabled.", CStr(main.lstError.Items(main.lstError.Items.Count - 1)))
                 Assert.Contains("Too many 'Crowded.script' AutoBackup files exist.", IO.File.ReadAllText(AppDataPath & "\Errorlog.txt"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ManagerListsSortsOpensAndDeletesBackups()
        OnUI(Sub()
                 Dim main As frmMain = StartWithBackups("Managed", ".bak")
                 ' 10240 characters give about 10 kB and the second text, 10 + 2038 = 2048
                 ' characters, about 2 kB, so size order runs against name order; below, Managed_0
                 ' also gets the later write time.
                 ActiveDoc().RTB.Text = New String("x"c, 10240)
                 Tick(main)
                 ActiveDoc().RTB.Text = "// second" & vbLf & New String("x"c, 2038)
                 Tick(main)
                 IO.File.SetLastWriteTime(BackupFolder("Managed") & "\Managed_0.bak", New Date(2026, 1, 2))
                 IO.File.SetLastWriteTime(BackupFolder("Managed") & "\Managed_1.bak", New Date(2025, 12, 31))
                 main.AutoBackupManagerToolStripMenuItem.PerformClick()
                 Pump()
                 Dim manager As frmABManager = Forms.frmABManager
                 Dim clickColumn = Sub(column As Integer) GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(manager.LV, {New ColumnClickEventArgs(column)})
                 Assert.Contains("Managed", manager.cmbMaps.Items.Cast(Of String)())
                 manager.cmbMaps.SelectedItem = "Managed"
                 Assert.Equal({"Managed_0.bak", "Managed_1.bak"}, manager.LV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
                 Assert.EndsWith(" kB", manager.LV.Items(0).SubItems(1).Text)
                 ' Column 0 sorts by name, 1 by size (2 kB first) and 2 by write time, earliest
                 ' first; name is clicked again before the date column so each check starts from
                 ' name order.
                 clickColumn(0)
                 Assert.Equal({"Managed_0.bak", "Managed_1.bak"}, manager.LV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                 clickColumn(1)
                 Assert.Equal({"Managed_1.bak", "Managed_0.bak"}, manager.LV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                 clickColumn(0)
                 clickColumn(2)
                 Assert.Equal({"Managed_1.bak", "Managed_0.bak"}, manager.LV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                 clickColumn(0)

                 manager.LV.Items(1).Selected = True
                 manager.btnOpen.PerformClick()
                 Pump()
                 Assert.Equal("Untitled Backup*", ActiveDoc().Text)
                 Assert.StartsWith("// second", ActiveDoc().RTB.Text)

                 ' Not wrapped in Answering, since Delete removes the selected file without
                 ' asking; a box here would wait forever on this thread.
                 manager.LV.Items(0).Selected = True
                 manager.btnDelete.PerformClick()
                 Assert.Equal({"Managed_1.bak"}, Names(BackupFolder("Managed")))
                 Assert.StartsWith("In the AutoBackup Manager", Answering(Sub() manager.btnHelp.PerformClick(), DialogResult.OK).Single())
                 Tick(main)
                 ' Delete All asks first; Yes removes the folder itself and drops the map from the
                 ' box.
                 Dim shown = Answering(Sub() manager.btnDeleteAll.PerformClick(), DialogResult.Yes)
                 Assert.Equal("Are you sure you want to delete all Auto-Backups of map 'Managed'?", shown.Single())
                 Assert.False(IO.Directory.Exists(BackupFolder("Managed")))
                 Assert.DoesNotContain("Managed", manager.cmbMaps.Items.Cast(Of String)())
                 manager.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewDirectoryShowsTheMapsBackupFolderThroughExplorer()
        OnUI(Sub()
                 Dim main As frmMain = StartWithBackups("Viewed", ".bak")
                 Tick(main)
                 Dim stub As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "explorer.exe"))
                 Dim recorder As String = IO.Path.Combine(IO.Path.GetTempPath(), "etscript3-tests", "explorer")
                 Dim listing As String = IO.Path.Combine(recorder, "listing.txt")
                 IO.Directory.CreateDirectory(recorder)
                 ' A listing left by an earlier run is deleted so the wait below can only end on
                 ' this run's output.
                 If IO.File.Exists(listing) Then IO.File.Delete(listing)
                 ' A shell script named explorer.exe passes its arguments on, writes the output to
                 ' listing.part and then renames it, so listing.txt only appears once it is
                 ' complete.
                 IO.File.WriteAllText(IO.Path.Combine(recorder, "explorer.exe"), "#!/bin/sh" & vbLf & """" & stub & """ ""$@"" > """ & listing & ".part"" && mv """ & listing & ".part"" """ & listing & """" & vbLf)
                 Process.Start("chmod", "+x " & IO.Path.Combine(recorder, "explorer.exe")).WaitForExit()
                 Dim path As String = Environment.GetEnvironmentVariable("PATH")
                 ' With this folder first on PATH, which is ":"-separated here, starting
                 ' explorer.exe runs the script.
                 Environment.SetEnvironmentVariable("PATH", recorder & ":" & path)
                 Try
                     main.AutoBackupManagerToolStripMenuItem.PerformClick()
                     Pump()
                     Forms.frmABManager.cmbMaps.SelectedItem = "Viewed"
                     Dim shown = Answering(Sub() Forms.frmABManager.btnView.PerformClick(), DialogResult.OK)
                     Assert.StartsWith("Warning.", shown.Single())
                     ' explorer.exe runs as its own process, so the listing is polled for up to
                     ' 100 × 50 ms = 5 s.
                     For i As Integer = 1 To 100
                         If IO.File.Exists(listing) Then Exit For
                         Threading.Thread.Sleep(50)
                     Next
                     Assert.Contains("Viewed_0.bak", IO.File.ReadAllText(listing))
                 Finally
                     Environment.SetEnvironmentVariable("PATH", path)
                     Forms.frmABManager.Close()
                 End Try
             End Sub)
    End Sub
End Class
