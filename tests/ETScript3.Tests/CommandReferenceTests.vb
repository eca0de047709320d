Imports ETScript3

''' <summary>
''' Checks the command reference: the category tree tv1 with its usage and description labels, the
''' completion list shown while typing, Show Intel from the context menu, and undocking the tree to
''' frmSCP and back.
''' </summary>
Public Class CommandReferenceTests
    <Fact>
    Public Sub TaskPaneListsCategoriesAndSelectingACommandFillsUsageAndDescription()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Assert.NotNull(main.tv1.Nodes("Accum and globalaccum"))
                 ' Find with searchAll True looks at every level, so no node keyed descr1 may
                 ' exist anywhere in the tree.
                 Assert.Null(main.tv1.Nodes.Find("descr1", True).FirstOrDefault())
                 ' Nodes are keyed by command name; selecting one fills the usage and description
                 ' labels.
                 main.tv1.SelectedNode = main.tv1.Nodes.Find("setstate", True)(0)
                 Assert.StartsWith("setstate <target>", main.lblUsage.Text)
                 Assert.NotEqual("", main.lblDescr.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub EveryKeywordOfTheCompletionListHasItsCommandInTheTree()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 For Each keyword As String In ActiveDoc().sKeyWords
                     ' Exactly one node per keyword, so a keyword missing from the tree or listed
                     ' twice fails with that keyword as the message.
                     Assert.True(main.tv1.Nodes.Find(keyword, True).Length = 1, keyword)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub TypingAKeywordStartShowsTheListWithIntelAndEnterCompletesIt()
        OnUI(Sub()
                 StartMain()
                 Dim doc As frmDoc = ActiveDoc()
                 doc.RTB.Text = ""
                 ' Keyboard types into the focused control, so the editor needs the focus first.
                 doc.RTB.RTF.Focus()
                 Keyboard("type", "wm_an")
                 Assert.True(doc.list.Visible)
                 ' "wm_an" starts two keywords, listed in this order, and the intel panel shows
                 ' the usage of the first.
                 Assert.Equal(New String() {"wm_announce_icon", "wm_announce"}, doc.list.Items.Cast(Of String)().ToArray())
                 Assert.True(doc.panelIntel.Visible)
                 Assert.StartsWith("wm_announce_icon <icon>", doc.lblIntel.Text)
                 Keyboard("key", "Down")
                 Assert.Equal("wm_announce", doc.list.SelectedItem)
                 ' Up and Down return to wm_announce; Return replaces the typed start with the
                 ' whole keyword and adds no line break.
                 Keyboard("key", "Up", "Down", "Return")
                 Assert.Equal("wm_announce", doc.RTB.Text)
                 Assert.False(doc.list.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub EscapeClosesTheCompletionList()
        OnUI(Sub()
                 StartMain()
                 Dim doc As frmDoc = ActiveDoc()
                 doc.RTB.Text = ""
                 doc.RTB.RTF.Focus()
                 Keyboard("type", "setst")
                 Assert.True(doc.list.Visible)
                 Keyboard("key", "Escape")
                 Assert.False(doc.list.Visible)
                 Assert.False(doc.panelIntel.Visible)
                 Assert.Equal("setst", doc.RTB.Text)
                 ' On a new line, "?" typed after "wa" leaves the list with no items.
                 Keyboard("key", "Return")
                 Keyboard("type", "wa?")
                 Assert.Empty(doc.list.Items)
             End Sub)
    End Sub

    <Fact>
    Public Sub ShowIntelOnAWordOpensTheTaskPaneAndSelectsItsCommand()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim doc As frmDoc = ActiveDoc()
                 doc.RTB.Text = "spawn" & vbLf & "{" & vbLf & vbTab & "playsound sound/a.wav" & vbLf & "}" & vbLf
                 ' The task pane is hidden first so the test can see Show Intel open it.
                 If main.pnl.Visible Then main.TaskPToolStripMenuItem.PerformClick()
                 ' A point three characters into "playsound", so the right click lands inside that
                 ' word and the menu item names it.
                 Dim at As Point = doc.RTB.RTF.GetPositionFromCharIndex(doc.RTB.Text.IndexOf("playsound") + 3)
                 RightClick(doc.RTB.RTF, at)
                 Assert.True(doc.ShowIntelToolStripMenuItem.Visible)
                 Assert.Equal("Show Intel on 'playsound'", doc.ShowIntelToolStripMenuItem.Text)
                 doc.ShowIntelToolStripMenuItem.PerformClick()
                 ' The menu was opened by a raised mouse event, so it is closed by hand after the
                 ' click.
                 doc.ContextMenuStrip1.Close()
                 Assert.True(main.pnl.Visible)
                 Assert.Equal("playsound", main.tv1.SelectedNode.Name)
                 Assert.StartsWith("playsound <sound>", main.lblUsage.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub UndockMovesTheTreeToItsWindowAndDockBringsItBackAsItWas()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 ' Only "Sound and music" is expanded and mu_fade selected, so undocking must
                 ' carry the selection and docking must bring back each category's expanded state.
                 main.tv1.CollapseAll()
                 main.tv1.Nodes("Sound and music").Expand()
                 main.tv1.SelectedNode = main.tv1.Nodes.Find("mu_fade", True)(0)
                 main.btnUndock.PerformClick()
                 Pump()
                 Dim scp As frmSCP = Forms.frmSCP
                 Assert.True(scp.Visible)
                 Assert.False(main.pnl.Visible)
                 Assert.Equal("mu_fade", scp.tv1.SelectedNode.Text)
                 scp.tv1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Movement and animation").Expand()
                 scp.tv1.SelectedNode = scp.tv1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Movement and animation").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "halt")
                 Assert.Equal("halt", scp.lblUsage.Text)
                 ' Docking brings back what changed in the window: the halt selection and the
                 ' category expanded there, while Events stays collapsed.
                 scp.btnDock.PerformClick()
                 Pump()
                 Assert.True(main.pnl.Visible)
                 Assert.Same(main.tv1.Nodes.Find("halt", True).Single(), main.tv1.SelectedNode)
                 Assert.True(main.tv1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Sound and music").IsExpanded)
                 Assert.True(main.tv1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Movement and animation").IsExpanded)
                 Assert.False(main.tv1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Events").IsExpanded)
                 ' Undocking with no selection leaves the usage label empty; the tree is then
                 ' docked again so later tests find it in the main form.
                 main.tv1.SelectedNode = Nothing
                 main.btnUndock.PerformClick()
                 Pump()
                 Assert.Equal("", Forms.frmSCP.lblUsage.Text)
                 Forms.frmSCP.btnDock.PerformClick()
                 Pump()
             End Sub)
    End Sub

    <Fact>
    Public Sub NewLoadsTheSavedTemplateAndRevertBringsTheDefaultBack()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim template As String = "// my template" & vbLf & "game_manager" & vbLf & "{" & vbLf & "}" & vbLf
                 ActiveDoc().RTB.Text = template
                 ' Saving as template makes New load that text; Revert, answered Yes, brings back
                 ' the built-in def_template for the next New.
                 main.SaveAsTemplateToolStripMenuItem1.PerformClick()
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 Assert.Equal(template, ActiveDoc().RTB.Text)
                 Answering(Sub() main.RevertToDefaultToolStripMenuItem.PerformClick(), DialogResult.Yes)
                 main.NewToolStripMenuItem.PerformClick()
                 Pump()
                 Assert.Equal(ETScript3.My.Resources.def_template, ActiveDoc().RTB.Text)
             End Sub)
    End Sub
End Class
