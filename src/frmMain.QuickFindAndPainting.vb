' Event handlers for the main form. Quick Find steps forward or backward through the active
' document's rich text box, wrapping at either end. Paint handlers fill panels and bars with a
' white-to-blue-grey gradient. Menu items save or reset the text template in the app data folder,
' and a nested control paints the same gradient on a wrapped pane. Option Compare Text makes the
' InStrRev search below case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Drawing2D
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub btnQF_Next_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQF_Next.Click
        Dim doc As frmDoc = GetDoc()
        If doc Is Nothing = False Then
            ' The search starts just after the current selection, so the match already selected is
            ' skipped. Find returns -1 on a miss and selects the match when it finds one.
            Dim matchPos As Integer = doc.RTB.Find(txtQF.Text, doc.RTB.SelectionStart + doc.RTB.SelectionLength, doc.RTB.Text.Length, RichTextBoxFinds.None)
            If matchPos = -1 Then
                ' Wrap around: search again from the start of the text.
                matchPos = doc.RTB.Find(txtQF.Text, 0, doc.RTB.Text.Length, RichTextBoxFinds.None)
            End If
        End If
    End Sub

    Private Sub btnQF_Prev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQF_Prev.Click
        Dim doc As frmDoc = GetDoc()
        If doc Is Nothing = False Then
            With doc.RTB
                ' InStrRev is 1-based and only returns a match that lies wholly within the first
                ' findstart characters. For "abcabc" with the second "abc" selected (start 3),
                ' InStrRev(text, "abc", 3) returns 1, so the first "abc" is selected at index 0.
                Dim findstart As Long = .SelectionStart
                Dim matchPos As Long = 0
                ' When the caret is at index 0, nothing lies before it, so the code goes straight
                ' to the wrap-around search.
                If findstart > 0 Then matchPos = InStrRev(.Text, txtQF.Text, findstart)
                If matchPos = 0 Then
                    ' wrap around
                    If .Text.Length > 0 Then matchPos = InStrRev(.Text, txtQF.Text, .Text.Length)
                    ' A nonzero Long counts as True, so this selects only when a match exists.
                    If matchPos Then
                        ' Subtracts 1 to turn InStrRev's 1-based position into the control's
                        ' 0-based SelectionStart.
                        .SelectionStart = matchPos - 1
                        .SelectionLength = txtQF.Text.Length
                    End If
                Else
                    .SelectionStart = matchPos - 1
                    .SelectionLength = txtQF.Text.Length
                End If
            End With
        End If
    End Sub

    Private Sub Vertical_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
    panelQF.Paint, ss.Paint, mnu.Paint, ts.Paint, pnlError.Paint, Splitter2.Paint

        ' LinearGradientBrush throws for a zero-width or zero-height rectangle, for example on a
        ' collapsed bar; the errors are skipped and nothing is drawn.
        On Error Resume Next

        Dim g As Graphics = e.Graphics

        ' sender is Object, so Width and Height are resolved at run time. This lets one handler
        ' serve every control listed.
        Dim rect As Rectangle = New Rectangle(0, 0, sender.Width, sender.Height)

        Dim mybrush As LinearGradientBrush = New LinearGradientBrush(rect, Color.White, Color.FromArgb(255, 196, 203, 219), LinearGradientMode.Vertical)

        g.FillRectangle(mybrush, rect)
        mybrush.Dispose()
    End Sub
    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        On Error Resume Next
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = New Rectangle(0, 0, Panel3.Width, Panel3.Height)
        ' Colours are reversed here: blue-grey at the top fading to white.
        Dim mybrush As LinearGradientBrush = New LinearGradientBrush(rect, Color.FromArgb(255, 196, 203, 219), Color.White, LinearGradientMode.Vertical)
        g.FillRectangle(mybrush, rect)
        mybrush.Dispose()
    End Sub
    Private Sub Horizontal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
    Panel1.Paint, pnl.Paint, Splitter1.Paint
        On Error Resume Next
        Dim g As Graphics = e.Graphics

        Dim rect As Rectangle = New Rectangle(0, 0, sender.Width, sender.Height)

        ' Horizontal mode runs the gradient from white at the left to blue-grey at the right.
        Dim mybrush As LinearGradientBrush = New LinearGradientBrush(rect, Color.White, Color.FromArgb(255, 196, 203, 219), LinearGradientMode.Horizontal)

        g.FillRectangle(mybrush, rect)
        mybrush.Dispose()
    End Sub

    Private Sub panelQF_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelQF.VisibleChanged
        If panelQF.Visible Then
            QuickFindToolStripMenuItem1.Checked = True
        Else
            QuickFindToolStripMenuItem1.Checked = False
        End If
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        ' Repaints Panel1 so its gradient is redrawn across its new width.
        Panel1.Invalidate()
    End Sub

    Private Sub Panel1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.SizeChanged
        ' Keeps both labels 5 pixels narrower than the panel.
        lblUsage.Width = Panel1.Width - 5
        lblDescr.Width = Panel1.Width - 5
    End Sub

    Private Sub btnUndock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndock.Click
        ' The tree is written to Treeviewdata.xml in the app data folder before the other form is
        ' shown and the docked panel is hidden.
        TreeViewDataAccess.SaveTreeViewData(tv1, AppDataPath + "\Treeviewdata.xml")
        frmSCP.Show()
        pnl.Visible = False
    End Sub

    Private Sub SaveAsTemplateToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsTemplateToolStripMenuItem1.Click
        Dim doc As frmDoc = GetDoc()
        If doc Is Nothing = False Then
            ' Saves only the plain text, dropping formatting, and replaces any existing template.
            doc.RTB.SaveFile(AppDataPath + "\template.txt", RichTextBoxStreamType.PlainText)
        End If
    End Sub

    Private Sub RevertToDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevertToDefaultToolStripMenuItem.Click
        If MessageBox.Show("Are you sure you want to revert the template to the default template? The current template will be lost!", "Revert template", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            ' StreamWriter overwrites template.txt with the built-in default resource.
            Dim w As System.IO.StreamWriter = New System.IO.StreamWriter(AppDataPath + "\template.txt")
            w.Write(My.Resources.def_template)
            w.Close()
        End If
    End Sub

    ''' <summary>
    ''' Wraps an existing control. It paints that control's gradient and disposes the control
    ''' together with itself.
    ''' </summary>
    Public Class MdiContainer
        Inherits Control

        Private WithEvents MdiPane As Control

        Public Sub New(ByVal ctl As Control)
            MdiPane = ctl
        End Sub

        Private Sub MdiPane_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MdiPane.Paint
            On Error Resume Next
            Dim rect As Rectangle = New Rectangle(0, 0, MdiPane.Width, MdiPane.Height)
            Dim mybrush As LinearGradientBrush = New LinearGradientBrush(rect, Color.White, Color.FromArgb(255, 196, 203, 219), LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(mybrush, rect)
            mybrush.Dispose()
        End Sub

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing = True AndAlso Not MdiPane Is Nothing Then
                ' The wrapped pane is disposed only on an explicit Dispose, not during
                ' finalization.
                MdiPane.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub MdiPane_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MdiPane.Resize
            On Error Resume Next
            Dim frm As Form = CType(MdiPane.Parent, Form)
            ' Redraws straight away through CreateGraphics rather than waiting for Paint, and
            ' skips this while the parent form is minimized. If the parent is not a Form, the cast
            ' fails and the error is skipped.
            If frm.WindowState <> Windows.Forms.FormWindowState.Minimized Then
                Dim g As Graphics = MdiPane.CreateGraphics
                Dim rect As Rectangle = New Rectangle(0, 0, MdiPane.Width, MdiPane.Height)
                Dim mybrush As LinearGradientBrush = New LinearGradientBrush(rect, Color.White, Color.FromArgb(255, 196, 203, 219), LinearGradientMode.Vertical)
                g.FillRectangle(mybrush, rect)
                mybrush.Dispose()
                g.Dispose()
            End If
            frm = Nothing
        End Sub


    End Class
End Class
