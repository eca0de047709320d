' Helper routines for the main MDI window: they find the active document child, format map names
' and log messages, and measure the space left for document windows. They also switch toolbar and
' menu commands on or off as a group. CheckButtons uses GetDoc to choose between per-document
' toggling and the full DisableButtons reset. When a different child is activated, any open Find
' or Go To dialog is retitled and bookmarks are reloaded.
Imports System.IO
Imports System.Media

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the active MDI child as a frmDoc, or Nothing when no child is active. The function
    ''' has no declared type, so it returns Object, and callers assign the result back to a frmDoc.
    ''' </summary>
    Function GetDoc()
        Dim F As frmDoc = Me.ActiveMdiChild
        If Me.ActiveMdiChild Is Nothing Then Return Nothing
        Return F
    End Function

    ''' <summary>
    ''' An empty path means the document has never been saved and is shown as "Untitled". Otherwise
    ''' only the file name is kept, so "maps\level1.map" gives "level1.map".
    ''' </summary>
    Function GetMapName(ByVal str As String)
        If str = "" Then
            Return "Untitled"
        Else
            Return Path.GetFileName(str)
        End If
    End Function

    ''' <summary>
    ''' ByRef does not matter here because n is only read. Math.Abs throws OverflowException for
    ''' Integer.MinValue.
    ''' </summary>
    Function Abs(ByRef n As Integer)
        Abs = Math.Abs(n)
    End Function

    ''' <summary>
    ''' Cuts the string at its last dot, wherever that dot is. For example, "a.b.txt" has its last
    ''' dot at position 4, so Left keeps 3 characters and returns "a.b". For ".txt", the result is
    ''' an empty string.
    ''' </summary>
    Function RemoveExt(ByVal s As String)
        If s = "" Or Not s.Contains(".") Then
            Return s
        Else
            Return Strings.Left(s, InStrRev(s, ".") - 1)
        End If
    End Function

    ''' <summary>
    ''' Height loses the menu, tool strip and status strip, and also the error panel and its
    ''' splitter while that panel shows. Width loses the side panel and its splitter while that
    ''' panel shows. For example, an 800x600 client with bars of 24, 25 and 22 gives a height of
    ''' 529. A visible 100-high error panel with a 3-high splitter brings that to 426. A visible
    ''' 200-wide side panel with a 3-wide splitter leaves a width of 597. The result is 592x421
    ''' after the 5-pixel margin.
    ''' </summary>
    Function GetMdiWorkArea() As System.Drawing.Rectangle
        Dim rH, rW As Integer
        rH = Me.ClientSize.Height - Me.mnu.Height - Me.ts.Height - Me.ss.Height
        If pnlError.Visible = True Then rH = rH - (Me.pnlError.Height + Me.Splitter2.Height)

        rW = Me.ClientSize.Width
        If pnl.Visible = True Then rW = rW - (pnl.Width + Me.Splitter1.Width)

        Return New Drawing.Rectangle(0, 0, rW - 5, rH - 5)
    End Function

    Sub WriteError(ByVal txt As String, ByVal IsError As Boolean)
        ' Each entry starts with the current date and time in parentheses. The IsError flag then
        ' picks the "Error:" or "Info:" label.
        Dim s As String = "(" & Now() & ")" & " - "
        If IsError Then
            s = s & "Error: " & txt
        Else
            s = s & "Info: " & txt
        End If
        Me.lstError.Items.Add(s)
    End Sub

    ''' <summary>
    ''' Mirrors EnableButtons item for item, so a command added to one list must also be added to
    ''' the other. Besides the editing commands, it also covers save, paste, undo/redo, insert and
    ''' window-arrangement commands.
    ''' </summary>
    Sub DisableButtons()
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripButton.Enabled = False
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsTemplateToolStripMenuItem.Enabled = False
        Me.CutToolStripButton.Enabled = False
        Me.CutToolStripMenuItem.Enabled = False
        Me.CopyToolStripButton.Enabled = False
        Me.CopyToolStripMenuItem.Enabled = False
        Me.PasteToolStripButton.Enabled = False
        Me.PasteToolStripMenuItem.Enabled = False
        Me.UndoToolStripMenuItem.Enabled = False
        Me.RedoToolStripMenuItem.Enabled = False
        Me.FindReplaceToolStripMenuItem.Enabled = False
        Me.FindReplaceToolStripButton.Enabled = False
        Me.GoToToolStripMenuItem.Enabled = False
        Me.GoToToolStripButton.Enabled = False
        Me.SelectAllToolStripMenuItem.Enabled = False
        Me.InsertDateToolStripMenuItem.Enabled = False
        Me.InsertMapnameToolStripMenuItem.Enabled = False

        Me.BracketCountToolStripButton.Enabled = False
        Me.BracketCountToolStripMenuItem.Enabled = False
        Me.AccumCountToolStripMenuItem.Enabled = False

        Me.CommentSelectionToolStripMenuItem.Enabled = False
        Me.CommentToolStripButton.Enabled = False
        Me.UncommentSelectionToolStripMenuItem.Enabled = False
        Me.UnCommentToolStripButton.Enabled = False
        Me.IndentSelectionToolStripMenuItem.Enabled = False
        Me.UnindentSelectionToolStripMenuItem.Enabled = False
        Me.ConvertToLowerCaseToolStripMenuItem.Enabled = False

        Me.MinimizeAllToolStripMenuItem.Enabled = False
        Me.AlignmentToolStripMenuItem.Enabled = False
        Me.CloseAllToolStripMenuItem.Enabled = False
        Me.CascadeToolStripButton.Enabled = False
        Me.StackToolStripButton.Enabled = False
        Me.SideToolStripButton.Enabled = False
        Me.SquareToolStripButton.Enabled = False

    End Sub

    ''' <summary>
    ''' Turns back on every command that DisableButtons turns off.
    ''' </summary>
    Sub EnableButtons()
        Me.SaveToolStripMenuItem.Enabled = True
        Me.SaveToolStripButton.Enabled = True
        Me.SaveAsToolStripMenuItem.Enabled = True
        Me.SaveAsTemplateToolStripMenuItem.Enabled = True
        Me.CutToolStripButton.Enabled = True
        Me.CutToolStripMenuItem.Enabled = True
        Me.CopyToolStripButton.Enabled = True
        Me.CopyToolStripMenuItem.Enabled = True
        Me.PasteToolStripButton.Enabled = True
        Me.PasteToolStripMenuItem.Enabled = True
        Me.UndoToolStripMenuItem.Enabled = True
        Me.RedoToolStripMenuItem.Enabled = True
        Me.FindReplaceToolStripMenuItem.Enabled = True
        Me.FindReplaceToolStripButton.Enabled = True
        Me.GoToToolStripMenuItem.Enabled = True
        Me.GoToToolStripButton.Enabled = True
        Me.SelectAllToolStripMenuItem.Enabled = True
        Me.InsertDateToolStripMenuItem.Enabled = True
        Me.InsertMapnameToolStripMenuItem.Enabled = True

        Me.BracketCountToolStripButton.Enabled = True
        Me.BracketCountToolStripMenuItem.Enabled = True
        Me.AccumCountToolStripMenuItem.Enabled = True

        Me.CommentSelectionToolStripMenuItem.Enabled = True
        Me.CommentToolStripButton.Enabled = True
        Me.UncommentSelectionToolStripMenuItem.Enabled = True
        Me.UnCommentToolStripButton.Enabled = True
        Me.IndentSelectionToolStripMenuItem.Enabled = True
        Me.UnindentSelectionToolStripMenuItem.Enabled = True
        Me.ConvertToLowerCaseToolStripMenuItem.Enabled = True

        Me.MinimizeAllToolStripMenuItem.Enabled = True
        Me.AlignmentToolStripMenuItem.Enabled = True
        Me.CloseAllToolStripMenuItem.Enabled = True
        Me.CascadeToolStripButton.Enabled = True
        Me.StackToolStripButton.Enabled = True
        Me.SideToolStripButton.Enabled = True
        Me.SquareToolStripButton.Enabled = True

    End Sub

    ''' <summary>
    ''' With a document open, only commands that need text are toggled. Save, paste, undo/redo,
    ''' insert and window commands keep their current state. With no document open, the full
    ''' DisableButtons set is switched off.
    ''' </summary>
    Sub CheckButtons()

        Dim frm As frmDoc
        frm = Me.GetDoc

        If Not frm Is Nothing Then

            ' An empty document leaves nothing to cut, copy, search, count, comment, indent or
            ' convert, so those commands are disabled until text exists.
            If frm.RTB.Text = "" Then
                Me.CutToolStripButton.Enabled = False
                Me.CutToolStripMenuItem.Enabled = False
                Me.CopyToolStripButton.Enabled = False
                Me.CopyToolStripMenuItem.Enabled = False
                Me.FindReplaceToolStripButton.Enabled = False
                Me.FindReplaceToolStripMenuItem.Enabled = False
                Me.GoToToolStripButton.Enabled = False
                Me.GoToToolStripMenuItem.Enabled = False
                Me.SelectAllToolStripMenuItem.Enabled = False

                Me.AccumCountToolStripMenuItem.Enabled = False
                Me.BracketCountToolStripButton.Enabled = False
                Me.BracketCountToolStripMenuItem.Enabled = False

                Me.CommentSelectionToolStripMenuItem.Enabled = False
                Me.CommentToolStripButton.Enabled = False
                Me.UncommentSelectionToolStripMenuItem.Enabled = False
                Me.UnCommentToolStripButton.Enabled = False
                Me.IndentSelectionToolStripMenuItem.Enabled = False
                Me.UnindentSelectionToolStripMenuItem.Enabled = False
                Me.ConvertToLowerCaseToolStripMenuItem.Enabled = False


            Else
                Me.CutToolStripButton.Enabled = True
                Me.CutToolStripMenuItem.Enabled = True
                Me.CopyToolStripButton.Enabled = True
                Me.CopyToolStripMenuItem.Enabled = True
                Me.FindReplaceToolStripButton.Enabled = True
                Me.FindReplaceToolStripMenuItem.Enabled = True
                Me.GoToToolStripButton.Enabled = True
                Me.GoToToolStripMenuItem.Enabled = True
                Me.SelectAllToolStripMenuItem.Enabled = True

                Me.AccumCountToolStripMenuItem.Enabled = True
                Me.BracketCountToolStripButton.Enabled = True
                Me.BracketCountToolStripMenuItem.Enabled = True

                Me.CommentSelectionToolStripMenuItem.Enabled = True
                Me.CommentToolStripButton.Enabled = True
                Me.UncommentSelectionToolStripMenuItem.Enabled = True
                Me.UnCommentToolStripButton.Enabled = True
                Me.IndentSelectionToolStripMenuItem.Enabled = True
                Me.UnindentSelectionToolStripMenuItem.Enabled = True
                Me.ConvertToLowerCaseToolStripMenuItem.Enabled = True

            End If
        Else
            Me.DisableButtons()

        End If

    End Sub

    ''' <summary>
    ''' Runs whenever another MDI child becomes active.
    ''' </summary>
    Private Sub frmMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        If Not ActiveMdiChild Is Nothing Then
            Dim f As frmDoc = Me.ActiveMdiChild
            ' The Find dialog's title names the newly active map, so searches clearly apply to it.
            If frmFind.Visible Then frmFind.Text = "Find & Replace - Searching in '" & f.MapName & "'."
            ' The Go To range label is rebuilt from the new document's line count. For example, a
            ' 120-line map shows "(1 - 120)".
            If frmGoTo.Visible Then frmGoTo.Text = "Go to - Searching in '" & f.MapName & "'.": frmGoTo.lblLines.Text = "(1 - " & f.RTB.LineCount & ")"
            ' Bookmarks are reloaded so the displayed list follows the document that just became
            ' active.
            Me.LoadBookmarks()
        End If
    End Sub
End Class
