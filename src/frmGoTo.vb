''' <summary>
''' A dialog that moves the caret in the active document, either to a line number or to a named
''' block, depending on the selected tab. Load sets the title and line range and fills the name
''' drop-down from a persisted history list. Keystroke and text-change handlers keep the line box to
''' a number within the document's line count, and OK dispatches on the tab index. Each looked-up
''' name is appended to the history, capped at 25 entries, and the drop-down is then reloaded.
''' </summary>
Public Class frmGoTo
    Private col As New Collection

    Private Sub frmGoTo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frmDoc As frmDoc = frmMain.GetDoc
        If frmDoc Is Nothing = False Then
            Me.Text = "Go to - Searching in '" & frmDoc.MapName & "'."
            Me.lblLines.Text = "(1 - " & frmDoc.RTB.LineCount & ")"
        End If

        LoadHistory()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtLine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLine.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Or IsNumeric(e.KeyChar) Or e.KeyChar = "." Then
        Else
            ' Setting the character to ChrW(0) cancels the keystroke, so typing is limited to
            ' digits, dots and backspace; range checks happen in TextChanged.
            e.KeyChar = ChrW(0)
            Beep()
        End If
    End Sub
    Private Sub txtLine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLine.TextChanged
        Dim frmDoc As frmDoc = frmMain.GetDoc
        If frmDoc Is Nothing = False Then
            ' An empty box is ignored, which also stops the clearing below from re-triggering a
            ' beep through this same handler.
            If txtLine.Text = "" Then
            Else
                ' A lone or second dot, or too many digits, is not a number CInt can take.
                If Not IsNumeric(txtLine.Text) OrElse CDbl(txtLine.Text) < 1 OrElse CDbl(txtLine.Text) > frmDoc.RTB.LineCount Then
                    Beep()
                    txtLine.Text = ""
                    txtLine.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim frmDoc As frmDoc = frmMain.GetDoc
        If frmDoc Is Nothing = False Then
            ' Tab 0 holds the line-number page and tab 1 the name page.
            Select Case Me.TabControl1.SelectedIndex
                    '<--go to line
                Case 0
                    If Me.txtLine.Text <> "" Then
                        frmDoc.RTB.GoToLine(CLng(txtLine.Text))
                    Else
                        Beep()
                        Me.txtLine.Focus()
                        Exit Sub
                    End If
                    '<--goto scriptname
                Case 1
                    If Me.cmbName.Text <> "" Then
                        ' GotoBlock returns -1 when the name is not found.
                        Dim pos As Long = frmDoc.RTB.GotoBlock(Me.cmbName.Text)
                        If pos = -1 Then   '<--not found
                            MessageBox.Show("Scriptname '" & Me.cmbName.Text & "' could not been found in script '" & frmDoc.MapName & ".", "Not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            With frmDoc.RTB
                                ' The selection starts at pos - 1, so a returned 11 with the name
                                ' "Init" selects 4 characters from offset 10.
                                .SelectText(pos - 1, Me.cmbName.Text.Length)
                                .Focus()
                            End With
                        End If
                        ' The name is recorded whether or not it was found.
                        Me.SaveHistory(Me.cmbName.Text)
                        Me.LoadHistory()
                    Else
                        Beep()
                        Me.cmbName.Focus()
                        Exit Sub
                    End If
            End Select
        End If
    End Sub

    Private Sub LoadHistory()
        ' Reload rereads the stored values before the list is read or changed.
        My.Settings.Reload()
        Me.cmbName.Items.Clear()
        ' Newest entries sit at the end of the list, so walking backwards puts them at the top.
        For i As Integer = My.Settings.GotoHist.Count To 1 Step -1
            Me.cmbName.Items.Add(My.Settings.GotoHist(i - 1))
        Next
    End Sub

    Private Sub SaveHistory(ByVal str As String)
        My.Settings.Reload()
        If str = "" Then
            Exit Sub
        Else
            ' A repeated name keeps its original place and is not saved again.
            If My.Settings.GotoHist.Contains(str) Then
                '<--do nothing
                Exit Sub
            Else
                ' With 25 entries, each entry moves down one slot, dropping the oldest at index 0.
                ' RemoveAt drops the duplicated last slot, leaving 24, and Add brings it back to
                ' 25.
                If My.Settings.GotoHist.Count >= 25 Then
                    For i As Integer = 1 To (My.Settings.GotoHist.Count - 1)
                        My.Settings.GotoHist(i - 1) = My.Settings.GotoHist(i)
                    Next
                    My.Settings.GotoHist.RemoveAt(My.Settings.GotoHist.Count - 1)
                End If
                My.Settings.GotoHist.Add(str)
                My.Settings.Save()
            End If
        End If
    End Sub
End Class
