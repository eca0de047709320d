Imports ETScript3

Public Class FileTests
    ''' <summary>
    ''' LF line endings and tab indents, ending in a LF; the open, save and close tests compare
    ''' editor text and files on disk with this exact string, so it must come back unchanged.
    ''' </summary>
    Private Const Script As String = "game_manager" & vbLf & "{" & vbLf & vbTab & "spawn" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "wait 50" & vbLf & vbTab & "}" & vbLf & "}" & vbLf

    ''' <summary>
    ''' Clicks File &gt; Open and gives the path, then OK, as the answers to the prompts that
    ''' follow. It returns the list of prompts recorded along the way.
    ''' </summary>
    Private Shared Function OpenThroughMenu(ByVal main As frmMain, ByVal path As String) As List(Of String)
        Return Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), path, DialogResult.OK)
    End Function

    <Fact>
    Public Sub FirstStartAsksForTheMapsFolderUntilOneIsAcceptedAndOpenStartsThere()
        OnUI(Sub()
                 StartMain()
                 ' Deleting every user.config under local application data whose path names the
                 ' test assembly, then reloading, makes the restart below behave as a first start
                 ' with default settings.
                 For Each saved As String In IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories).Where(Function(f) f.Contains("ETScript3.Tests"))
                     IO.File.Delete(saved)
                 Next
                 Settings.Reload()
                 Dim elsewhere As String = IO.Path.GetTempPath()
                 ' Answers are used in order, and the four recorded entries pair with them. OK
                 ' goes to the opening message, and the temp folder to the first folder dialog. No
                 ' goes to the warning that the folder lacks etmain\maps, and MapsFolder to the
                 ' second dialog, which is accepted.
                 Dim shown = Answering(Sub() RestartMain(), DialogResult.OK, elsewhere, DialogResult.No, MapsFolder)
                 Assert.Equal(4, shown.Count)
                 Assert.StartsWith("Please choose your", shown(0))
                 Assert.StartsWith("dialog: ", shown(1))
                 Assert.StartsWith("Selected path does not end with 'etmain\maps'", shown(2))
                 Assert.StartsWith("dialog: ", shown(3))
                 Settings.Reload()
                 Assert.Equal(MapsFolder, Settings.WolfPath)
                 Assert.Equal("dd-MM-yyyy", Settings.DateFormat)
                 ' Cancelling the open dialog leaves one recorded entry, whose title must name the
                 ' accepted folder as the place the dialog starts.
                 shown = Answering(Sub() Forms.frmMain.OpenToolStripMenuItem.PerformClick(), DialogResult.Cancel)
                 Assert.Equal("dialog: Open Script File in " & MapsFolder, shown.Single())
             End Sub)
    End Sub

    <Fact>
    Public Sub NewOpensTheNextUntitledScript()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 main.NewToolStripButton.PerformClick()
                 Pump()
                 ' The start already created Untitled 1, so the next new script is numbered 2.
                 ' Pump lets the new child become active before it is read.
                 Assert.Equal("Untitled 2", ActiveDoc().Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpenShowsTheScriptUnchangedRefusesASecondWindowAndAddsItToRecent()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim path As String = TempScript("opened.script", Script)
                 ' The first recorded entry is the open dialog itself; anything after it would be
                 ' an unexpected message.
                 Assert.Empty(OpenThroughMenu(main, path).Skip(1))
                 Dim doc As frmDoc = ActiveDoc()
                 Assert.Equal("opened.script", doc.Text)
                 Assert.Equal(Script, doc.RTB.Text)
                 Assert.False(doc.DocumentChanged)
                 Dim count As Integer = main.MdiChildren.Length
                 ' Opening the same path again, here through the toolbar, must show the
                 ' already-open message as the second entry and add no window.
                 Dim shown = Answering(Sub() main.OpenToolStripButton.PerformClick(), path, DialogResult.OK)
                 Assert.StartsWith("The following file is already open:", shown(1))
                 Assert.Equal(count, main.MdiChildren.Length)
                 Settings.Reload()
                 ' Reloading reads what was persisted; each recent entry is kept as the file name,
                 ' a bar, then the full path.
                 Assert.Contains("opened.script|" & path, Settings.ROList.Cast(Of String)())
             End Sub)
    End Sub

    <Fact>
    Public Sub RecentListsFiveNewestFirstOpensThemSurvivesARestartAndClears()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 For i As Integer = 1 To 6
                     OpenThroughMenu(main, TempScript("recent" & i & ".script", Script))
                 Next
                 ' Six opens and then a restart check that the recent list is persisted and capped
                 ' at five. recent1, the oldest, drops out, and the rest are listed newest first.
                 main = RestartMain()
                 main.ROList.ShowDropDown()
                 Pump()
                 Assert.Equal({"1. recent6.script", "2. recent5.script", "3. recent4.script", "4. recent3.script", "5. recent2.script"},
                              {main.RO1.Text, main.RO2.Text, main.RO3.Text, main.RO4.Text, main.RO5.Text})
                 main.RO3.PerformClick()
                 Pump()
                 Assert.Equal("recent4.script", ActiveDoc().Text)
                 ' The third item is recent4; clicking it again while it is open gives a single
                 ' already-open message, answered with OK.
                 Assert.StartsWith("The following file is already open:", Answering(Sub() main.RO3.PerformClick(), DialogResult.OK).Single())
                 main.RO_Clear.PerformClick()
                 Assert.False(main.RO1.Visible Or main.RO5.Visible)
                 main.ROList.HideDropDown()
             End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesTheScriptAndAnUntitledOneGoesThroughSaveAs()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim path As String = TempScript("saved.script", Script)
                 OpenThroughMenu(main, path)
                 Dim doc As frmDoc = ActiveDoc()
                 ' The inserted text must land before the script, as the file check below expects,
                 ' and it marks the title with an asterisk.
                 doc.RTB.SelectedText = "// changed" & vbLf
                 Assert.Equal("saved.script*", doc.Text)
                 ' Saving a script that already has a path must show no prompt, write the edited
                 ' text and drop the asterisk.
                 Assert.Empty(Answering(Sub() main.SaveToolStripButton.PerformClick()))
                 Assert.Equal("// changed" & vbLf & Script, IO.File.ReadAllText(path))
                 Assert.Equal("saved.script", doc.Text)

                 main.NewToolStripMenuItem.PerformClick()
                 Dim chosen As String = IO.Path.Combine(MapsFolder, "chosen.script")
                 ' An untitled script has no path, so Save goes through the save-as dialog,
                 ' answered with chosen; the title then becomes that file name.
                 Answering(Sub() main.SaveToolStripMenuItem.PerformClick(), chosen)
                 Assert.Equal(ActiveDoc().RTB.Text, IO.File.ReadAllText(chosen))
                 Assert.Equal("chosen.script", ActiveDoc().Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAChangedScriptAsksYesNoOrCancel()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim path As String = TempScript("closing.script", Script)
                 OpenThroughMenu(main, path)
                 Dim doc As frmDoc = ActiveDoc()
                 doc.RTB.SelectedText = "wait 1" & vbLf
                 ' Cancel at the changed-script prompt keeps the form open. No then closes it
                 ' without writing, so the file still holds the original script.
                 Dim shown = Answering(Sub() doc.Close(), DialogResult.Cancel)
                 Assert.StartsWith("Scriptfile 'closing.script' has changed.", shown.Single())
                 Assert.False(doc.IsDisposed)
                 Answering(Sub() doc.Close(), DialogResult.No)
                 Assert.True(doc.IsDisposed)
                 Assert.Equal(Script, IO.File.ReadAllText(path))
                 Dim untitled As frmDoc = main.MdiChildren.Cast(Of frmDoc).First(Function(d) d.Text.StartsWith("Untitled"))
                 untitled.RTB.Text = "// new script"
                 ' Yes to saving the untitled script leads to a save dialog, and cancelling that
                 ' dialog must also keep the form open.
                 Answering(Sub() untitled.Close(), DialogResult.Yes, DialogResult.Cancel)
                 Assert.False(untitled.IsDisposed)

                 OpenThroughMenu(main, path)
                 ActiveDoc().RTB.SelectedText = "wait 2" & vbLf
                 Dim chosen As String = IO.Path.Combine(MapsFolder, "fromexit.script")
                 ' Exit with two changed scripts uses Yes, then the save-as path for the untitled
                 ' one, then Yes again. The recorded prompts become the failure message if the
                 ' main form survives.
                 shown = Answering(Sub() main.ExitToolStripMenuItem.PerformClick(), DialogResult.Yes, chosen, DialogResult.Yes)
                 Assert.True(main.IsDisposed, String.Join(" / ", shown))
                 Assert.Equal("wait 2" & vbLf & Script, IO.File.ReadAllText(path))
                 Assert.Equal("// new script", IO.File.ReadAllText(chosen))
             End Sub)
    End Sub

    <Fact>
    Public Sub ExitRecordsTheWindowAndTheNextStartRestoresItAndReopensScripts()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' LoadPrev is switched on before the restart and off again right after it, so
                 ' only this restart reopens scripts.
                 Settings.LoadPrev = True
                 Settings.Save()
                 Dim path As String = TempScript("reopened.script", Script)
                 OpenThroughMenu(main, path)
                 main.SetBounds(20, 30, 700, 500)
                 main = RestartMain()
                 Settings.LoadPrev = False
                 Settings.Save()
                 Assert.Equal(New Rectangle(20, 30, 700, 500), main.Bounds)
                 ' Only the reopened script comes back, with no untitled document beside it.
                 Assert.Equal({"reopened.script"}, main.MdiChildren.Select(Function(d) d.Text).ToArray())
                 Assert.Equal(Script, ActiveDoc().RTB.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub AScriptThatCannotBeSavedIsReportedListedAndLogged()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' The missing folder is expected not to exist, so the save fails. The failure
                 ' must appear as the second recorded entry, as the last line of the error list
                 ' and in the log viewer.
                 Dim bad As String = IO.Path.Combine(MapsFolder, "missing", "folder.script")
                 Dim shown = Answering(Sub() main.SaveAsToolStripMenuItem.PerformClick(), bad, DialogResult.OK)
                 Assert.StartsWith("An error occured while saving a file.", shown(1))
                 Assert.EndsWith("Error: An error occured while saving '" & bad & "'.", CStr(main.lstError.Items(main.lstError.Items.Count - 1)))
                 main.ViewLogfileToolStripMenuItem.PerformClick()
                 Pump()
                 Assert.Contains("Error: An error occured while saving '" & bad & "'.", Forms.frmErrorLog.txtLog.Text)
                 Forms.frmErrorLog.Close()
             End Sub)
    End Sub
End Class
