''' <summary>
''' An editor window for one script file, shown as a maximized MDI child of frmMain, with keyword
''' autocomplete and a popup of command help. It loads and saves the text of RTB as plain text, and
''' it tracks unsaved edits for the title bar and for the prompt shown on close. Each text change
''' takes the word before the caret, filters sKeyWords by prefix into the list, places the list with
''' ShowList and fills the help panel with ShowIntel. KeyDown moves through the list, and Enter
''' calls EnterPressed to insert the rest of the chosen keyword. The flags blnBackSpace and Cancel
''' are set by key handling and each suppresses one later TextChanged pass. sKeyWords is filled in
''' Load, which must run before any typing.
''' </summary>
Public Class frmDoc

    ''' <summary>
    ''' DocumentChanged adds the "*" to the title and triggers the save prompt in FormClosing.
    ''' DocumentSaved is read only in FormClosing, where it chooses between Save and Save As.
    ''' </summary>
    Public DocumentChanged As Boolean, DocumentSaved As Boolean
    Public FileName As String, Loaded As Boolean
    ''' <summary>
    ''' These are backing fields for MapName and MapFilePath. Because they are Public, callers can
    ''' also set them directly without going through the properties.
    ''' </summary>
    Public _MapName As String, _MapFilePath As String

    ''' <summary>
    ''' Reads the whole file into the editor. On failure the text is left as it was, and the error
    ''' is shown in a message box, logged with WriteLog and reported through frmMain.WriteError.
    ''' </summary>
    Public Sub OpenFile(ByVal s As String)
        Try
            RTB.Text = IO.File.ReadAllText(s) 'Open the file
        Catch ex As Exception
            MessageBox.Show("An error occured while opening a file." & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteLog("An error occured while opening '" & s & "'." & vbNewLine & ex.Message, True)
            frmMain.WriteError("An error occured while opening '" & s & "'.", True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the editor text as plain text. Errors are reported the same three ways as in
    ''' OpenFile. This method does not clear DocumentChanged.
    ''' </summary>
    Public Sub SaveFile(ByVal s As String)
        Try
            RTB.SaveFile(s, RichTextBoxStreamType.PlainText) 'Save the file
        Catch ex As Exception
            MessageBox.Show("An error occured while saving a file." & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteLog("An error occured while saving '" & s & "'." & vbNewLine & ex.Message, True)
            frmMain.WriteError("An error occured while saving '" & s & "'.", True)
        End Try
    End Sub
#Region "AutoComplete"

    ''' <summary>
    ''' A click in the text dismisses both the autocomplete list and the help panel.
    ''' </summary>
    Private Sub RTB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTB.Click
        If list.Visible = True Then list.Visible = False
        If panelIntel.Visible = True Then panelIntel.Visible = False
    End Sub

    Private Sub RTB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTB.Enter
        Me.Focus()
        RTB.Focus()
    End Sub
    Private Sub RTB_SelectionChanged() Handles RTB.SelectionChanged
        Dim intChar As Integer
        ' intChar is the 1-based column: the caret index minus the index of the first character on
        ' its line, plus one. For example, a line starting at index 20 with the caret at 23 gives
        ' Ch 4.
        intChar = RTB.RTF.SelectionStart - RTB.RTF.GetFirstCharIndexFromLine(RTB.RTF.GetLineFromCharIndex(RTB.RTF.SelectionStart)) + 1
        frmMain.lblLine.Text = "Ln " & (RTB.RTF.GetLineFromCharIndex(RTB.RTF.SelectionStart) + 1).ToString & " Ch " & intChar.ToString
        ' Cut and Copy are enabled only while some text is selected.
        If RTB.SelectedText = "" Then
            frmMain.CutToolStripButton.Enabled = False
            frmMain.CopyToolStripButton.Enabled = False
        Else
            frmMain.CutToolStripButton.Enabled = True
            frmMain.CopyToolStripButton.Enabled = True
        End If
    End Sub
    
    Private Sub RTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTB.TextChanged
        panelIntel.Visible = False
        ' UpdateTitle runs only on the first change, when the "*" has to be added. Later
        ' keystrokes leave the title alone.
        If DocumentChanged = False Then DocumentChanged = True : UpdateTitle()
        DocumentChanged = True
        ' While Undo is set, the autocomplete pass is skipped entirely. The flag is not reset
        ' here.
        If Undo = True Then Exit Sub
        If My.Settings.Intellisense = True Then


            ' pos is the 0-based line of the caret. The bound check keeps the Lines lookup inside
            ' the array.
            Dim pos As Integer = RTB.RTF.GetLineFromCharIndex(RTB.RTF.SelectionStart)
            Dim commpos As Integer = 0
            If pos < RTB.RTF.Lines.Length Then
                Dim currline As String = CStr(RTB.RTF.Lines.GetValue(pos))
                ' commpos is the 1-based column of the first "//" on the line, or 0 if the line
                ' has none. Autocomplete then runs only when the caret is not inside a comment.
                commpos = InStr(currline, "//")
            End If


            ' The comment column is compared with the caret's column in its line.
            If commpos = 0 Or commpos > RTB.SelectionStart - RTB.RTF.GetFirstCharIndexFromLine(pos) - 1 Then
                ' Cancel and blnBackSpace are each cleared by the pass they suppress. If both are
                ' set, only Cancel is cleared here, so blnBackSpace also suppresses the next pass.
                If Cancel = True Then Cancel = False : Exit Sub
                If blnBackSpace = True Then blnBackSpace = False : Exit Sub
                Dim separatorPos As Integer
                ' InStrRev rejects a start of 0, so a caret at the very beginning is handled
                ' separately. No text comes before it in that case.
                If RTB.SelectionStart = 0 Then
                    separatorPos = 0
                Else
                    separatorPos = InStrRev(RTB.Text, vbNewLine, RTB.SelectionStart)
                    If InStrRev(RTB.Text, vbTab, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbTab, RTB.SelectionStart)
                    If InStrRev(RTB.Text, " ", RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, " ", RTB.SelectionStart)
                    ' vbLf is checked as well as vbNewLine so that a bare line feed also ends a
                    ' word.
                    If InStrRev(RTB.Text, vbLf, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbLf, RTB.SelectionStart)
                End If
                ' separatorPos is the 1-based position of the last separator at or before the
                ' caret, or 0 if there is none. For "wait 10" with the caret at 7, the space is at
                ' 5 and Word is "10".
                Dim Word As String = Mid(RTB.Text, separatorPos + 1, RTB.SelectionStart - separatorPos)
                ' An empty word means the caret sits right after a separator, so there is nothing
                ' to complete.
                If Word = "" Then list.Visible = False : Exit Sub
                ' The list is rebuilt from scratch on every keystroke.
                list.Items.Clear()
                Dim i As Integer = 0
                Dim firstpos As Integer
                Dim first As Boolean
                ' '' NORMAL AUTOCOMPLETE
                For i = 0 To UBound(sKeyWords)
                    ' Word becomes a Like pattern below. A '*', '?' or '#' in it would match
                    ' keywords it does not start, and a '[' makes the pattern invalid, so the
                    ' whole pass is dropped.
                    If InStr(1, Word, "*") > 0 Or InStr(1, Word, "[") > 0 Or InStr(1, Word, "?") > 0 Or InStr(1, Word, "#") > 0 Then Exit Sub
                    ' The appended "*" turns Word into a prefix match, so "wa" matches "wait" and
                    ' "wait_while_equal".
                    If sKeyWords(i) Like Word & "*" Then
                        list.Items.Add(sKeyWords(i))
                        If first = False Then first = True : firstpos = i
                        ' ShowList runs after each match. It resets the selection to index 0 and
                        ' re-measures the width, so the first matching keyword stays selected and
                        ' its help is the one shown.
                        ShowList()
                        ShowIntel(list.SelectedItem.ToString)
                        RTB.Focus()
                        ' An exact match hides the list. Any later match in the loop calls
                        ' ShowList again, which makes the list visible once more.
                        If Word = list.SelectedItem.ToString Then list.Visible = False
                    End If
                Next
                If list.Items.Count = 0 Then list.Visible = False : Exit Sub
            End If
        End If
    End Sub
    Public Sub UpdateTitle()
        ' The title is the map name, with "*" appended while there are unsaved changes.
        Me.Text = Me.MapName
        If DocumentChanged = True Then Me.Text &= "*"
    End Sub
    Public Property MapName() As String
        Get
            Return _MapName
        End Get
        Set(ByVal value As String)
            _MapName = value
        End Set
    End Property
    Public Property MapFilePath() As String
        Get
            Return _MapFilePath
        End Get
        Set(ByVal value As String)
            _MapFilePath = value
        End Set
    End Property

    Private Sub frmDoc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The main window's buttons are disabled when the MDI child count is exactly one at this
        ' point, which treats this form as the last open document.
        If frmMain.MdiChildren.Length = 1 Then frmMain.DisableButtons()
    End Sub

    Private Sub frmDoc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DocumentChanged = True Then
            ' DialogResult and MsgBoxResult use the same numeric values for Yes, No and Cancel, so
            ' the cast result can be compared directly. Closing the box without choosing counts as
            ' Cancel.
            Dim result As MsgBoxResult = CType(MessageBox.Show("Scriptfile '" & Me.MapName & "' has changed. Do you want to save before closing?", "ETScript 3", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)

            If result = MsgBoxResult.Yes Then
                ' DocumentSaved picks Save when the document already has a file and Save As
                ' otherwise. Both save the active document, so this one is activated first.
                Me.Activate()
                If Me.DocumentSaved = True Then
                    frmMain.SaveFile()
                Else
                    frmMain.SaveFileAs()
                End If
                ' A Save As that was cancelled leaves the document changed, and it stays open.
                If Me.DocumentChanged = True Then e.Cancel = True
            ElseIf result = MsgBoxResult.No Then
                ' Do nothing, let it close
            Else
                ' Cancel keeps the form open with its changes.
                e.Cancel = True
            End If
        Else
            ' Let it close
        End If
    End Sub

#Region "Intellisense"
    Private Sub RTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTB.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' GetWord picks out the whitespace-delimited word under the mouse pointer.
            Dim word As String = GetWord(e.X, e.Y)
            ' The menu item is offered only for a word that is non-blank after trimming. Otherwise
            ' the item and its separator are hidden.
            If Not word Is Nothing AndAlso (Not word.Trim = "" And (InStr(word, " ") = 0 Or InStr(word, vbTab) = 0 Or InStr(word, vbNewLine) = 0)) Then
                ShowIntelToolStripMenuItem.Visible = True
                sep.Visible = True
                ShowIntelToolStripMenuItem.Text = "Show Intel on '" & word & "'"
                ' Tag holds the bare word so the click handler can search for it without parsing
                ' the menu text.
                ShowIntelToolStripMenuItem.Tag = word
            Else
                ShowIntelToolStripMenuItem.Visible = False
                sep.Visible = False
            End If
            RTB.ContextMenuStrip = ContextMenuStrip1
            ' The menu's x position is shifted by the widths of the line-number panel and the
            ' splitter, so e.X is treated as relative to the text area to their right.
            RTB.ContextMenuStrip.Show(RTB, New Point(e.X + RTB.Panel_LineNumbers.Width + RTB.Splitter.Width, e.Y))
        End If
    End Sub
    ''' <summary>
    ''' Scans back from the character under the point to the previous separator, using the same
    ''' rules as TextChanged. It then scans forward for the nearest space, tab, line feed or CR-LF.
    ''' It returns Nothing when no separator follows the word.
    ''' </summary>
    Public Function GetWord(ByVal x As Integer, ByVal y As Integer)
        With RTB.RTF
            Dim separatorPos As Integer
            ' GetCharIndexFromPosition gives the character nearest to the point, even when the
            ' point lies past the end of a line.
            Dim charPos As Integer = .GetCharIndexFromPosition(New System.Drawing.Point(x, y))
            If charPos = 0 Then
                separatorPos = 0
            Else
                separatorPos = InStrRev(RTB.Text, vbNewLine, charPos)
                If InStrRev(RTB.Text, vbTab, charPos) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbTab, charPos)
                If InStrRev(RTB.Text, " ", charPos) > separatorPos Then separatorPos = InStrRev(RTB.Text, " ", charPos)
                If InStrRev(RTB.Text, vbLf, charPos) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbLf, charPos)
            End If
            ' nextSeparatorPos starts as the 1-based position of the next space, or 0 if there is
            ' none.
            Dim nextSeparatorPos As Integer = InStr(separatorPos + 1, RTB.Text, " ")
            ' A tab or line break also ends the word, when it comes first or no space follows.
            If (InStr(separatorPos + 1, RTB.Text, vbTab) < nextSeparatorPos Or nextSeparatorPos = 0) And InStr(separatorPos + 1, RTB.Text, vbTab) > 0 Then nextSeparatorPos = InStr(separatorPos + 1, RTB.Text, vbTab)
            If (InStr(separatorPos + 1, RTB.Text, vbLf) < nextSeparatorPos Or nextSeparatorPos = 0) And InStr(separatorPos + 1, RTB.Text, vbLf) > 0 Then nextSeparatorPos = InStr(separatorPos + 1, RTB.Text, vbLf)
            ' vbNewLine is found at its CR, which comes before the LF. A CR-LF line ending
            ' therefore cuts the word at the CR.
            If (InStr(separatorPos + 1, RTB.Text, vbNewLine) < nextSeparatorPos Or nextSeparatorPos = 0) And InStr(separatorPos + 1, RTB.Text, vbNewLine) > 0 Then nextSeparatorPos = InStr(separatorPos + 1, RTB.Text, vbNewLine)
            ' The last word of the text, with nothing after it, gives Nothing, so the menu item is
            ' hidden for it.
            If nextSeparatorPos = 0 Then Return Nothing
            ' For "wait 10" with a click inside "wait", separatorPos is 0 and nextSeparatorPos
            ' is 5, so Mid(1, 4) returns "wait".
            Return Mid(RTB.Text, separatorPos + 1, nextSeparatorPos - separatorPos - 1)
        End With
    End Function

    Private Sub ShowIntelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowIntelToolStripMenuItem.Click
        If ShowIntelToolStripMenuItem.Tag <> "" Then
            ' TreeNodeCollection.Find matches on node keys (Name) and searches the whole tree
            ' here, not only the top level.
            Dim foundNodes() As TreeNode = frmMain.tv1.Nodes.Find(ShowIntelToolStripMenuItem.Tag, True)
            If Not foundNodes Is Nothing And foundNodes.Length > 0 Then
                ' If frmMain's task panel is hidden, it is shown by clicking its menu item before
                ' the found node is selected.
                If Not frmMain.pnl.Visible = True Then frmMain.TaskPToolStripMenuItem.PerformClick()
                frmMain.tv1.CollapseAll()
                frmMain.tv1.SelectedNode = foundNodes(0)
                frmMain.tv1.Focus()
            Else
                ' When no node is found, the usage and description labels are cleared instead.
                frmMain.tv1.CollapseAll()
                frmMain.lblUsage.Text = ""
                frmMain.lblDescr.Text = ""
            End If
        End If
    End Sub
#End Region
#End Region

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' The context-menu items click the matching items in frmMain's menu, which reuses the main
        ' window's handlers.
        frmMain.CutToolStripMenuItem.PerformClick()
    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        frmMain.CopyToolStripMenuItem.PerformClick()
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        frmMain.PasteToolStripMenuItem.PerformClick()
    End Sub
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        frmMain.SelectAllToolStripMenuItem.PerformClick()
    End Sub

    Private Sub frmDoc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub frmDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = frmMain
        Me.WindowState = FormWindowState.Maximized
        ' Both strings are pipe-separated and are joined with one more "|" before the split. Their
        ' order, server words first and then client words, is the order in which matches appear in
        ' the list.
        Dim server As String = "default|underconstruction|invisible|game_manager|trigger|activate|buildstart|built|death|decayed|defused|destroyed|dynamited|failed|mg42|mount|mg42|unmount|message|pain|playerstart|rebirth|spawn|setglobalfog|spawnrubble|setautospawn|mu_fade|mu_play|mu_queue|mu_start|mu_stop|wm_allied_respawntime|wm_axis_respawntime|wm_set_defending_team|wm_set_round_timelimit|cvar|setdebuglevel|wm_objective_status|wm_number_of_objectives|setchargetimefactor|sethqstatus|setdamagable|settankammo|constructible_chargebarreq|constructible_class|constructible_constructxpbonus|constructible_destructxpbonus|constructible_duration|constructible_health|constructible_weaponclass|setmodelfrombrushmodel|wm_endround|accum|globalaccum|resetscript|self|global|player|wait|alertentity|kill|remove|wm_announce_icon|wm_announce|wm_voiceannounce|wm_setwinner|wm_addteamvoiceannounce|wm_removeteamvoiceannounce|wm_teamvoiceannounce|changemodel|remapshader|remapshaderflush|setstate|attachtotag|abortmove|attatchtotrain|faceangles|followpath|followspline|gotomarker|halt|setposition|setrotation|setspeed|stoprotation|freezeanimation|random|playanim|startanim|unfreezeanimation|allowtankenter|allowtankexit|disablespeaker|enablespeaker|fadeallsounds|playsound|stopsound|togglespeaker"
        Dim client As String = "bitreset|bitset|inc|set|set_to_dynamitecount|abortifwarmup|abort_if_bitset|abort_if_equal|abort_if_greater_than|abort_if_less_than|abort_if_not_bitset|abort_if_not_equal|trigger_if_equal|wait_while_equal"
        RTB.TextEditor_CommentCharacter = "//"
        Dim keywords As String = server & "|" & client
        sKeyWords = keywords.Split("|")
        LoadOptions()
        ' Parenting the label to the panel with a transparent back colour lets the panel's
        ' gradient show behind the text.
        lblIntel.Parent = panelIntel
        lblIntel.BackColor = Color.Transparent
    End Sub

    Public Sub LoadOptions()
        ' Reload reads the stored settings again before they are applied. Because of that, calling
        ' LoadOptions again picks up options saved since the form opened.
        My.Settings.Reload()
        RTB.Sidebar_ShowLineNumbers = My.Settings.DrawLineNumbers
        RTB.TextEditor_Font = My.Settings.Font
        RTB.TextEditor_NormalTextColor = My.Settings.FontColor
    End Sub

    Private Sub RTB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RTB.KeyPress
        ' With BlockIndent on, a typed "{" is swallowed and RTB.BlockIndent inserts the block
        ' instead.
        If e.KeyChar = "{" Then
            If My.Settings.BlockIndent = True Then
                e.Handled = True
                RTB.BlockIndent()
            End If
        End If
        If e.KeyChar = "[" Then
            ' The "[" to "{" swap comes after the "{" check, so the converted brace is inserted as
            ' plain text without block indentation.
            If My.Settings.TypeBrack = True Then e.KeyChar = "{"
        End If
        ' The tab character is swallowed because Tab is already handled in KeyDown.
        If e.KeyChar = vbTab Then e.Handled = True
    End Sub
    Private Sub RTB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTB.KeyDown
        ' blnBackSpace is set on every Backspace, whether or not the list is visible, so deleting
        ' never opens the list.
        If e.KeyCode = Keys.Back Then blnBackSpace = True
        If e.KeyCode = Keys.ControlKey Then CtrlDown = True : e.Handled = True

        If e.KeyCode = Keys.Tab Then
            ' Mono inserts the tab on KeyDown unless it is handled here.
            e.Handled = True
            If e.Shift = True Then
                RTB.BackTab()
            Else
                RTB.MultiTab()
            End If
        End If

        If My.Settings.AutoComplete = True Then
            If list.Visible = True Then
                ' Up and Down move through the list, stopping at its ends. Marking them handled
                ' keeps the caret from moving.
                If e.KeyCode = Keys.Down Then
                    e.Handled = True
                    If list.SelectedIndex < list.Items.Count - 1 Then list.SelectedIndex += 1
                End If
                If e.KeyCode = Keys.Up Then
                    e.Handled = True
                    If list.SelectedIndex > 0 Then list.SelectedIndex -= 1
                End If

                If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left Then
                    list.Visible = False
                End If
                ' Escape or Backspace while the list is open deletes any selected text, hides the
                ' list and sets Cancel, so the resulting TextChanged does not reopen it.
                If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Back Then
                    blnBackSpace = True
                    RTB.SelectedText = ""
                    list.Visible = False
                    Cancel = True
                End If
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If My.Settings.AutoComplete = True And list.Visible = True Then
                ' With the list visible but empty, Enter falls through as a normal key press, and
                ' auto-indent is not applied.
                If list.Items.Count = 0 Then Exit Sub
                If list.SelectedItem.ToString.Length > 0 Then
                    ' SuppressKeyPress keeps the newline out of the text when Enter accepts a
                    ' completion or auto-indents.
                    e.SuppressKeyPress = True
                    EnterPressed()
                End If
            ElseIf My.Settings.AutoIndent = True Then
                e.SuppressKeyPress = True
                RTB.AutoIndent()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Replaces the partial word before the caret with the given word. The selection start moves
    ''' back by the partial word's length and the length grows by the same amount. For example, "wa"
    ''' ending at index 10 gives the selection 8 to 10, which is overwritten with "wait".
    ''' </summary>
    Public Sub AC_SetWord(ByVal word As String)
        Dim separatorPos As Integer
        If RTB.SelectionStart = 0 Then
            separatorPos = 0
        Else
            separatorPos = InStrRev(RTB.Text, vbNewLine, RTB.SelectionStart)
            If InStrRev(RTB.Text, vbTab, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbTab, RTB.SelectionStart)
            If InStrRev(RTB.Text, " ", RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, " ", RTB.SelectionStart)
            If InStrRev(RTB.Text, vbLf, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbLf, RTB.SelectionStart)
        End If
        Dim tmpWord As String = Mid(RTB.Text, separatorPos + 1, RTB.SelectionStart - separatorPos)
        RTB.SelectionStart -= tmpWord.Length
        RTB.SelectionLength += tmpWord.Length
        RTB.SelectedText = word
        list.Visible = False
    End Sub
    Public Sub ShowList()
        Dim tmp As Graphics = Me.CreateGraphics
        Dim i As Integer
        ' The line height is taken from the height of "H" in the editor font. The list is placed
        ' that far plus 5 pixels below the caret line.
        Dim size As Single = tmp.MeasureString("H", RTB.Font).Height
        Dim itemsize As Integer = CInt(size)
        Dim linepos As System.Drawing.Point = RTB.GetPositionFromCharIndex(RTB.SelectionStart)
        Dim xPos As Integer = linepos.X + RTB.Panel_LineNumbers.Width + RTB.Splitter.Width
        Dim yPos As Integer = linepos.Y + itemsize + 5
        ' Selecting index 0 raises SelectedIndexChanged when the index changes, and that handler
        ' shows the help for the first item.
        list.SelectedIndex = 0
        Dim maxsize As Integer = 0
        For i = 0 To list.Items.Count - 1
            If tmp.MeasureString(list.Items(i), list.Font).Width > maxsize Then maxsize = CInt(tmp.MeasureString(list.Items(i), list.Font).Width)
        Next
        list.Top = yPos
        list.Left = xPos
        ' The list width is the widest item's measured width plus a fixed margin.
        list.Width = maxsize + 17
        list.Visible = True
        ' These lines pull the list back inside when it would overflow the right or bottom edge.
        If list.Left + list.Width > RTB.Width Then list.Left = Me.Width - list.Width
        If list.Top + list.Height > Me.Height Then list.Top = Me.Height - list.Height
        tmp.Dispose()
    End Sub
    ''' <summary>
    ''' Inserts only the part of the selected keyword not yet typed. With "wa" typed and "wait"
    ''' selected, Mid("wait", 3, 2) gives "it" at the caret. This relies on the prefix filter in
    ''' TextChanged, which guarantees that the item starts with the typed text.
    ''' </summary>
    Public Sub EnterPressed()
        Dim separatorPos As Integer
        If RTB.SelectionStart = 0 Then
            separatorPos = 0
        Else
            separatorPos = InStrRev(RTB.Text, vbNewLine, RTB.SelectionStart)
            If InStrRev(RTB.Text, vbTab, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbTab, RTB.SelectionStart)
            If InStrRev(RTB.Text, " ", RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, " ", RTB.SelectionStart)
            If InStrRev(RTB.Text, vbLf, RTB.SelectionStart) > separatorPos Then separatorPos = InStrRev(RTB.Text, vbLf, RTB.SelectionStart)
        End If
        Dim tmpWord As String = Mid(RTB.Text, separatorPos + 1, RTB.SelectionStart - separatorPos)
        RTB.SelectedText = Mid(list.Text, tmpWord.Length + 1, list.Text.Length - tmpWord.Length)
        list.Visible = False
    End Sub
    Public Sub ShowIntel(ByVal cmd As String, Optional ByVal x As Integer = -1, Optional ByVal y As Integer = -1)
        If My.Settings.Intellisense = True Then
            Dim tmp As Graphics = Me.CreateGraphics
            Dim Intel As String = ""
            ' Help for setglobalfog is built in the code. Every other command is looked up in the
            ' IntelXML resource.
            If cmd = "setglobalfog" Then
                Intel = "setglobalfog 0 [duration] [red] [green] [blue] [depthForOpaque]" & vbNewLine & "setglobalfog 1 [duration]" & vbNewLine & "Changes the global fog in a map, optionally to a specific color and density."
            Else
                Dim d As New System.Xml.XmlDocument
                ' With no XmlResolver, the document cannot pull in external entities or DTDs while
                ' it loads.
                d.XmlResolver = Nothing
                d.LoadXml(My.Resources.IntelXML)
                ' The resource is parsed again on each call. Under the root there are group nodes,
                ' whose child elements are named after commands. The first child of a command is
                ' its usage and the second its description. If several elements match, the last
                ' one wins.
                For Each i As Xml.XmlNode In d.DocumentElement.ChildNodes
                    For Each n As Xml.XmlNode In i.ChildNodes
                        ' XML element names cannot contain spaces, so a command with a space is
                        ' looked up with dots in its place.
                        If n.Name = cmd.Replace(" ", ".") Then
                            Intel = n.ChildNodes.Item(0).InnerText & vbNewLine & n.ChildNodes.Item(1).InnerText
                        End If
                    Next
                Next
            End If
            ' The panel's size comes from the text measured in Control.DefaultFont, plus a 2-pixel
            ' border.
            Dim linesize As Integer = CInt(tmp.MeasureString(Intel, Control.DefaultFont).Height)
            Dim panelWidth As Integer = CInt(tmp.MeasureString(Intel, Control.DefaultFont).Width)
            If Not Intel = "" Then
                panelIntel.Visible = True
                ' Explicit coordinates place the panel there. With the default -1 it goes 2 pixels
                ' below the list.
                If x > -1 And y > -1 Then
                    panelIntel.Top = y
                    panelIntel.Left = x
                Else
                    panelIntel.Top = list.Top + list.Height + 2
                    panelIntel.Left = list.Left
                End If
                panelIntel.Height = linesize + 2
                panelIntel.Width = panelWidth + 2
                If panelIntel.Left + panelIntel.Width > RTB.Width Then panelIntel.Left = RTB.Width - panelIntel.Width
                ' If the panel would overflow the bottom of the editor, it is moved above the list
                ' instead.
                If panelIntel.Top + panelIntel.Height > RTB.Height Then panelIntel.Top = list.Top - panelIntel.Height - 3
                lblIntel.Text = Intel
            Else
                panelIntel.Visible = False
            End If
            tmp.Dispose()
        End If
    End Sub
    Private Sub list_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list.DoubleClick
        EnterPressed()
    End Sub

    Private Sub list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list.SelectedIndexChanged
        ' Clearing the items can raise this with no item selected.
        If Not list.SelectedItem Is Nothing Then ShowIntel(list.SelectedItem.ToString)
    End Sub
    Private Sub list_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles list.VisibleChanged
        ' Showing the list sets IsShowingIntel. Hiding it clears the flag and also hides the help
        ' panel.
        If list.Visible = True Then IsShowingIntel = True : Exit Sub
        IsShowingIntel = False
        panelIntel.Visible = False
    End Sub

    Private Sub panelIntel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelIntel.Paint
        ' On Error Resume Next makes this paint handler ignore any error rather than raise it.
        On Error Resume Next
        ' The panel is resized to fit the label and then filled with a vertical gradient from
        ' white to a grey-blue.
        panelIntel.Height = lblIntel.Height + 3
        panelIntel.Width = lblIntel.Width
        Dim g As Graphics = e.Graphics
        Dim r As New Rectangle(0, 0, panelIntel.Width, panelIntel.Height)
        Dim b As New System.Drawing.Drawing2D.LinearGradientBrush(r, Color.White, Color.FromArgb(255, 196, 203, 219), Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(b, r)
        b.Dispose()
    End Sub
    Private Sub lblIntel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblIntel.Paint
        ' The panel size follows the label each time the label repaints, for example after its
        ' text changes.
        panelIntel.Height = lblIntel.Height + 3
        panelIntel.Width = lblIntel.Width
    End Sub


    Public first As Boolean
    Private IntelText As String
    ''' <summary>
    ''' These flags are set from outside TextChanged and are read at the start of its autocomplete
    ''' pass.
    ''' </summary>
    Public blnBackSpace As Boolean, Cancel As Boolean, Undo As Boolean
    Private CtrlDown As Boolean = False, Selecting As Boolean = False

    ''' <summary>
    ''' sKeyWords is filled in Load. TextChanged reads its bounds, so it has to be set before
    ''' autocomplete runs.
    ''' </summary>
    Public sKeyWords() As String
    Private Sub RTB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTB.Load

    End Sub
End Class
