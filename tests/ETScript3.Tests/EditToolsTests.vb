Imports ETScript3

''' <summary>
''' Exercises the editor's tools on a fresh document from Doc, clicking menu items and buttons or
''' typing through Keyboard, then reading the text, selection and caret back.
''' </summary>
Public Class EditToolsTests
    Private Const Script As String = "game_manager" & vbLf & "{" & vbLf & vbTab & "spawn" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "globalaccum 1 set 0" & vbLf & vbTab & vbTab & "globalaccum 3 set 0" & vbLf & vbTab & "}" & vbLf & "}" & vbLf &
        vbLf & "door" & vbLf & "{" & vbLf & vbTab & "trigger open" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "accum 2 inc 1" & vbLf & vbTab & vbTab & "globalaccum 1 inc 1" & vbLf & vbTab & "}" & vbLf & "}" & vbLf

    ''' <summary>
    ''' Starts a clean document through StartMain, puts the text in it and moves the caret to the
    ''' start, where searches begin.
    ''' </summary>
    Private Shared Function Doc(ByVal text As String) As frmDoc
        Dim main As frmMain = StartMain()
        Dim d As frmDoc = ActiveDoc()
        d.RTB.Text = text
        d.RTB.SelectionStart = 0
        Return d
    End Function

    Private Shared Function LineOfCaret(ByVal d As frmDoc) As Integer
        Return d.RTB.RTF.GetLineFromCharIndex(d.RTB.RTF.SelectionStart)
    End Function

    <Fact>
    Public Sub UndoAndRedoTakeBackAndRedoTyping()
        OnUI(Sub()
                 Dim d As frmDoc = Doc("")
                 d.RTB.RTF.Focus()
                 ' The four typed letters are taken back by one Undo and restored by one Redo.
                 Keyboard("type", "wait")
                 Forms.frmMain.UndoToolStripMenuItem.PerformClick()
                 Assert.Equal("", d.RTB.Text)
                 Forms.frmMain.RedoToolStripMenuItem.PerformClick()
                 Assert.Equal("wait", d.RTB.Text)
                 Keyboard("key", "End", "Return", "type", "halt")
                 Forms.frmMain.UndoToolStripMenuItem.PerformClick()
                 Forms.frmMain.UndoToolStripMenuItem.PerformClick()
                 Forms.frmMain.RedoToolStripMenuItem.PerformClick()
                 Forms.frmMain.RedoToolStripMenuItem.PerformClick()
                 Assert.Equal("wait", d.RTB.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub CutCopyPasteAndSelectAllFromMenuToolbarAndContextMenu()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc("spawn wait")
                 ' With an empty clipboard, Paste leaves the text as it was.
                 Clipboard.Clear()
                 main.PasteToolStripMenuItem.PerformClick()
                 Assert.Equal("spawn wait", d.RTB.Text)
                 ' Cut and Copy are read while the Edit menu is open, as a user sees them; with no
                 ' selection both are off.
                 main.EditToolStripMenuItem.ShowDropDown()
                 Assert.False(main.CutToolStripMenuItem.Enabled Or main.CopyToolStripMenuItem.Enabled)
                 main.EditToolStripMenuItem.HideDropDown()
                 d.RTB.RTF.Focus()
                 ' ctrl+Home then shift+ctrl+Right selects "spawn " with its space, so pasting at
                 ' the end gives "spawn waitspawn ".
                 Keyboard("key", "ctrl+Home", "shift+ctrl+Right")
                 Assert.True(main.CutToolStripButton.Enabled And main.CopyToolStripButton.Enabled)
                 main.CopyToolStripButton.PerformClick()
                 d.RTB.SelectionStart = d.RTB.Text.Length
                 d.PasteToolStripMenuItem.PerformClick()
                 Assert.Equal("spawn waitspawn ", d.RTB.Text)
                 ' Characters 0 to 5 are "spawn "; cutting them leaves "waitspawn ", and the
                 ' toolbar paste at caret 0 puts them back.
                 d.RTB.SelectText(0, 6)
                 main.EditToolStripMenuItem.ShowDropDown()
                 Assert.True(main.CutToolStripMenuItem.Enabled And main.CopyToolStripMenuItem.Enabled)
                 main.EditToolStripMenuItem.HideDropDown()
                 d.CutToolStripMenuItem.PerformClick()
                 Assert.Equal("waitspawn ", d.RTB.Text)
                 main.PasteToolStripButton.PerformClick()
                 Assert.Equal("spawn waitspawn ", d.RTB.Text)
                 ' Select All from the context menu and from the main menu each select the whole
                 ' text.
                 d.SelectAllToolStripMenuItem.PerformClick()
                 Assert.Equal(d.RTB.Text.Length, d.RTB.SelectionLength)
                 d.RTB.SelectText(0, 0)
                 main.SelectAllToolStripMenuItem.PerformClick()
                 Assert.Equal(d.RTB.Text.Length, d.RTB.SelectionLength)
             End Sub)
    End Sub

    <Fact>
    Public Sub FindNextSearchesDownAndUpWithMatchCaseAndWholeWord()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' "Wait" is at 0, "wait" at 5, "waiting" at 10 and "wait" at 18.
                 Dim d As frmDoc = Doc("Wait wait waiting wait")
                 main.FindReplaceToolStripMenuItem.PerformClick()
                 Dim find As frmFind = Forms.frmFind
                 find.TabControl1.SelectedIndex = 0
                 find.chkMatchCase.Checked = True
                 find.chkWholeWord.Checked = True
                 find.chkUp.Checked = False
                 find.cmbFind1.Text = "wait"
                 ' With Match case and Whole word, a search down from 0 skips "Wait" by case and
                 ' finds 5, then skips "waiting" as part of a longer word and finds 18.
                 find.btnFind1.PerformClick()
                 Assert.Equal(5, d.RTB.SelectionStart)
                 find.btnFind1.PerformClick()
                 Assert.Equal(18, d.RTB.SelectionStart)
                 ' A third search down finds nothing and says so in a box.
                 Dim shown = Answering(Sub() find.btnFind1.PerformClick(), DialogResult.OK)
                 Assert.Equal("No more occurences of 'wait' have been found.", shown.Single())
                 ' Searching up from 18 finds 5; without Match case, the next search up reaches
                 ' "Wait" at 0.
                 find.chkUp.Checked = True
                 find.btnFind1.PerformClick()
                 Assert.Equal(5, d.RTB.SelectionStart)
                 find.chkMatchCase.Checked = False
                 find.btnFind1.PerformClick()
                 Assert.Equal(0, d.RTB.SelectionStart)
                 ' With the document closed, Activated is raised by hand; the next Find must then
                 ' run with no document, showing no box, since none is answered here, and throwing
                 ' nothing.
                 d.DocumentChanged = False
                 d.Close()
                 GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(find, {EventArgs.Empty})
                 find.btnFind1.PerformClick()
                 find.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceOnlyReplacesAMatchingSelectionAndReplaceAllCounts()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc("wait 1" & vbLf & "wait 2" & vbLf & "wait 3")
                 main.FindReplaceToolStripButton.PerformClick()
                 Dim find As frmFind = Forms.frmFind
                 find.TabControl1.SelectedIndex = 1
                 find.chkMatchCase.Checked = False
                 find.chkWholeWord.Checked = False
                 find.chkUp.Checked = False
                 find.cmbFind2.Text = "wait"
                 find.cmbReplace.Text = "halt"
                 ' The first Replace only selects the first match, as the selection did not match;
                 ' the second replaces it and selects the next "wait" at 7, just after "halt 1"
                 ' and its line feed.
                 find.btnReplace.PerformClick()
                 Assert.Equal("wait 1" & vbLf & "wait 2" & vbLf & "wait 3", d.RTB.Text)
                 Assert.Equal("wait", d.RTB.SelectedText)
                 find.btnReplace.PerformClick()
                 Assert.Equal("halt 1" & vbLf & "wait 2" & vbLf & "wait 3", d.RTB.Text)
                 Assert.Equal(7, d.RTB.SelectionStart)
                 ' Replace All reports the two matches that are left.
                 Dim shown = Answering(Sub() find.btnReplaceAll.PerformClick(), DialogResult.OK)
                 Assert.Equal("2 replacements made succesfully.", shown.Single())
                 Assert.Equal("halt 1" & vbLf & "halt 2" & vbLf & "halt 3", d.RTB.Text)
                 find.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub FindHistoryListsNewestFirstSkipsRepeatsKeepsTwentyFiveAndOptionsAreRemembered()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Doc("a b c")
                 ' The saved history is emptied so terms from earlier tests don't count.
                 Settings.FindHist.Clear()
                 Settings.Save()
                 main.FindReplaceToolStripMenuItem.PerformClick()
                 Dim find As frmFind = Forms.frmFind
                 find.TabControl1.SelectedIndex = 0
                 ' 27 searches for terms not in "a b c", each of whose boxes is answered OK.
                 For i As Integer = 1 To 27
                     find.cmbFind1.Text = "term" & i
                     Answering(Sub() find.btnFind1.PerformClick(), DialogResult.OK)
                 Next
                 ' Searching term27 again moves it to the front instead of adding a copy; only 25
                 ' are kept, so term1 and term2 drop out and term3 is last.
                 find.cmbFind1.Text = "term27"
                 Answering(Sub() find.btnFind1.PerformClick(), DialogResult.OK)
                 Assert.Equal(25, find.cmbFind1.Items.Count)
                 Assert.Equal("term27", find.cmbFind1.Items(0))
                 Assert.Equal("term3", find.cmbFind1.Items(24))
                 ' Whole word and the chosen tab come back when the form is reopened; both are
                 ' reset afterwards so later tests start from the defaults.
                 find.chkWholeWord.Checked = True
                 find.TabControl1.SelectedIndex = 1
                 find.Close()
                 main.FindReplaceToolStripMenuItem.PerformClick()
                 find = Forms.frmFind
                 Assert.True(find.chkWholeWord.Checked)
                 Assert.Equal(1, find.TabControl1.SelectedIndex)
                 find.chkWholeWord.Checked = False
                 find.TabControl1.SelectedIndex = 0
                 find.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub GoToMovesToALineOrAScriptBlockAndRemembersNames()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc(Script)
                 main.GoToToolStripMenuItem.PerformClick()
                 Dim goToForm As frmGoTo = Forms.frmGoTo
                 Assert.Equal("(1 - 18)", goToForm.lblLines.Text)
                 goToForm.TabControl1.SelectedIndex = 0
                 ' Text beyond the range (1 - 18), or text that is not a number, is cleared as it
                 ' is set.
                 goToForm.txtLine.Text = "19"
                 Assert.Equal("", goToForm.txtLine.Text)
                 goToForm.txtLine.Text = "."
                 Assert.Equal("", goToForm.txtLine.Text)
                 goToForm.txtLine.Text = "12"
                 goToForm.btnOK.PerformClick()
                 Assert.Equal(11, LineOfCaret(d))
                 goToForm.TabControl1.SelectedIndex = 1
                 ' On the script name tab, door is selected where it first appears in the text.
                 goToForm.cmbName.Text = "door"
                 goToForm.btnOK.PerformClick()
                 Assert.Equal("door", d.RTB.SelectedText)
                 Assert.Equal(Script.IndexOf("door"), d.RTB.SelectionStart)
                 goToForm.TabControl1.SelectedIndex = 0
                 ' Going to a line leaves no selection.
                 goToForm.txtLine.Text = "3"
                 goToForm.btnOK.PerformClick()
                 Assert.Equal(0, d.RTB.SelectionLength)
                 goToForm.TabControl1.SelectedIndex = 1
                 ' An unknown name gets a box, yet it still goes into the name history, newest
                 ' first, with window ahead of door.
                 goToForm.cmbName.Text = "window"
                 Dim shown = Answering(Sub() goToForm.btnOK.PerformClick(), DialogResult.OK)
                 Assert.StartsWith("Scriptname 'window' could not been found", shown.Single())
                 Assert.Equal("window", goToForm.cmbName.Items(0))
                 Assert.Equal("door", goToForm.cmbName.Items(1))
                 goToForm.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub InsertDateMapNameAndLowerCaseReplaceTheSelection()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc("// WAIT here")
                 ' Characters 3 to 6 are "WAIT"; 8 to 11 are "here", replaced by the map name; 0
                 ' to 1 are "//", replaced by the date in Settings.DateFormat.
                 d.RTB.SelectText(3, 4)
                 main.ConvertToLowerCaseToolStripMenuItem.PerformClick()
                 Assert.Equal("// wait here", d.RTB.Text)
                 d.RTB.SelectText(8, 4)
                 main.InsertMapnameToolStripMenuItem.PerformClick()
                 Assert.Equal("// wait " & d.MapName, d.RTB.Text)
                 d.RTB.SelectText(0, 2)
                 main.InsertDateToolStripMenuItem.PerformClick()
                 Assert.StartsWith(Now.ToString(Settings.DateFormat) & " wait", d.RTB.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub QuickFindSelectsMatchesStepsThroughThemAndSaysWhenNoneIs()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' Matches start at 0, 7 and 14; "WAIT" counts, as Quick Find ignores case here.
                 Dim d As frmDoc = Doc("wait 1" & vbLf & "WAIT 2" & vbLf & "wait 3")
                 main.QuickFindToolStripMenuItem1.PerformClick()
                 Assert.True(main.panelQF.Visible)
                 ' Changing the text searches at once; "wa" leaves the selection at 0, so Next
                 ' from "wait" goes on to 7.
                 main.txtQF.Text = "wa"
                 Assert.Equal(0, d.RTB.SelectionStart)
                 main.txtQF.Text = "wait"
                 main.btnQF_Next.PerformClick()
                 Assert.Equal(7, d.RTB.SelectionStart)
                 main.btnQF_Next.PerformClick()
                 Assert.Equal(14, d.RTB.SelectionStart)
                 main.txtQF.Focus()
                 ' Return in the box acts as Next and wraps from 14 back to 0; Prev then wraps
                 ' from 0 to 14.
                 Keyboard("key", "Return")
                 Assert.Equal(0, d.RTB.SelectionStart)
                 main.btnQF_Prev.PerformClick()
                 Assert.Equal(14, d.RTB.SelectionStart)
                 main.btnQF_Prev.PerformClick()
                 Assert.Equal(7, d.RTB.SelectionStart)
                 ' An unmatched text sets the label and a MistyRose box and leaves no selection.
                 main.txtQF.Text = "halt"
                 Assert.Equal("Text not found!", main.lblResult.Text)
                 Assert.Equal(Color.MistyRose, main.txtQF.BackColor)
                 Assert.Equal(0, d.RTB.SelectionLength)
                 ' The box is emptied and the panel hidden again so later tests begin without it.
                 main.txtQF.Text = ""
                 main.QuickFindToolStripMenuItem1.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Public Sub BookmarksOfAScriptWithCapitalsAreSavedLoadedClearedAndSurviveARestart()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' Bookmarks are kept per script file, here one whose name has capitals.
                 Dim path As String = TempScript("Oasis.script", Script)
                 Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), path)
                 Dim d As frmDoc = ActiveDoc()
                 ' Any marks Oasis already has are cleared first.
                 main.mnuBM_Clear.PerformClick()
                 d.RTB.SelectionStart = Script.IndexOf("door")
                 main.mnuBM_S2.PerformClick()
                 Assert.True(main.mnuBM_Load.Enabled)
                 Assert.Equal("Slot 2 - (10)", main.mnuBM_L2.Text)
                 Assert.Equal("9", d.RTB.BMLines(2))
                 ' Another script has no marks, so the Load menu and slot 2 are off.
                 Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), TempScript("Unmarked.script", Script))
                 Assert.False(main.mnuBM_Load.Enabled Or main.mnuBM_L2.Enabled)
                 ' After a restart, opening Oasis again brings slot 2 back, and loading it puts
                 ' the caret on line index 9.
                 main = RestartMain()
                 main.RO_Clear.PerformClick()
                 Answering(Sub() main.OpenToolStripMenuItem.PerformClick(), path)
                 d = ActiveDoc()
                 Assert.Equal("Slot 2 - (10)", main.mnuBM_L2.Text)
                 main.mnuBM_L2.PerformClick()
                 Assert.Equal(9, LineOfCaret(d))
                 ' Clearing turns slot 2 off and drops the line from its text.
                 main.mnuBM_Clear.PerformClick()
                 Assert.False(main.mnuBM_L2.Enabled)
                 Assert.Equal("Slot 2", main.mnuBM_L2.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub AccumCountListsGlobalAndBlockAccumsAndReportsAnUnknownBlock()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Doc(Script)
                 ' The global list shows each globalaccum number once, though globalaccum 1 is
                 ' used twice.
                 main.AccumCountToolStripMenuItem.PerformClick()
                 Dim counter As frmAccumCount = Forms.frmAccumCount
                 Assert.Equal({"globalaccum 1", "globalaccum 3"}, counter.listGlobal.Items.Cast(Of String)().ToArray())
                 ' The local list holds the accums of the named block only: accum 2 in door.
                 counter.txtSBN.Text = "door"
                 counter.btnRefresh.PerformClick()
                 Assert.Equal({"accum 2"}, counter.listLocal.Items.Cast(Of String)().ToArray())
                 counter.txtSBN.Text = "window"
                 Dim shown = Answering(Sub() counter.btnRefresh.PerformClick(), DialogResult.OK)
                 Assert.Equal("Scriptblock 'window' could not be found.", shown.Single())
                 ' A door block with no closing brace is still found, and its accum 4 is listed.
                 ActiveDoc().RTB.Text = "door" & vbLf & "{" & vbLf & vbTab & "accum 4 set 1" & vbLf
                 counter.txtSBN.Text = "door"
                 counter.btnRefresh.PerformClick()
                 Assert.Equal({"accum 4"}, counter.listLocal.Items.Cast(Of String)().ToArray())
                 counter.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BracketCountReportsSurplusOpeningOrClosingBracesOrAMatch()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc("a" & vbLf & "{" & vbLf & "{" & vbLf & "}")
                 ' Two opening and one closing brace leave 1 surplus opening one; "}}" gives 2
                 ' closing; "{}" matches; the toolbar button and the menu item both count.
                 Assert.StartsWith("There are 1 too many opening brackets {", Answering(Sub() main.BracketCountToolStripButton.PerformClick(), DialogResult.OK).Single())
                 d.RTB.Text = "}}"
                 Assert.StartsWith("There are 2 too many closing brackets }", Answering(Sub() main.BracketCountToolStripMenuItem.PerformClick(), DialogResult.OK).Single())
                 d.RTB.Text = "{}"
                 Assert.Equal("The number of opening and closing brackets match.", Answering(Sub() main.BracketCountToolStripMenuItem.PerformClick(), DialogResult.OK).Single())
             End Sub)
    End Sub

    <Fact>
    Public Sub CommentAndIndentWorkOnEverySelectedLineAndSelectThemWhole()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim d As frmDoc = Doc("one" & vbLf & "two" & vbLf & "three" & vbLf & "four")
                 ' From character 1, 12 characters end inside "three", so lines one, two and three
                 ' are commented whole and then selected whole, with "four" untouched.
                 d.RTB.SelectText(1, 12)
                 main.CommentSelectionToolStripMenuItem.PerformClick()
                 Assert.Equal("//one" & vbLf & "//two" & vbLf & "//three" & vbLf & "four", d.RTB.Text)
                 Assert.Equal("//one" & vbLf & "//two" & vbLf & "//three", d.RTB.SelectedText)
                 main.UnCommentToolStripButton.PerformClick()
                 Assert.Equal("one" & vbLf & "two" & vbLf & "three" & vbLf & "four", d.RTB.Text)
                 Assert.Equal("one" & vbLf & "two" & vbLf & "three", d.RTB.SelectedText)
                 ' Indent puts a tab before each selected line; Unindent takes it away.
                 main.IndentSelectionToolStripMenuItem.PerformClick()
                 Assert.Equal(vbTab & "one" & vbLf & vbTab & "two" & vbLf & vbTab & "three" & vbLf & "four", d.RTB.Text)
                 Assert.Equal(vbTab & "one" & vbLf & vbTab & "two" & vbLf & vbTab & "three", d.RTB.SelectedText)
                 main.UnindentSelectionToolStripMenuItem.PerformClick()
                 Assert.Equal("one" & vbLf & "two" & vbLf & "three" & vbLf & "four", d.RTB.Text)
                 d.RTB.RTF.Focus()
                 ' Characters 5 to 11 cover parts of two and three, so Tab indents those two lines
                 ' and shift+Tab unindents them.
                 d.RTB.SelectText(5, 7)
                 Keyboard("key", "Tab")
                 Assert.Equal("one" & vbLf & vbTab & "two" & vbLf & vbTab & "three" & vbLf & "four", d.RTB.Text)
                 Keyboard("key", "shift+Tab")
                 Assert.Equal("one" & vbLf & "two" & vbLf & "three" & vbLf & "four", d.RTB.Text)
                 ' With only a caret at the start of two, just that line is commented and then
                 ' uncommented.
                 d.RTB.SelectText(4, 0)
                 main.CommentSelectionToolStripMenuItem.PerformClick()
                 Assert.Equal("one" & vbLf & "//two" & vbLf & "three" & vbLf & "four", d.RTB.Text)
                 d.RTB.SelectText(4, 0)
                 main.UncommentSelectionToolStripMenuItem.PerformClick()
                 Assert.Equal("one" & vbLf & "two" & vbLf & "three" & vbLf & "four", d.RTB.Text)
             End Sub)
    End Sub
End Class
