Imports ETScript3

Public Class TypingPanesOptionsTests
    ''' <summary>
    ''' Puts text in the start's document, then clears the changed flag and refreshes the title so
    ''' it carries no asterisk. It places the caret at the end and focuses the inner RTF box so the
    ''' typed keys reach the editor.
    ''' </summary>
    Private Shared Function TypingInto(ByVal text As String) As frmDoc
        StartMain()
        Dim d As frmDoc = ActiveDoc()
        d.RTB.Text = text
        d.DocumentChanged = False
        d.UpdateTitle()
        d.RTB.SelectionStart = text.Length
        d.RTB.RTF.Focus()
        Return d
    End Function

    <Fact>
    Public Sub TypingMarksTheTitleAndTheStatusBarFollowsTheCaret()
        OnUI(Sub()
                 Dim d As frmDoc = TypingInto("spawn" & vbLf)
                 Keyboard("type", "ab")
                 Assert.Equal("Untitled 1*", d.Text)
                 ' After typing ab on the second line, the caret is at zero-based column 2, shown
                 ' one-based as Ch 3; Ln is one-based too.
                 Assert.Equal("Ln 2 Ch 3", Forms.frmMain.lblLine.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub EnterKeepsTheLeadingTabsOfTheLine()
        OnUI(Sub()
                 Dim d As frmDoc = TypingInto("{" & vbLf & vbTab & vbTab & "wait 5")
                 Keyboard("key", "Return")
                 ' Return copies the two leading tabs of the current line onto the new line and
                 ' leaves the caret at the end.
                 Assert.Equal("{" & vbLf & vbTab & vbTab & "wait 5" & vbLf & vbTab & vbTab, d.RTB.Text)
                 Assert.Equal(d.RTB.Text.Length, d.RTB.SelectionStart)
             End Sub)
    End Sub

    <Fact>
    Public Sub BraceTypesABlockAndBracketTypesABraceWhenChosen()
        OnUI(Sub()
                 Dim d As frmDoc = TypingInto("spawn" & vbLf & vbTab)
                 Keyboard("type", "{")
                 ' A { typed after one tab becomes a block: the brace, then a line one tab deeper
                 ' where the caret stays, then a closing brace back at one tab.
                 Assert.Equal("spawn" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & vbLf & vbTab & "}", d.RTB.Text)
                 Assert.Equal(("spawn" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab).Length, d.RTB.SelectionStart)
                 Settings.TypeBrack = True
                 Settings.Save()
                 d.RTB.Text = "x"
                 d.RTB.SelectionStart = 1
                 ' With TypeBrack on, [ types a plain {. The setting is turned off before the
                 ' assertion, so a failure cannot leave it on for other tests.
                 Keyboard("type", "[")
                 Settings.TypeBrack = False
                 Settings.Save()
                 Assert.Equal("x{", d.RTB.Text)
                 d.RTB.Text = ""
                 Keyboard("type", "[")
                 ' With the option off, [ stays [ even in an empty editor.
                 Assert.Equal("[", d.RTB.Text)
                 d.RTB.Text = vbTab
                 d.RTB.SelectionStart = 1
                 Keyboard("type", "{")
                 Assert.Equal(vbTab & "{" & vbLf & vbTab & vbTab & vbLf & vbTab & "}", d.RTB.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub LineNumbersFollowScrollingAndCanBeTurnedOff()
        OnUI(Sub()
                 Dim d As frmDoc = TypingInto(String.Join(vbLf, Enumerable.Range(1, 200).Select(Function(i) "wait " & i)))
                 d.RTB.RTF.ScrollToCaret()
                 Pump()
                 Assert.True(d.RTB.FirstVisibleLine() > 150)
                 Assert.Equal(199, d.RTB.LineNumber())
                 Dim margin As Panel = d.RTB.Panel_LineNumbers
                 Using shown As New Bitmap(margin.Width, margin.Height)
                     margin.DrawToBitmap(shown, New Rectangle(0, 0, margin.Width, margin.Height))
                     ' The first row of each number drawn in the margin, found by its dark pixels.
                     Dim tops As New List(Of Integer)
                     ' Starting at -10 lets ink on row 0 count as the top of a number. A dark row
                     ' more than 3 rows after the previous dark row starts a new number, so the
                     ' rows of one number stay together.
                     Dim lastInk As Integer = -10
                     For row As Integer = 0 To shown.Height - 1
                         Dim y As Integer = row
                         ' A row counts as ink when any pixel in it is darker than brightness 0.4.
                         If Enumerable.Range(0, shown.Width).Any(Function(x) shown.GetPixel(x, y).GetBrightness() < 0.4) Then
                             If y - lastInk > 3 Then tops.Add(y)
                             lastInk = y
                         End If
                     Next
                     Dim lineTop = Function(i As Integer) d.RTB.RTF.GetPositionFromCharIndex(d.RTB.RTF.GetFirstCharIndexFromLine(d.RTB.FirstVisibleLine() + i)).Y
                     Assert.True(tops.Count > 15, String.Join(",", tops))
                     For i As Integer = 1 To tops.Count - 1
                         ' Each number must sit at the same offset from its line as number 1 does,
                         ' within 1 pixel. For example, if tops(1) is 20 and lineTop(1) is 18,
                         ' every tops(i) must be within 1 of lineTop(i) plus 2.
                         Assert.True(Math.Abs(tops(i) - lineTop(i) - (tops(1) - lineTop(1))) <= 1, String.Join(",", tops))
                     Next
                 End Using
                 Assert.True(d.RTB.Panel_LineNumbers.Visible)
                 Settings.DrawLineNumbers = False
                 Settings.Save()
                 ' After LoadOptions the margin is hidden; the option is then turned back on and
                 ' reloaded for the tests that follow.
                 d.LoadOptions()
                 Assert.False(d.RTB.Panel_LineNumbers.Visible)
                 Settings.DrawLineNumbers = True
                 Settings.Save()
                 d.LoadOptions()
             End Sub)
    End Sub

    <Fact>
    Public Sub TaskPaneAndErrorListToggleWithTheirMenuAndNeverShowWithQuickFind()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' Makes the pane visible first, so the next click starts from the shown state.
                 If Not main.pnl.Visible Then main.TaskPToolStripMenuItem.PerformClick()
                 main.TaskPToolStripMenuItem.PerformClick()
                 ' Hiding the pane also hides its splitter and unchecks the menu item; showing it
                 ' restores all three.
                 Assert.False(main.pnl.Visible Or main.Splitter1.Visible Or main.TaskPToolStripMenuItem.Checked)
                 main.TaskPToolStripMenuItem.PerformClick()
                 Assert.True(main.pnl.Visible And main.Splitter1.Visible And main.TaskPToolStripMenuItem.Checked)
                 If main.pnlError.Visible Then main.btnError.PerformClick()
                 Assert.False(main.ErrorListToolStripMenuItem.Checked)
                 main.ErrorListToolStripMenuItem.PerformClick()
                 Assert.True(main.pnlError.Visible And main.ErrorListToolStripMenuItem.Checked)
                 main.QuickFindToolStripMenuItem1.PerformClick()
                 Assert.True(main.panelQF.Visible)
                 ' Quick find and the error list exclude each other: opening either one hides the
                 ' other.
                 Assert.False(main.pnlError.Visible)
                 main.ErrorListToolStripMenuItem.PerformClick()
                 Assert.False(main.panelQF.Visible)
                 main.btnError.PerformClick()
                 Assert.False(main.pnlError.Visible Or main.Splitter2.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub TheStartShowsTheTaskPaneOnlyWhenTheOptionIsOn()
        OnUI(Sub()
                 StartMain()
                 Settings.ShowTaskPane = False
                 Settings.Save()
                 ' ShowTaskPane is restored right after the first restart and before any
                 ' assertion, so the second restart shows the pane and a failure leaves the
                 ' setting on.
                 Dim main As frmMain = RestartMain()
                 Settings.ShowTaskPane = True
                 Settings.Save()
                 Assert.False(main.pnl.Visible Or main.TaskPToolStripMenuItem.Checked)
                 main = RestartMain()
                 Assert.True(main.pnl.Visible And main.TaskPToolStripMenuItem.Checked)
             End Sub)
    End Sub

    <Fact>
    Public Sub WindowsAreArrangedMinimizedAndClosedTogether()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 main.NewToolStripMenuItem.PerformClick()
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 Dim area As Rectangle = main.GetMdiWorkArea()
                 main.CascadeToolStripButton.PerformClick()
                 Assert.Equal(New Rectangle(46, 46, 340, 274), main.MdiChildren(2).Bounds)
                 main.StackToolStripMenuItem.PerformClick()
                 ' Stack gives each of the three children a third of the height, and side gives
                 ' each a third of the width. For a 900 by 600 area, the second child stacks at
                 ' 0,200 with size 900 by 200.
                 Assert.Equal(New Rectangle(0, CInt(area.Height / 3), area.Width, CInt(area.Height / 3)), main.MdiChildren(1).Bounds)
                 main.SideToolStripButton.PerformClick()
                 Assert.Equal(New Rectangle(CInt(2 * area.Width / 3), 0, CInt(area.Width / 3), area.Height), main.MdiChildren(2).Bounds)
                 main.SquaredToolStripMenuItem.PerformClick()
                 ' With three windows, squared leaves the third at full width across the bottom
                 ' half; with four, the fourth takes the bottom-right quarter. CInt rounds halves
                 ' to even, so a height of 601 gives 300.
                 Assert.Equal(New Rectangle(0, CInt(area.Height / 2), area.Width, CInt(area.Height / 2)), main.MdiChildren(2).Bounds)
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 main.SquareToolStripButton.PerformClick()
                 Assert.Equal(New Rectangle(CInt(area.Width / 2), CInt(area.Height / 2), CInt(area.Width / 2), CInt(area.Height / 2)), main.MdiChildren(3).Bounds)
                 main.MinimizeAllToolStripMenuItem.PerformClick()
                 Assert.True(main.MdiChildren.All(Function(c) c.WindowState = FormWindowState.Minimized))
                 ' Close all asks for confirmation. No keeps all four windows; Yes closes them,
                 ' and with no document left Save is disabled.
                 Assert.Equal("Are you sure you want to close all scripts?", Answering(Sub() main.CloseAllToolStripMenuItem.PerformClick(), DialogResult.No).Single())
                 Assert.Equal(4, main.MdiChildren.Length)
                 Answering(Sub() main.CloseAllToolStripMenuItem.PerformClick(), DialogResult.Yes)
                 Assert.Empty(main.MdiChildren)
                 Assert.False(main.SaveToolStripMenuItem.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub OptionsLoadAndSaveEverySettingAndAskBeforeLosingChanges()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 main.OptionsToolStripMenuItem.PerformClick()
                 Pump()
                 Dim options As frmOptions = Forms.frmOptions
                 ' The dialog opens on the saved folder and date format. The default button then
                 ' fills in the standard install path, and browse replaces it with the answered
                 ' folder.
                 Assert.Equal(MapsFolder, options.txtWolfPath.Text)
                 Assert.Equal("dd-MM-yyyy", options.cmbDateFormat.Text)
                 options.btnDefaultPath.PerformClick()
                 Assert.Equal("C:\Program Files\Wolfenstein - Enemy Territory\etmain\maps", options.txtWolfPath.Text)
                 Answering(Sub() options.btnBrowsePath.PerformClick(), MapsFolder)
                 Assert.Equal(MapsFolder, options.txtWolfPath.Text)
                 options.chkAskCloseAll.Checked = False
                 options.cmbDateFormat.Text = "MMMM d yyyy"
                 ' The preview label formats the current time with the chosen pattern, and picking
                 ' Custom* reveals the free-text pattern box.
                 Assert.Equal(Now.ToString("MMMM d yyyy"), options.lblDate.Text)
                 options.cmbDateFormat.Text = "Custom*"
                 Assert.True(options.txtDateFormat.Visible)
                 options.txtDateFormat.Text = "yyyy/MM"
                 Assert.Equal(Now.ToString("yyyy/MM"), options.lblDate.Text)
                 ' Typing % alone must raise exactly one message, answered OK, and empty the
                 ' pattern box.
                 Dim shown = Answering(Sub() options.txtDateFormat.Text = "%", DialogResult.OK)
                 Assert.Single(shown)
                 Assert.Equal("", options.txtDateFormat.Text)
                 options.txtDateFormat.Text = "yy"
                 options.TabControl1.SelectedIndex = 2
                 options.chkAutoBackup.Checked = True
                 options.numABMins.Value = 7
                 options.cmbFileExt.Text = ".script"
                 ' Apply saves without closing. The backup timer is then on with an interval of 7
                 ' minutes, 7 * 60 * 1000 = 420000 ms.
                 options.btnApply.PerformClick()
                 Settings.Reload()
                 Assert.False(Settings.AskCloseAll)
                 Assert.Equal("yy", Settings.DateFormat)
                 Assert.Equal(".script", Settings.ABExt)
                 Assert.True(main.Timer1.Enabled)
                 Assert.Equal(7 * 60 * 1000, main.Timer1.Interval)

                 options.txtWolfPath.Text = "elsewhere"
                 ' Flipping LoadPrev twice ends where it began, yet with the path edit the cancel
                 ' still asks once, answered Cancel.
                 options.chkLoadPrev.Checked = Not options.chkLoadPrev.Checked
                 options.chkLoadPrev.Checked = Not options.chkLoadPrev.Checked
                 Assert.Single(Answering(Sub() options.btnCancel.PerformClick(), DialogResult.Cancel))
                 options.txtWolfPath.Text = MapsFolder
                 ' Turning AskCloseAll back on differs from what Apply saved, so cancel asks
                 ' whether to save; answering Cancel keeps the dialog open.
                 options.chkAskCloseAll.Checked = True
                 shown = Answering(Sub() options.btnCancel.PerformClick(), DialogResult.Cancel)
                 Assert.Equal("One or more options have changed. Do you want to save the options?", shown.Single())
                 Assert.True(options.Visible)
                 options.chkAutoBackup.Checked = False
                 ' OK saves without asking and disposes the dialog; with backup off, the timer
                 ' stops and the status label reports it.
                 options.btnOK.PerformClick()
                 Assert.True(options.IsDisposed)
                 Settings.Reload()
                 Assert.True(Settings.AskCloseAll)
                 Assert.False(Settings.AutoBackup)
                 Assert.False(main.Timer1.Enabled)
                 Assert.Equal("AutoBackup is disabled.", main.lblAB.Text)
                 ' Date format and extension are reset to the values the other tests expect.
                 Settings.DateFormat = "dd-MM-yyyy"
                 Settings.ABExt = ".bak"
                 Settings.Save()
             End Sub)
    End Sub

    <Fact>
    Public Sub FontAndColourFromOptionsAreUsedByNewScripts()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' Font and colour are written to the settings directly, and only documents
                 ' created afterwards are checked for them.
                 Settings.Font = New Font("Courier New", 14)
                 Settings.FontColor = Color.Maroon
                 Settings.Save()
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 Assert.Equal(14, ActiveDoc().RTB.TextEditor_Font.SizeInPoints)
                 Assert.Equal(Color.Maroon, ActiveDoc().RTB.TextEditor_NormalTextColor)
                 main.OptionsToolStripMenuItem.PerformClick()
                 Forms.frmOptions.TabControl1.SelectedIndex = 1
                 ' The font dialog is answered OK, and the sample box keeps the saved colour.
                 Answering(Sub() Forms.frmOptions.btnFont.PerformClick(), DialogResult.OK)
                 Assert.Equal(Color.Maroon.ToArgb(), Forms.frmOptions.txtFont.ForeColor.ToArgb())
                 ' Default resets font and colour. Cancel then asks once and answering Cancel
                 ' keeps the dialog, so OK saves the defaults, which new scripts show as 10 pt
                 ' black.
                 Forms.frmOptions.btnDefault.PerformClick()
                 Assert.Single(Answering(Sub() Forms.frmOptions.btnCancel.PerformClick(), DialogResult.Cancel))
                 Forms.frmOptions.btnOK.PerformClick()
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 Assert.Equal(10, ActiveDoc().RTB.TextEditor_Font.SizeInPoints)
                 Assert.Equal(Color.Black, ActiveDoc().RTB.TextEditor_NormalTextColor)
             End Sub)
    End Sub
End Class
