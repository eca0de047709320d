' This partial form class backs several side features of the main window: usage text for a command
' looked up in an embedded XML resource, a five-entry recent-files menu, timer-driven AutoBackup
' of every open MDI document into numbered files, five bookmark slots per map, and a quick-find
' panel. The recent-files list (ROList) and bookmarks (BM) live in My.Settings as pipe-separated
' strings, so each routine reloads settings before reading and saves after writing, then rebuilds
' its menu. The arrBM field is shared: LoadBookmarks fills it for the active document, and LoadBM
' and SaveBM read it afterwards. The error list and quick-find panels hide each other, and their
' visibility drives the matching menu check marks.
Imports System.Xml
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the two levels below the root element and compares each element name with cmd after
    ''' spaces become dots, so "a b" matches an element named "a.b". A match's first child fills the
    ''' usage label and its second fills the description label. If nothing matches, the labels keep
    ''' their old text. If several elements match, the last one wins.
    ''' </summary>
    Sub GetDescription(ByVal cmd As String)
        Dim xml As New XmlDocument
        xml.LoadXml(My.Resources.IntelXML)
        For Each j As XmlNode In xml.DocumentElement.ChildNodes
            For Each i As XmlNode In j.ChildNodes
                If i.Name = cmd.Replace(" ", ".") Then
                    lblUsage.Text = i.ChildNodes(0).InnerText
                    lblDescr.Text = i.ChildNodes(1).InnerText
                    ' Tooltips repeat the label text so text that is too long for a label can
                    ' still be read in full.
                    tt.SetToolTip(lblUsage, lblUsage.Text)
                    tt.SetToolTip(lblDescr, lblDescr.Text)
                End If
            Next
        Next
    End Sub

    Private Sub btnError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnError.Click
        ' The splitter belongs with the error panel, so both are hidden together.
        pnlError.Visible = False
        Splitter2.Visible = False
    End Sub

    Private Sub pnlError_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlError.VisibleChanged
        ' Showing the error list hides quick find, just as QuickFindToolStripMenuItem_Click hides
        ' the error list. The menu check always follows the panel's actual visibility.
        If pnlError.Visible = True Then
            If panelQF.Visible = True Then
                panelQF.Visible = False
            End If
            ErrorListToolStripMenuItem.CheckState = CheckState.Checked
        Else
            ErrorListToolStripMenuItem.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub pnl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnl.VisibleChanged
        If pnl.Visible = True Then
            TaskPToolStripMenuItem.CheckState = CheckState.Checked
        Else
            TaskPToolStripMenuItem.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Entries are stored as "name|path". An exact duplicate is ignored, so reopening a file does
    ''' not move it. At five or more entries, the loop shifts every item down one place, overwriting
    ''' index 0, and then drops the last slot. For example, [A,B,C,D,E] becomes [B,C,D,E,E], then
    ''' [B,C,D,E], and adding F gives [B,C,D,E,F]. The newest entry is always last.
    ''' </summary>
    Sub AddToROList(ByVal name As String, ByVal path As String)
        If My.Settings.ROList.Contains(name + "|" + path) = False Then
            If My.Settings.ROList.Count >= 5 Then
                For i As Integer = 1 To My.Settings.ROList.Count - 1
                    My.Settings.ROList(i - 1) = My.Settings.ROList(i)
                Next
                My.Settings.ROList.RemoveAt(My.Settings.ROList.Count - 1)
            End If
            My.Settings.ROList.Add(name + "|" + path)
            My.Settings.Save()
            LoadROList()
        End If
    End Sub

    ''' <summary>
    ''' Copies ROList in reverse into a 1-based Collection so the newest entry becomes Item(1) and
    ''' appears as RO1. Items 1 to 5 are read without a count check, so the list must hold at least
    ''' five entries. A "-" entry marks an empty slot and hides its menu item.
    ''' </summary>
    Sub LoadROList()
        Dim tempcol As New Collection
        Dim templine() As String
        My.Settings.Reload()
        For i As Integer = My.Settings.ROList.Count - 1 To 0 Step -1
            tempcol.Add(My.Settings.ROList.Item(i))
        Next
        With tempcol
            If .Item(1) <> "-" Then
                ' The name is the text before the first pipe. The path after it goes into Tag,
                ' which RO_Click opens.
                templine = .Item(1).Split("|")
                RO1.Text = "1. " + templine(0)
                RO1.Tag = templine(1)
                RO1.Visible = True
            Else
                RO1.Visible = False
            End If
            If .Item(2) <> "-" Then
                templine = .Item(2).Split("|")
                RO2.Text = "2. " + templine(0)
                RO2.Tag = templine(1)
                RO2.Visible = True
            Else
                RO2.Visible = False
            End If
            If .Item(3) <> "-" Then
                templine = .Item(3).Split("|")
                RO3.Text = "3. " + templine(0)
                RO3.Tag = templine(1)
                RO3.Visible = True
            Else
                RO3.Visible = False
            End If
            If .Item(4) <> "-" Then
                templine = .Item(4).Split("|")
                RO4.Text = "4. " + templine(0)
                RO4.Tag = templine(1)
                RO4.Visible = True
            Else
                RO4.Visible = False
            End If
            If .Item(5) <> "-" Then
                templine = .Item(5).Split("|")
                RO5.Text = "5. " + templine(0)
                RO5.Tag = templine(1)
                RO5.Visible = True
            Else
                RO5.Visible = False
            End If
        End With
    End Sub

    Private Sub RO_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RO_Clear.Click
        ' Entries are overwritten with "-" rather than removed, so the list keeps the count
        ' LoadROList needs. Later calls to AddToROList push these placeholders out like any other
        ' old entry.
        For i As Integer = 0 To My.Settings.ROList.Count - 1
            My.Settings.ROList(i) = "-"
        Next
        My.Settings.Save()
        LoadROList()
    End Sub

    Private Sub RO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RO1.Click, RO2.Click, RO3.Click, RO4.Click, RO5.Click
        ' Shared handler for all five recent-file items. Each MDI child is cast to frmDoc and
        ' compared by path, so a file that is already open only triggers a warning.
        Dim RO As System.Windows.Forms.ToolStripMenuItem = sender
        For i As Integer = 0 To Me.MdiChildren.Length - 1
            Dim TempForm As frmDoc = Me.MdiChildren(i)
            If TempForm.MapFilePath = RO.Tag Then
                MessageBox.Show("The following file is already open:" + vbNewLine + TempForm.MapFilePath, "ETScript 3", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next
        Dim doc As New frmDoc
        doc.MapName = GetMapName(RO.Tag)
        doc.MapFilePath = RO.Tag
        doc.MdiParent = Me
        doc.Text = GetMapName(RO.Tag)
        ' The document is shown and the buttons enabled before OpenFile runs.
        doc.Show()
        EnableButtons()
        doc.OpenFile(RO.Tag)
        ' The changed and saved flags are set after OpenFile, so the freshly loaded text counts as
        ' unchanged and saved before the title is drawn.
        doc.DocumentChanged = False
        doc.DocumentSaved = True
        doc.UpdateTitle()
        ' Bookmarks are rebuilt for the newly opened map.
        LoadBookmarks()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Settings are reloaded on every tick, so a changed interval or switch takes effect at the
        ' next tick. The interval is in milliseconds: ABMins = 5 gives 5*60*1000 = 300000.
        My.Settings.Reload()
        If My.Settings.AutoBackup = True Then
            lblAB.Text = "AutoBackup is enabled."
            Timer1.Interval = My.Settings.ABMins * 60 * 1000
            For i As Integer = 0 To Me.MdiChildren.Length - 1
                Dim doc As frmDoc = Me.MdiChildren(i)
                If doc Is Nothing = False Then
                    AutoBackup(doc)
                End If
            Next
        Else
            ' When the option is off, the timer stops itself and does not restart here.
            Timer1.Enabled = False
            lblAB.Text = "AutoBackup is disabled."
        End If
    End Sub

    ''' <summary>
    ''' Untitled documents, which have an empty MapFilePath, are backed up under
    ''' AutoBackups\Untitled. Other maps are backed up under a folder named after the map without
    ''' its extension. The first backup in a new folder is numbered 0. Later backups take the
    ''' highest existing number plus one. Any exception lands in the Catch, which turns AutoBackup
    ''' off and saves that setting.
    ''' </summary>
    Sub AutoBackup(ByVal doc As frmDoc)
        Dim AB_Path As String = ""
        Try
            ' The FileSystemObject is used only to count the files in the backup folder.
            Dim fso = CreateObject("Scripting.FileSystemObject")
            If doc.MapFilePath = "" Then
                AB_Path = AppDataPath + "\AutoBackups\Untitled"
                If IO.Directory.Exists(AB_Path) Then
                    Dim numberOfFiles As Integer = 0
                    Dim f = fso.GetFolder(AB_Path)
                    numberOfFiles = f.Files.Count
                    f = Nothing
                    ' The limit is 100 files per folder. At the limit, no backup is written for
                    ' this document on this tick.
                    If numberOfFiles < 100 Then
                        Dim highestNr As Integer
                        For Each i In IO.Directory.GetFiles(AB_Path)
                            ' InStrRev returns the 1-based position of the last underscore, and
                            ' used as a 0-based start it lands just after it. InStr then gives the
                            ' 1-based position of the first dot, so for a name ending "_12" plus
                            ' the extension, the slice is "12" and its dot. A file name that
                            ' yields no number makes this conversion throw, which ends in the
                            ' Catch.
                            Dim s As String = i.Substring(InStrRev(i, "_"), i.Length - InStrRev(i, "_"))
                            Dim tempNr As Integer = s.Substring(0, InStr(s, "."))
                            If tempNr > highestNr Then highestNr = tempNr
                        Next
                        ' With files numbered 0, 1 and 2, highestNr is 2 and the new file gets 3.
                        SaveAutoBackup(AB_Path + "\Untitled_" + (highestNr + 1).ToString + My.Settings.ABExt, highestNr + 1, doc)
                    Else
                        Dim DelFiles As DialogResult = MessageBox.Show("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled." + vbNewLine + vbNewLine + "Do you want ETScript to automatically delete all '" + doc.MapName + "' AutoBackup files?", "ETScript 3", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        If DelFiles = Windows.Forms.DialogResult.Yes Then
                            ' On Yes, every file in the folder is deleted and AutoBackup stays on.
                            ' The next tick finds an empty folder, leaves highestNr at 0 and
                            ' writes number 1.
                            DeleteAutoBackups(AB_Path)
                        Else
                            WriteError("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled.", True)
                            WriteLog("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled.", True)
                            ' On No, the timer stops and the setting is saved, so AutoBackup stays
                            ' off after a restart.
                            Timer1.Enabled = False
                            lblAB.Text = "AutoBackup is disabled."
                            Beep()
                            My.Settings.AutoBackup = False
                            My.Settings.Save()
                        End If
                    End If
                Else
                    IO.Directory.CreateDirectory(AB_Path)
                    SaveAutoBackup(AB_Path + "\Untitled_0" + My.Settings.ABExt, 0, doc)
                End If
            Else
                ' The folder name and the file prefix both use the map name without its extension.
                AB_Path = AppDataPath + "\AutoBackups\" & RemoveExt(doc.MapName)
                Dim DirStripped As String = RemoveExt(doc.MapName)
                If IO.Directory.Exists(AB_Path) Then
                    Dim numberOfFiles As Integer = 0
                    Dim f = fso.GetFolder(AB_Path)
                    numberOfFiles = f.Files.Count
                    f = Nothing
                    If numberOfFiles < 100 Then
                        Dim highestNr As Integer
                        For Each i In IO.Directory.GetFiles(AB_Path)
                            Dim s As String = i.Substring(InStrRev(i, "_"), i.Length - InStrRev(i, "_"))
                            Dim tempNr As Integer = s.Substring(0, InStr(s, "."))
                            If tempNr > highestNr Then highestNr = tempNr
                        Next
                        SaveAutoBackup(AB_Path + "\" + DirStripped + "_" + (highestNr + 1).ToString + My.Settings.ABExt, highestNr + 1, doc)
                    Else
                        Dim DelFiles As DialogResult = MessageBox.Show("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled." + vbNewLine + vbNewLine + "Do you want ETScript to automatically delete all '" + doc.MapName + "' AutoBackup files?", "ETScript 3", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        If DelFiles = Windows.Forms.DialogResult.Yes Then
                            DeleteAutoBackups(AB_Path)
                        Else
                            WriteError("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled.", True)
                            WriteLog("Too many '" + doc.MapName + "' AutoBackup files exist. AutoBackup has been disabled.", True)
                            Timer1.Enabled = False
                            lblAB.Text = "AutoBackup is disabled."
                            Beep()
                            My.Settings.AutoBackup = False
                            My.Settings.Save()
                        End If
                    End If
                Else
                    IO.Directory.CreateDirectory(AB_Path)
                    SaveAutoBackup(AB_Path + "\" + DirStripped + "_0" + My.Settings.ABExt, 0, doc)
                End If
            End If
        Catch ex As Exception
            ' Reached by any failure in either branch, including a backup file name that yields no
            ' number. It disables AutoBackup in the same way as refusing deletion.
            WriteError("An error occured during AutoBackup. AutoBackup has been disabled.", True)
            WriteLog("An error occured during AutoBackup: " + vbNewLine + ex.Message, True)
            Timer1.Enabled = False
            lblAB.Text = "AutoBackup is disabled."
            Beep()
            My.Settings.AutoBackup = False
            My.Settings.Save()
            Exit Sub
        End Try
    End Sub

    Sub SaveAutoBackup(ByVal path As String, ByVal nr As Integer, ByVal doc As frmDoc)
        ' The backup is written through the document's own SaveFile. The status label shows the
        ' date in the user's DateFormat followed by a 24-hour time.
        doc.SaveFile(path)
        lblABStatus.Text = "Last AutoBackup occured at " + Now.ToString(My.Settings.DateFormat) + " , " + Now.ToString("HH:mm:ss") + "."
    End Sub

    Sub DeleteAutoBackups(ByVal p As String)
        ' With On Error Resume Next, a file that cannot be deleted is skipped and the loop goes
        ' on. Only files directly in the folder are removed, and the folder itself stays.
        On Error Resume Next
        For Each i As String In IO.Directory.GetFiles(p)
            IO.File.Delete(i)
        Next
    End Sub

    ''' <summary>
    ''' Bookmark entries have six fields: "lowercased map name|l1|l2|l3|l4|l5", where each slot
    ''' holds a zero-based line number or is empty. Clearing blanks all five slots but keeps the
    ''' entry. Untitled documents have no bookmarks, so they exit early.
    ''' </summary>
    Private Sub mnuBM_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_Clear.Click
        Dim doc As frmDoc = CType(GetDoc(), frmDoc)
        If doc Is Nothing = False Then
            Dim tempArr(5) As String
            Dim index As Integer
            My.Settings.Reload()
            If doc.MapFilePath = "" Then Exit Sub
            For i As Integer = 0 To My.Settings.BM.Count - 1
                ' Matching on the lowercased name plus a pipe stops "a.map" from matching an entry
                ' for "a.map2". Because names are stored lowercased, this makes the lookup
                ' case-insensitive.
                If My.Settings.BM.Item(i).StartsWith(LCase(doc.MapName) + "|") Then
                    arrBM = My.Settings.BM.Item(i).Split("|")
                    BMExist = True
                    index = i
                    Exit For
                Else
                    BMExist = False
                End If
            Next
            If BMExist = False Then Exit Sub
            For i As Integer = 1 To 5
                arrBM(i) = ""
            Next
            My.Settings.BM(index) = String.Join("|", arrBM)
            My.Settings.Save()
            LoadBookmarks()
        End If
    End Sub

    ''' <summary>
    ''' Each save and load handler passes a fixed slot number from 1 to 5, which is the field index
    ''' in arrBM.
    ''' </summary>
    Private Sub mnuBM_S1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_S1.Click
        SaveBM(1)
    End Sub

    Private Sub mnuBM_S2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_S2.Click
        SaveBM(2)
    End Sub

    Private Sub mnuBM_S3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_S3.Click
        SaveBM(3)
    End Sub

    Private Sub mnuBM_S4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_S4.Click
        SaveBM(4)
    End Sub

    Private Sub mnuBM_S5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_S5.Click
        SaveBM(5)
    End Sub

    Private Sub mnuBM_L1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_L1.Click
        LoadBM(1)
    End Sub

    Private Sub mnuBM_L2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_L2.Click
        LoadBM(2)
    End Sub

    Private Sub mnuBM_L3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_L3.Click
        LoadBM(3)
    End Sub

    Private Sub mnuBM_L4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_L4.Click
        LoadBM(4)
    End Sub

    Private Sub mnuBM_L5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBM_L5.Click
        LoadBM(5)
    End Sub

    ''' <summary>
    ''' Rebuilds the five load items and the editor's bookmark lines from the active document's
    ''' entry. The whole Bookmarks menu is disabled when there is no document or it has no file
    ''' path. Only the first matching entry is used.
    ''' </summary>
    Sub LoadBookmarks()
        Dim doc As frmDoc = CType(GetDoc(), frmDoc)
        If (doc Is Nothing = False) AndAlso (doc.MapFilePath <> "") Then
            BookmarksToolStripMenuItem.Enabled = True
            Dim col As System.Collections.Specialized.StringCollection
            Dim index As Integer
            Dim BMExist As Boolean
            My.Settings.Reload()
            col = My.Settings.BM
            BMExist = False
            index = -1
            For i As Integer = 0 To col.Count - 1
                If col.Item(i).StartsWith(LCase(doc.MapName) + "|") Then
                    BMExist = True
                    index = i
                    Exit For
                End If
            Next
            ' A map without an entry gets five empty slots, so no slot or its shortcut key keeps
            ' the lines of the map shown before.
            mnuBM_Load.Enabled = BMExist
            arrBM = If(BMExist, My.Settings.BM.Item(index), LCase(doc.MapName) & "|||||").Split("|")
            ' Slots are stored zero-based but shown one-based: a stored 9 appears as "Slot 1 -
            ' (10)". An empty slot disables its item and sets the editor's line for that slot to
            ' -1.
            If arrBM(1) <> "" Then
                mnuBM_L1.Enabled = True
                mnuBM_L1.Text = "Slot 1 - (" + CStr(CDbl(arrBM(1)) + 1) + ")"
                doc.RTB.BMLines(1) = arrBM(1)
            Else
                mnuBM_L1.Enabled = False
                mnuBM_L1.Text = "Slot 1"
                doc.RTB.BMLines(1) = -1
            End If
            If arrBM(2) <> "" Then
                mnuBM_L2.Enabled = True
                mnuBM_L2.Text = "Slot 2 - (" + CStr(CDbl(arrBM(2)) + 1) + ")"
                doc.RTB.BMLines(2) = arrBM(2)
            Else
                mnuBM_L2.Enabled = False
                mnuBM_L2.Text = "Slot 2"
                doc.RTB.BMLines(2) = -1
            End If
            If arrBM(3) <> "" Then
                mnuBM_L3.Enabled = True
                mnuBM_L3.Text = "Slot 3 - (" + CStr(CDbl(arrBM(3)) + 1) + ")"
                doc.RTB.BMLines(3) = arrBM(3)
            Else
                mnuBM_L3.Enabled = False
                mnuBM_L3.Text = "Slot 3"
                doc.RTB.BMLines(3) = -1
            End If
            If arrBM(4) <> "" Then
                mnuBM_L4.Enabled = True
                mnuBM_L4.Text = "Slot 4 - (" + CStr(CDbl(arrBM(4)) + 1) + ")"
                doc.RTB.BMLines(4) = arrBM(4)
            Else
                mnuBM_L4.Enabled = False
                mnuBM_L4.Text = "Slot 4"
                doc.RTB.BMLines(4) = -1
            End If
            If arrBM(5) <> "" Then
                mnuBM_L5.Enabled = True
                mnuBM_L5.Text = "Slot 5 - (" + CStr(CDbl(arrBM(5)) + 1) + ")"
                doc.RTB.BMLines(5) = arrBM(5)
            Else
                mnuBM_L5.Enabled = False
                mnuBM_L5.Text = "Slot 5"
                doc.RTB.BMLines(5) = -1
            End If
        Else
            BookmarksToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Records the zero-based line of the caret in the chosen slot and leaves the other slots as
    ''' they were. If the map has no entry yet, one is appended with the other slots empty.
    ''' </summary>
    Sub SaveBM(ByVal slot As Integer)
        Dim doc As frmDoc = CType(GetDoc(), frmDoc)
        If (doc Is Nothing = False) AndAlso (doc.MapFilePath <> "") Then
            Dim col As System.Collections.Specialized.StringCollection
            Dim index As Integer
            Dim BMExist As Boolean
            My.Settings.Reload()
            col = My.Settings.BM
            BMExist = False
            index = -1
            For i As Integer = 0 To col.Count - 1
                If col.Item(i).StartsWith(LCase(doc.MapName) + "|") Then
                    BMExist = True
                    index = i
                    Exit For
                End If
            Next
            If BMExist = True Then
                arrBM = My.Settings.BM.Item(index).Split("|")
                arrBM(slot) = doc.RTB.RTF.GetLineFromCharIndex(doc.RTB.SelectionStart)
                My.Settings.BM(index) = String.Join("|", arrBM)
            Else
                ' This branch writes into the existing arrBM array, so it needs arrBM to already
                ' hold six elements. LoadBookmarks leaves it that way after running for a document
                ' that has a file path.
                arrBM(0) = LCase(doc.MapName)
                For i As Integer = 1 To 5
                    arrBM(i) = ""
                Next
                arrBM(slot) = doc.RTB.RTF.GetLineFromCharIndex(doc.RTB.SelectionStart)
                My.Settings.BM.Add(String.Join("|", arrBM))
            End If
            My.Settings.Save()
            ' Reloading refreshes both the menu captions and the editor's bookmark lines.
            LoadBookmarks()
        End If
    End Sub

    Sub LoadBM(ByVal slot As Integer)
        Dim doc As frmDoc = CType(GetDoc(), frmDoc)
        If doc Is Nothing = False Then
            LoadBookmarks()
            doc.RTB.GoToLine(arrBM(slot) + 1)
        End If
    End Sub

    Private Sub QuickFindToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickFindToolStripMenuItem1.Click
        If panelQF.Visible Then
            panelQF.Visible = False
        Else
            ' Hiding the error panel here also unchecks its menu item through
            ' pnlError_VisibleChanged.
            panelQF.Visible = True
            pnlError.Visible = False
        End If
    End Sub

    Private Sub txtQF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQF.KeyDown
        ' Enter runs the same search as the Next button, but only when there is text to find.
        If e.KeyCode = Keys.Enter And txtQF.Text <> "" Then
            btnQF_Next.PerformClick()
        End If
    End Sub

    Private Sub txtQF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQF.TextChanged
        Dim doc As frmDoc = CType(GetDoc(), frmDoc)
        If doc Is Nothing = False Then
            If txtQF.Text <> "" Then
                btnQF_Next.Enabled = True
                btnQF_Prev.Enabled = True
                ' Every edit searches the whole text from the start. When Find succeeds, it
                ' selects the match, so the first hit is highlighted as the user types.
                If doc.RTB.Find(txtQF.Text, 0, doc.RTB.Text.Length, RichTextBoxFinds.None) <> -1 Then
                    txtQF.BackColor = Color.White
                    btnQF_Next.Enabled = True
                    btnQF_Prev.Enabled = True
                    lblResult.Text = ""
                Else
                    ' On a miss, the old selection is collapsed, the box turns pink, and both
                    ' search buttons stay disabled until the text matches again.
                    doc.RTB.SelectionLength = 0
                    txtQF.BackColor = Color.MistyRose
                    Beep()
                    btnQF_Next.Enabled = False
                    btnQF_Prev.Enabled = False
                    lblResult.Text = "Text not found!"
                End If
            Else
                ' Empty search text resets the colour and selection and disables both buttons.
                btnQF_Next.Enabled = False
                btnQF_Prev.Enabled = False
                txtQF.BackColor = Color.White
                doc.RTB.SelectionLength = 0
            End If
        End If
    End Sub
End Class
