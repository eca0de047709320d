' Runs the main MDI window of a script editor: its startup and shutdown, the menu and toolbar
' commands, and the help tree on the side panel. At startup it creates the backup folder, asks for
' the maps folder if none is stored, restores the window's size and position, and reopens the
' documents from the last session or starts a new one. Every document command fetches the active
' child with GetDoc, casts it to frmDoc, and works on that child's RTB editor. Each toolbar button
' fires its matching menu item, so each command has one code path. NewFile, OpenFile and
' SaveFileAs set MapName, MapFilePath, DocumentSaved and DocumentChanged, which the Save command
' and the closing handler read later.
Imports System.IO
Imports System.Xml

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save LoadPrev
        If My.Settings.LoadPrev = True Then
            ' The list is rebuilt from scratch on each close, so it holds only the documents open
            ' at this moment.
            My.Settings.LPList.Clear()
            For i = 0 To MdiChildren.Length - 1
                ' Every MDI child must be a frmDoc, or this cast throws and stops the closing
                ' handler.
                Dim child As frmDoc = CType(MdiChildren(i), frmDoc)
                ' Documents that were never saved have an empty MapFilePath, so they are left out
                ' of the list and are not reopened at the next start.
                If child.MapFilePath = "" Then

                Else
                    My.Settings.LPList.Add(child.MapFilePath)
                End If
            Next
            My.Settings.Save()

        End If


        'Save Window and Location
        My.Settings.frmHeight = Me.Height
        My.Settings.frmWidth = Me.Width
        My.Settings.frmTop = Me.Top
        My.Settings.frmLeft = Me.Left
        ' The maximized flag is stored apart from the size and position, and the Load handler
        ' applies it after restoring them.
        If Me.WindowState = FormWindowState.Maximized Then
            My.Settings.frmMax = True
        Else
            My.Settings.frmMax = False
        End If

    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'Application Data path
        AppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ETScript3"

        'make sure AutoBackups dir exists
        If Not IO.Directory.Exists(AppDataPath & "\AutoBackups") Then
            Try
                IO.Directory.CreateDirectory(AppDataPath & "\AutoBackups")
                WriteLog("AutoBackup folder created succesfully.", False)
                WriteError("AutoBackup folder created succesfully.", False)
            Catch ex As Exception
                WriteLog("AutoBackup folder could not be created." & vbCrLf & ex.Message, True)
                WriteError("AutoBackup folder could not be created.", True)
                MessageBox.Show("AutoBackup folder could not be created." & vbCrLf & ex.Message, "ETScript 3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        If My.Settings.WolfPath = "" Then
            ' An empty WolfPath means no maps folder has been chosen yet, so this prompt returns
            ' at every start until a folder is picked.
            MessageBox.Show("Please choose your 'Wolfenstein - Enemy Territory\etmain\maps' directory containing your maps and script files.", "ETScript 3", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            'choose wolf path
            Using dlg As New FolderBrowserDialog()
                dlg.Description = "Select 'etmain\maps' directory" & vbCrLf &
                "Example: 'C:\Program Files\Wolfenstein - Enemy Territory\etmain\maps'"
' Answering No to the warning below jumps back to this label and shows the same dialog again, so
' the user may pick any number of times.
RESELECT_PATH:
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Forward slashes are turned into backslashes before the check, so
                    ' "etmain/maps" also counts as a match.
                    If dlg.SelectedPath.Replace("/", "\").EndsWith("etmain\maps") = False Then
                        If MessageBox.Show("Selected path does not end with 'etmain\maps'. Are you sure it is correct?" & vbCrLf & vbCrLf &
                        dlg.SelectedPath, "ETScript 3", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            GoTo RESELECT_PATH
                        Else
                            'save wolf path
                            My.Settings.WolfPath = dlg.SelectedPath
                        End If
                    End If
                    ' Any folder accepted here is stored, whether it passed the check or the user
                    ' confirmed it. If the dialog is cancelled, WolfPath stays empty.
                    My.Settings.WolfPath = dlg.SelectedPath

                End If
            End Using
        End If
        ' The settings are saved even when nothing above changed them, so a folder chosen here is
        ' kept even if the program later stops abnormally.
        My.Settings.Save()

        'Retrieve Window and Location data
        Me.Height = My.Settings.frmHeight
        Me.Width = My.Settings.frmWidth
        Me.Top = My.Settings.frmTop
        Me.Left = My.Settings.frmLeft
        ' Size and position are set first and the state second, so a window restored to Normal
        ' takes the stored bounds.
        If My.Settings.frmMax = True Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        'Show the Scriptcommands panel if setting enabled
        pnl.Visible = My.Settings.ShowTaskPane
        Splitter1.Visible = My.Settings.ShowTaskPane

        'Enable Timer if setting enabled
        If My.Settings.AutoBackup = True Then
            Timer1.Enabled = True
            ' The setting is in minutes and Timer.Interval is in milliseconds. For example, 5
            ' minutes gives 5 * 60 * 1000 = 300000. Timer.Interval does not accept values below 1,
            ' so ABMins must be at least 1 here.
            Timer1.Interval = My.Settings.ABMins * 60 * 1000
            lblAB.Text = "AutoBackup is enabled."
        Else
            Timer1.Enabled = False
            lblAB.Text = "AutoBackup is disabled."
        End If

        'Load a new document
        If My.Settings.LoadPrev = False Or My.Settings.LPList.Count = 0 Then
            NewFile()
        ElseIf My.Settings.LoadPrev = True AndAlso My.Settings.LPList.Count > 0 Then
            For i = 0 To My.Settings.LPList.Count - 1
                LoadNewDoc(My.Settings.LPList.Item(i))
            Next

        End If

        'Load Treeview
        LoadTreeViewFromXmlFile(My.Resources.IntelXML, tv1)
        ' AddTreeViewChildNodes expands the parents of every leaf through EnsureVisible, so the
        ' tree is collapsed afterwards to start closed.
        tv1.CollapseAll()

        'Set MDI
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is MdiClient Then
                Dim MyContainer As MdiContainer = New MdiContainer(ctl)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Opens the script at path s in a new child window, for paths stored from the last session.
    ''' Unlike OpenFile, it does not check for a file that is already open and does not add to the
    ''' recent list.
    ''' </summary>
    Public Sub LoadNewDoc(ByVal s As String)
        Dim NewDoc As New frmDoc
        NewDoc.Text = GetMapName(s)
        ' MdiParent has to be set before Show, so the document opens inside this window and not as
        ' a separate top-level form.
        NewDoc.MdiParent = Me
        NewDoc.Show()
        EnableButtons()
        NewDoc.MapName = GetMapName(s)
        NewDoc.MapFilePath = s
        NewDoc.OpenFile(s)
        ' The flags are reset after the file is loaded, so the document starts out unchanged and
        ' counts as saved to an existing path, whatever OpenFile set.
        NewDoc.DocumentChanged = False
        NewDoc.DocumentSaved = True
        NewDoc.UpdateTitle()

        LoadBookmarks()

    End Sub


    Private Sub NewToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NewToolStripMenuItem.Click
        NewFile()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenFile()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        ' A saved document has a real path, so Save writes to it directly. A document that was
        ' never saved goes to Save As to get a path first.
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            If child.DocumentSaved = True Then
                SaveFile()
            Else

                SaveFileAs()
            End If
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveFileAs()
    End Sub

    Private Sub SaveAsTemplateToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveAsTemplateToolStripMenuItem.Click

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub EditToolStripMenuItem_DropDownOpening(sender As Object, e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then

            ' Cut and Copy are offered only while text is selected.
            If child.RTB.SelectedText = "" Then
                CutToolStripMenuItem.Enabled = False
                CopyToolStripMenuItem.Enabled = False
            Else
                CutToolStripMenuItem.Enabled = True
                CopyToolStripMenuItem.Enabled = True

            End If
        End If
    End Sub

    Private Sub EditToolStripMenuItem_DropDownClosed(sender As Object, e As System.EventArgs) Handles EditToolStripMenuItem.DropDownClosed
        ' The toolbar and the document's context menu forward to Cut and Copy with PerformClick,
        ' which does nothing on a disabled item, so both are enabled again once the menu closes.
        CutToolStripMenuItem.Enabled = True
        CopyToolStripMenuItem.Enabled = True
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.RTF.Undo()
        End If
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' Mono's Redo throws on a line break the program inserted and leaves the document
            ' broken, so the text is put back as it was before the Redo, with no undo steps left.
            Dim text As String = child.RTB.Text
            Dim caret As Integer = child.RTB.SelectionStart
            Try
                child.RTB.RTF.Redo()
            Catch ex As NullReferenceException
                child.RTB.Text = text
                child.RTB.SelectionStart = caret
                child.RTB.RTF.ClearUndo()
            End Try
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.Cut()
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.Copy()
        End If

    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.Paste()
        End If
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.SelectAll()
        End If
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        ' Forms are used through their default instances. Created is False before the first show
        ' and after the form is closed, so a closed form is shown again, owned by this window, and
        ' an open one only gets focus.
        If frmOptions.Created = False Then
            frmOptions.Show(Me)
        Else
            frmOptions.Focus()
        End If
    End Sub

    Private Sub TaskPToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles TaskPToolStripMenuItem.Click
        If pnl.Visible = True Then
            pnl.Visible = False
            Splitter1.Visible = False
        Else
            pnl.Visible = True
            Splitter1.Visible = True
        End If
    End Sub

    Private Sub ErrorListToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ErrorListToolStripMenuItem.Click
        If pnlError.Visible = True Then
            pnlError.Visible = False
            Splitter2.Visible = False
        Else
            pnlError.Visible = True
            Splitter2.Visible = True
        End If
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CascadeToolStripMenuItem.Click

        ' Cascading offsets each window by 23 pixels right and down from the one before and gives
        ' them all 340x274. For example, the third window (x = 2) sits at (46, 46).
        Dim x As Integer
        Dim l As Integer = MdiChildren.Length
        If (l > 0) Then
            For x = 0 To l - 1
                MdiChildren(x).WindowState = FormWindowState.Normal
                MdiChildren(x).Left = x * 23
                MdiChildren(x).Top = x * 23
                MdiChildren(x).Height = 274
                MdiChildren(x).Width = 340
                ' Each window gets focus in turn, so the last one ends up in front.
                MdiChildren(x).Focus()
                MdiChildren(x).WindowState = FormWindowState.Normal
            Next
        End If


    End Sub

    Private Sub StackToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles StackToolStripMenuItem.Click

        ' Stacking splits the work-area height evenly, top to bottom, with full width. With 3
        ' windows and a height of 700, each is CInt(233.33) = 233 high and the tops are 0, 233 and
        ' CInt(466.67) = 467.
        Dim x As Integer
        Dim l As Integer = MdiChildren.Length
        If (l > 0) Then
            For x = 0 To l - 1
                MdiChildren(x).WindowState = FormWindowState.Normal
                MdiChildren(x).Left = 0
                MdiChildren(x).Top = CInt(x * (GetMdiWorkArea().Height / l))
                MdiChildren(x).Height = CInt(GetMdiWorkArea().Height / l)
                MdiChildren(x).Width = GetMdiWorkArea().Width
            Next
        End If


    End Sub

    Private Sub SideBySideToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SideBySideToolStripMenuItem.Click

        ' Side by side splits the work-area width evenly in the same way, with full height. With 4
        ' windows in a width of 1000, each is 250 wide at lefts 0, 250, 500 and 750.
        Dim x As Integer
        Dim l As Integer = MdiChildren.Length
        'Arrange the windows left to right
        If (l > 0) Then
            For x = 0 To l - 1
                MdiChildren(x).WindowState = FormWindowState.Normal
                MdiChildren(x).Top = 0
                MdiChildren(x).Height = GetMdiWorkArea().Height
                MdiChildren(x).Left = CInt(x * (GetMdiWorkArea().Width / l))
                MdiChildren(x).Width = CInt(GetMdiWorkArea().Width / l)
            Next
        End If
    End Sub

    Private Sub SquaredToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SquaredToolStripMenuItem.Click
        ' Only 3 or 4 open windows are arranged. Any other count leaves the windows as they are.
        Dim l As Integer = MdiChildren.Length
        ' With three windows, the first two share the top half and the third fills the whole
        ' bottom half.
        If l = 3 Then
            'Set child 1
            MdiChildren(0).WindowState = FormWindowState.Normal
            MdiChildren(0).Top = 0
            MdiChildren(0).Left = 0
            ' The Double result of dividing by 2 is converted to Integer on assignment, rounding
            ' halves to even. For example, 801 / 2 = 400.5 becomes 400.
            MdiChildren(0).Width = GetMdiWorkArea().Width / 2
            MdiChildren(0).Height = GetMdiWorkArea().Height / 2

            'Set child 2
            MdiChildren(1).WindowState = FormWindowState.Normal
            MdiChildren(1).Top = 0
            MdiChildren(1).Left = GetMdiWorkArea().Width / 2
            MdiChildren(1).Width = GetMdiWorkArea().Width / 2
            MdiChildren(1).Height = GetMdiWorkArea().Height / 2

            'Set child 3
            MdiChildren(2).WindowState = FormWindowState.Normal
            MdiChildren(2).Top = GetMdiWorkArea().Height / 2
            MdiChildren(2).Left = 0
            MdiChildren(2).Width = GetMdiWorkArea().Width
            MdiChildren(2).Height = GetMdiWorkArea().Height / 2
        End If

        ' With four windows, each takes one quarter: top-left, top-right, bottom-left,
        ' bottom-right, in child order.
        If l = 4 Then
            'Set child 1
            MdiChildren(0).WindowState = FormWindowState.Normal
            MdiChildren(0).Top = 0
            MdiChildren(0).Left = 0
            MdiChildren(0).Width = GetMdiWorkArea().Width / 2
            MdiChildren(0).Height = GetMdiWorkArea().Height / 2

            'Set child 2
            MdiChildren(1).WindowState = FormWindowState.Normal
            MdiChildren(1).Top = 0
            MdiChildren(1).Left = GetMdiWorkArea().Width / 2
            MdiChildren(1).Width = GetMdiWorkArea().Width / 2
            MdiChildren(1).Height = GetMdiWorkArea().Height / 2

            'Set child 3
            MdiChildren(2).WindowState = FormWindowState.Normal
            MdiChildren(2).Top = GetMdiWorkArea().Height / 2
            MdiChildren(2).Left = 0
            MdiChildren(2).Width = GetMdiWorkArea().Width / 2
            MdiChildren(2).Height = GetMdiWorkArea().Height / 2

            'Set child 4
            MdiChildren(3).WindowState = FormWindowState.Normal
            MdiChildren(3).Top = GetMdiWorkArea().Height / 2
            MdiChildren(3).Left = GetMdiWorkArea().Width / 2
            MdiChildren(3).Width = GetMdiWorkArea().Width / 2
            MdiChildren(3).Height = GetMdiWorkArea().Height / 2
        End If
    End Sub

    Private Sub MinimizeAllToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles MinimizeAllToolStripMenuItem.Click
        Dim x As Integer
        Dim l As Integer = MdiChildren.Length

        If (l > 0) Then
            For x = 0 To l - 1
                MdiChildren(x).WindowState = FormWindowState.Minimized


            Next

        End If
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' The confirmation is skipped when AskCloseAll is off.
        If My.Settings.AskCloseAll = True Then
            If MessageBox.Show("Are you sure you want to close all scripts?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If

        Dim x As Integer
        ' The count is taken once. Closing a child removes it from MdiChildren, so index 0 always
        ' points at the next remaining window.
        Dim l As Integer = MdiChildren.Length

        If (l > 0) Then
            For x = 0 To l - 1
                MdiChildren(0).Close()
            Next
        End If
    End Sub

    Private Sub FindReplaceToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FindReplaceToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' Find/Replace opens only for an active document that has text. An empty document
            ' exits without showing anything.
            If child.RTB.Text.Length < 1 Then Exit Sub
            If frmFind.Created = False Then
                frmFind.Show(Me)
            Else
                frmFind.Focus()
            End If
        End If
    End Sub

    Private Sub GoToToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles GoToToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            If frmGoTo.Created = False Then
                frmGoTo.Show(Me)
            Else
                frmGoTo.Focus()
            End If
        End If
    End Sub

    Private Sub InsertDateToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InsertDateToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' DateFormat is a .NET date format string applied to the current local time. The
            ' result replaces the selection, or is inserted at the caret if nothing is selected.
            Dim s As String = Now.ToString(My.Settings.DateFormat)
            child.RTB.SelectedText = s
        End If
    End Sub

    Private Sub InsertMapnameToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InsertMapnameToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' Untitled documents hold their window title as MapName, so inserting a name there
            ' gives text such as "Untitled 2".
            child.RTB.SelectedText = child.MapName
        End If
    End Sub

    Private Sub AccumCountToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles AccumCountToolStripMenuItem.Click
        If frmAccumCount.Created = False Then
            frmAccumCount.Show(Me)
        Else
            frmAccumCount.Focus()
        End If
    End Sub

    Private Sub BracketCountToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles BracketCountToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)

        'make sure there's a child
        If child Is Nothing Then Exit Sub

        'In rtb find the number of { and }
        Dim bc As Integer = child.RTB.CountBrackets
        If bc > 0 Then
            MessageBox.Show("There are " & bc & " too many opening brackets {, or there are " & bc & " closing brackets } missing!", "BracketCount Result", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf bc < 0 Then
            MessageBox.Show("There are " & Abs(bc) & " too many closing brackets }, or there are " & Abs(bc) & " opening brackets { missing!", "BracketCount Result", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ElseIf bc = 0 Then
            MessageBox.Show("The number of opening and closing brackets match.", "BracketCount Result", MessageBoxButtonS.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub CommentSelectionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CommentSelectionToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.CommentBlock()
        End If
    End Sub

    Private Sub UncommentSelectionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles UncommentSelectionToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.UnCommentBlock()
        End If
    End Sub

    Private Sub IndentSelectionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles IndentSelectionToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.MultiTab()
        End If
    End Sub

    Private Sub UnindentSelectionToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles UnindentSelectionToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            child.RTB.BackTab()
        End If
    End Sub

    Private Sub ConvertToLowerCaseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ConvertToLowerCaseToolStripMenuItem.Click
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' Only the selection is converted. With no selection, an empty string is written back
            ' and the text does not change.
            child.RTB.SelectedText = child.RTB.SelectedText.ToLower
        End If
    End Sub

    Private Sub AutoBackupManagerToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles AutoBackupManagerToolStripMenuItem.Click
        If frmABManager.Created = False Then
            frmABManager.Show(Me)
        Else
            frmABManager.Focus()
        End If
    End Sub

    Private Sub ROList_DropDownOpening(sender As Object, e As System.EventArgs) Handles ROList.DropDownOpening
        ' The recent-files submenu is rebuilt each time it opens, so it always shows the latest
        ' list.
        LoadROList()
    End Sub

    Private Sub ViewLogfileToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ViewLogfileToolStripMenuItem.Click
        ' This form is shown without an owner and without the Created check used for the other
        ' tool windows.
        frmErrorLog.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        If frmAbout.Created = False Then
            frmAbout.Show(Me)
        Else
            frmAbout.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The toolbar buttons below only fire their menu items, so a disabled menu item also leaves
    ''' its button without effect.
    ''' </summary>
    Private Sub NewToolStripButton_Click(sender As Object, e As System.EventArgs) Handles NewToolStripButton.Click
        NewToolStripMenuItem.PerformClick()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As System.EventArgs) Handles OpenToolStripButton.Click
        OpenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        SaveToolStripMenuItem.PerformClick()
    End Sub

    Private Sub CutToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CutToolStripButton.Click
        CutToolStripMenuItem.PerformClick()
    End Sub

    Private Sub CopyToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CopyToolStripButton.Click
        CopyToolStripMenuItem.PerformClick()

    End Sub

    Private Sub PasteToolStripButton_Click(sender As Object, e As System.EventArgs) Handles PasteToolStripButton.Click
        PasteToolStripMenuItem.PerformClick()

    End Sub

    Private Sub CascadeToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CascadeToolStripButton.Click
        CascadeToolStripMenuItem.PerformClick()
    End Sub

    Private Sub StackToolStripButton_Click(sender As Object, e As System.EventArgs) Handles StackToolStripButton.Click
        StackToolStripMenuItem.PerformClick()

    End Sub

    Private Sub SideToolStripButton_Click(sender As Object, e As System.EventArgs) Handles SideToolStripButton.Click
        SideBySideToolStripMenuItem.PerformClick()

    End Sub

    Private Sub SquareToolStripButton_Click(sender As Object, e As System.EventArgs) Handles SquareToolStripButton.Click
        SquaredToolStripMenuItem.PerformClick()

    End Sub

    Private Sub FindReplaceToolStripButton_Click(sender As Object, e As System.EventArgs) Handles FindReplaceToolStripButton.Click
        FindReplaceToolStripMenuItem.PerformClick()

    End Sub

    Private Sub GoToToolStripButton_Click(sender As Object, e As System.EventArgs) Handles GoToToolStripButton.Click
        GoToToolStripMenuItem.PerformClick()

    End Sub

    Private Sub BracketCountToolStripButton_Click(sender As Object, e As System.EventArgs) Handles BracketCountToolStripButton.Click
        BracketCountToolStripMenuItem.PerformClick()

    End Sub

    Private Sub CommentToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CommentToolStripButton.Click
        CommentSelectionToolStripMenuItem.PerformClick()

    End Sub

    Private Sub UnCommentToolStripButton_Click(sender As Object, e As System.EventArgs) Handles UnCommentToolStripButton.Click
        UncommentSelectionToolStripMenuItem.PerformClick()

    End Sub

    Public Sub NewFile()
        Dim NewDoc As New frmDoc
        ' The number is one more than the count of open children at the time. For example, with
        ' two windows open, the new one is "Untitled 3".
        Dim s As String = "Untitled " & MdiChildren.Length + 1
        NewDoc.Text = s
        NewDoc.MdiParent = Me
        NewDoc.Show()
        EnableButtons()

        'Load template if setting enabled
        If My.Settings.LoadTemplate = True Then
            If IO.File.Exists(AppDataPath & "\template.txt") Then
                NewDoc.RTB.Text = IO.File.ReadAllText(AppDataPath & "\template.txt")
            Else
                NewDoc.RTB.Text = My.Resources.def_template
            End If
        End If

        NewDoc.MapName = s
        ' The empty path and DocumentSaved = False together send a later Save to SaveFileAs.
        NewDoc.MapFilePath = ""
        NewDoc.DocumentSaved = False
        NewDoc.DocumentChanged = False
        NewDoc.UpdateTitle()

        LoadBookmarks()
    End Sub

    Public Sub OpenFile()
        Using dlg As New OpenFileDialog()
            dlg.Title = "Open Script File"
            dlg.Filter = "W:ET Script files (*.script)|*.script"
            dlg.InitialDirectory = My.Settings.WolfPath
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                'make sure the file is not already open
                For i = 0 To MdiChildren.Length - 1
                    Dim child As frmDoc = CType(MdiChildren(i), frmDoc)
                    If child.MapFilePath = dlg.FileName Then
                        MessageBox.Show("The following file is already open:" & vbCrLf & child.MapFilePath, "ETScript 3", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next

                Dim NewDoc As New frmDoc
                NewDoc.MapName = GetMapName(dlg.FileName)
                NewDoc.MapFilePath = dlg.FileName
                NewDoc.MdiParent = Me
                NewDoc.Text = GetMapName(dlg.FileName)
                NewDoc.Show()
                EnableButtons()
                ' The path and name are set before the file is loaded, and the flags are reset
                ' after it, so the document starts out unchanged.
                NewDoc.OpenFile(dlg.FileName)
                NewDoc.DocumentChanged = False
                NewDoc.DocumentSaved = True
                NewDoc.UpdateTitle()

                LoadBookmarks()
                ' Only files picked through this dialog are added to the recent list.
                AddToROList(NewDoc.MapName, NewDoc.MapFilePath)
            End If
        End Using
    End Sub

    Public Sub SaveFile()
        Dim child As frmDoc = CType(GetDoc(), frmDoc)
        If Not child Is Nothing Then
            ' Writes to the stored path without asking. The Save command calls this only for
            ' documents that already have a path.
            child.SaveFile(child.MapFilePath)
            child.DocumentSaved = True
            child.DocumentChanged = False
            child.UpdateTitle()
        End If
    End Sub

    Public Sub SaveFileAs()
        Using dlg As New SaveFileDialog()
            dlg.Title = "Save Script File"
            dlg.Filter = "W:ET Script Files (*.script)|*.script"
            dlg.InitialDirectory = My.Settings.WolfPath
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The active document is fetched after the dialog closes. If no document is open,
                ' the chosen name is dropped and nothing is written.
                Dim child As frmDoc = CType(GetDoc(), frmDoc)
                If Not child Is Nothing Then
                    child.SaveFile(dlg.FileName)
                    ' The name and path are taken from the new file, so later plain Saves go to
                    ' this file.
                    child.MapName = GetMapName(dlg.FileName)
                    child.MapFilePath = dlg.FileName
                    child.DocumentChanged = False
                    child.DocumentSaved = True
                    child.UpdateTitle()
                End If
            End If
        End Using
    End Sub

    Private Sub LoadTreeViewFromXmlFile(ByVal xml_text As String, ByVal trv As TreeView)
        Dim xml_doc As New XmlDocument
        ' LoadXml throws if the resource text is not well-formed XML, and that exception is not
        ' caught here.
        xml_doc.LoadXml(xml_text)

        trv.Nodes.Clear()
        ' The root element itself gets no node. Its children become the top level of the tree.
        AddTreeViewChildNodes(trv.Nodes, xml_doc.DocumentElement)

        xml_doc = Nothing
    End Sub

    Private Sub AddTreeViewChildNodes(ByVal parent_nodes As TreeNodeCollection, ByVal xml_node As XmlNode)
        For Each child_node As XmlNode In xml_node.ChildNodes
            ' Elements named descr1, descr2 or NOT_IN_TREEVIEW are skipped together with
            ' everything below them. Every other child node becomes a tree node.
            If Not (child_node.Name = "descr1" Or child_node.Name = "descr2" Or child_node.Name = "NOT_IN_TREEVIEW") Then
                ' Dots in element names become spaces, and the result is used as both key and
                ' text. For example, an element named "a.b" shows as "a b".
                Dim new_node As TreeNode = parent_nodes.Add(child_node.Name.Replace(".", " "), child_node.Name.Replace(".", " "))

                AddTreeViewChildNodes(new_node.Nodes, child_node)

                ' A node with no children after the recursion is a leaf. EnsureVisible expands all
                ' of its parents.
                If new_node.Nodes.Count = 0 Then new_node.EnsureVisible()
            End If
        Next
    End Sub

    Private Sub tv1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tv1.AfterSelect
        ' The text passed on has spaces where the XML element name had dots.
        Dim s As String = tv1.SelectedNode.Text
        GetDescription(s)
    End Sub
End Class
