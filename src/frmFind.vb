''' <summary>
''' A find-and-replace dialog that works on the rich text box of whichever document is the active
''' MDI child of frmMain, found fresh by GetDoc on each action. The find-only tab and the replace
''' tab each have their own search box and button, but both share one search history list in
''' My.Settings; the replace box has its own list. Each list is saved after a search or replace and
''' reloaded into the combo boxes, newest first. The check box options and the last tab are restored
''' on Load and stored again on FormClosing.
''' </summary>
Public Class frmFind
    Private col As New Collection

    ''' <summary>
    ''' Returns Nothing when no document is open; the cast of Nothing also gives Nothing, so the
    ''' order of the cast and the test does not change the result.
    ''' </summary>
    Public Function GetDoc() As frmDoc
        Dim curDoc As frmDoc

        curDoc = CType(frmMain.ActiveMdiChild, frmDoc)
        If (frmMain.ActiveMdiChild Is Nothing) Then Return Nothing
        Return curDoc
    End Function
    ''' <summary>
    ''' Reload first so the lists match what is stored on disk. Each list is read from its end back
    ''' to index 0, so the newest entry comes first: stored [a, b, c] shows as c, b, a.
    ''' </summary>
    Private Sub LoadHistory()
        Dim x As Integer = 0

        My.Settings.Reload()

        cmbFind1.Items.Clear()
        x = My.Settings.FindHist.Count
        While x >= 1
            cmbFind1.Items.Add(My.Settings.FindHist(x - 1))
            x -= 1
        End While

        cmbFind2.Items.Clear()
        x = My.Settings.FindHist.Count
        While x >= 1
            cmbFind2.Items.Add(My.Settings.FindHist(x - 1))
            x -= 1
        End While

        cmbReplace.Items.Clear()
        x = My.Settings.ReplaceHist.Count
        While x >= 1
            cmbReplace.Items.Add(My.Settings.ReplaceHist(x - 1))
            x -= 1
        End While

    End Sub
    ''' <summary>
    ''' Keeps at most 25 search strings, oldest at index 0. Empty strings and strings already stored
    ''' are skipped, so a repeated search does not move that entry to the front.
    ''' </summary>
    Private Sub SaveHistory(ByVal str As String)
        My.Settings.Reload()

        If str = "" Then Return
        If My.Settings.FindHist.Contains(str) Then Return

        ' At 25 entries each item moves down one place, which drops index 0 and leaves the last
        ' two slots equal; removing the last slot gives 24, and the Add brings the count back to
        ' 25.
        If My.Settings.FindHist.Count >= 25 Then
            For x As Integer = 1 To My.Settings.FindHist.Count - 1
                My.Settings.FindHist(x - 1) = My.Settings.FindHist(x)
            Next
            My.Settings.FindHist.RemoveAt(My.Settings.FindHist.Count - 1)
        End If
        My.Settings.FindHist.Add(str)
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Same rules as SaveHistory (25-entry cap, no empty strings, no repeats), applied to the
    ''' replace history.
    ''' </summary>
    Private Sub SaveReplaceHistory(ByVal str As String)
        My.Settings.Reload()

        If str = "" Then Return
        If My.Settings.ReplaceHist.Contains(str) Then Return

        If My.Settings.ReplaceHist.Count >= 25 Then
            For x As Integer = 1 To My.Settings.ReplaceHist.Count - 1
                My.Settings.ReplaceHist(x - 1) = My.Settings.ReplaceHist(x)
            Next
            My.Settings.ReplaceHist.RemoveAt(My.Settings.ReplaceHist.Count - 1)
        End If
        My.Settings.ReplaceHist.Add(str)
        My.Settings.Save()
    End Sub

    Private Sub frmFind_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveOptions()
    End Sub

    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim curDoc As frmDoc

        LoadOptions()

        curDoc = GetDoc()

        ' The selection fills the search boxes only if it is non-empty and on a single line.
        If (curDoc.RTB.SelectedText.Length > 0 AndAlso curDoc.RTB.SelectedText.Contains(vbNewLine) = False) Then
            cmbFind1.Text = curDoc.RTB.SelectedText
            cmbFind1.SelectionLength = curDoc.RTB.SelectedText.Length
        End If

        If (curDoc.RTB.SelectedText.Length > 0 AndAlso curDoc.RTB.SelectedText.Contains(vbNewLine) = False) Then
            cmbFind2.Text = curDoc.RTB.SelectedText
            cmbFind2.SelectionLength = curDoc.RTB.SelectedText.Length
        End If

        ' frStartTab holds the tab index saved by SaveOptions; 0 opens the find tab and any other
        ' value opens the replace tab.
        If (My.Settings.frStartTab = 0) Then
            TabControl1.SelectedTab = TabPage1
        Else
            TabControl1.SelectedTab = TabPage2
        End If

        My.Settings.Reload()
        LoadHistory()
        EnableButtons()

        If (curDoc IsNot Nothing) Then
            Me.Text = "Go to - Searching in '" & curDoc.MapName & "'."
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reload drops any settings changed in memory but not saved, so the boxes show the stored
    ''' values.
    ''' </summary>
    Private Sub LoadOptions()
        With My.Settings
            .Reload()

            chkMatchCase.Checked = .frMatchCase
            chkWholeWord.Checked = .frWholeWord
            chkUp.Checked = .frUp
        End With
    End Sub
    Private Sub SaveOptions()
        With My.Settings
            .Reload()

            .frMatchCase = chkMatchCase.Checked
            .frWholeWord = chkWholeWord.Checked
            .frUp = chkUp.Checked
            .frStartTab = TabControl1.SelectedIndex

            .Save()
        End With
    End Sub

    ''' <summary>
    ''' Moves focus to the search box of the newly shown tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If (TabControl1.SelectedIndex = 0) Then
            cmbFind1.Focus()
        Else
            cmbFind2.Focus()
        End If
    End Sub

    Private Sub cmbFind1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFind1.SelectedIndexChanged
        EnableButtons()
    End Sub
    Private Sub cmbFind2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFind2.SelectedIndexChanged
        EnableButtons()
    End Sub
    Private Sub cmbFind2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFind2.TextChanged
        EnableButtons()
    End Sub
    Private Sub cmbFind1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFind1.TextChanged
        EnableButtons()
    End Sub

    ''' <summary>
    ''' Each button is enabled only while its tab's search box has text, so Find is never called
    ''' with an empty string.
    ''' </summary>
    Public Sub EnableButtons()
        If (cmbFind1.Text = "") Then
            btnFind1.Enabled = False
        Else
            btnFind1.Enabled = True
        End If

        If (cmbFind2.Text = "") Then
            btnFind2.Enabled = False
            btnReplace.Enabled = False
            btnReplaceAll.Enabled = False
        Else
            btnFind2.Enabled = True
            btnReplace.Enabled = True
            btnReplaceAll.Enabled = True
        End If
    End Sub

    Private Sub btnFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind1.Click
        Dim start As Long
        Dim ende As Long
        Dim findOptions As Integer = 0
        Dim curDoc As frmDoc

        ' RichTextBoxFinds values are separate bits, so adding them gives the same flags as Or.
        If (chkMatchCase.Checked = True) Then
            findOptions += RichTextBoxFinds.MatchCase
        End If
        If (chkWholeWord.Checked = True) Then
            findOptions += RichTextBoxFinds.WholeWord
        End If
        If (chkUp.Checked = True) Then
            findOptions += RichTextBoxFinds.Reverse
        End If

        curDoc = GetDoc()
        If (curDoc Is Nothing) Then Exit Sub

        ' Searching up covers the text from 0 to the selection start, with Reverse so the nearest
        ' match before the caret is found. Searching down starts after the current selection: with
        ' the selection at 10 and length 3, the search runs from 13 to the end of the text, so the
        ' match already selected is not found again.
        If (chkUp.Checked = True) Then
            start = 0
            ende = curDoc.RTB.SelectionStart
        Else
            start = curDoc.RTB.SelectionStart + curDoc.RTB.SelectionLength
            ende = curDoc.RTB.Text.Length
        End If

        ' Find selects the match in the document, or returns -1 when there is no match in that
        ' range.
        If (curDoc.RTB.Find(cmbFind1.Text, start, ende, findOptions) = -1) Then
            MessageBox.Show("No more occurences of '" & cmbFind1.Text & "' have been found.", "Not found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' History is saved even when nothing is found, then reloaded so the new entry appears at
        ' once.
        SaveHistory(cmbFind1.Text)
        LoadHistory()
    End Sub

    ''' <summary>
    ''' Same search as btnFind2's twin btnFind1_Click, but it reads cmbFind2 and serves the replace
    ''' tab.
    ''' </summary>
    Private Sub btnFind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind2.Click
        Dim start As Long
        Dim ende As Long
        Dim findOptions As Integer = 0
        Dim curDoc As frmDoc

        If (chkMatchCase.Checked = True) Then
            findOptions += RichTextBoxFinds.MatchCase
        End If
        If (chkWholeWord.Checked = True) Then
            findOptions += RichTextBoxFinds.WholeWord
        End If
        If (chkUp.Checked = True) Then
            findOptions += RichTextBoxFinds.Reverse
        End If

        curDoc = GetDoc()
        If (curDoc Is Nothing) Then Exit Sub

        If (chkUp.Checked = True) Then
            start = 0
            ende = curDoc.RTB.SelectionStart
        Else
            start = curDoc.RTB.SelectionStart + curDoc.RTB.SelectionLength
            ende = curDoc.RTB.Text.Length
        End If

        If (curDoc.RTB.Find(cmbFind2.Text, start, ende, findOptions) = -1) Then
            MessageBox.Show("No more occurences of '" & cmbFind2.Text & "' have been found.", "Not found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        SaveHistory(cmbFind2.Text)
        LoadHistory()
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Dim curDoc As frmDoc
        Dim start As Long

        curDoc = GetDoc()
        If (curDoc Is Nothing) Then Exit Sub
        With curDoc.RTB
            ' The start is kept because setting SelectedText moves the caret to the end of the
            ' inserted text.
            start = .SelectionStart

            ' Only a selection equal to the search text is replaced, compared case-sensitively or
            ' through ToLower according to the check box. Otherwise the click only finds the next
            ' match, so the first Replace press selects a match and the next one replaces it.
            If chkMatchCase.Checked Then
                If (.SelectedText = cmbFind2.Text) Then
                    .SelectedText = cmbReplace.Text
                    ' The replacement is reselected so the next search down begins after it and
                    ' cannot match inside the inserted text.
                    .SelectionStart = start
                    .SelectionLength = cmbReplace.Text.Length
                    btnFind2.PerformClick()
                Else
                    btnFind2.PerformClick()
                End If
            Else
                If (.SelectedText.ToLower = cmbFind2.Text.ToLower) Then
                    .SelectedText = cmbReplace.Text
                    .SelectionStart = start
                    .SelectionLength = cmbReplace.Text.Length
                    btnFind2.PerformClick()
                Else
                    btnFind2.PerformClick()
                End If
            End If
        End With
        SaveReplaceHistory(cmbReplace.Text)
        LoadHistory()
    End Sub
    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Dim findOptions As Integer = 0
        Dim curDoc As frmDoc
        Dim count As Long
        Dim codeBox As evnora_CodeBox

        curDoc = GetDoc()
        If (curDoc Is Nothing) Then Exit Sub

        count = 0
        codeBox = curDoc.RTB
        ' Replace All always runs forward from the start of the text. The Up option is not added
        ' here.
        codeBox.SelectionStart = 0

        If (chkMatchCase.Checked = True) Then
            findOptions += RichTextBoxFinds.MatchCase
        End If
        If (chkWholeWord.Checked = True) Then
            findOptions += RichTextBoxFinds.WholeWord
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The box is hidden while the loop runs. DoEvents lets the window handle messages between
        ' replacements.
        codeBox.Visible = False
        ' Each Find selects a match, and assigning SelectedText leaves the caret after the
        ' inserted text, so the next Find starts past it. Replacing "aa" with "b" in "aaaa": the
        ' match at 0 gives "baa" with the caret at 1, the match at 1 gives "bb", and the count
        ' ends at 2.
        While codeBox.Find(cmbFind2.Text, codeBox.SelectionStart, codeBox.Text.Length, findOptions) <> -1
            Application.DoEvents()
            codeBox.SelectedText = cmbReplace.Text
            count += 1
        End While
        codeBox.Visible = True
        Me.Cursor = Cursors.Default
        MessageBox.Show(count & " replacements made succesfully.", "Result", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmFind_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim curDoc As frmDoc
        curDoc = GetDoc()
        ' Set on each activation so the title names the document that is active now. With every
        ' document closed the title stays as it was.
        If (curDoc IsNot Nothing) Then Me.Text = "Find & Replace - Searching in '" & curDoc.MapName & "'."
    End Sub
End Class
