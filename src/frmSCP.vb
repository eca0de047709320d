''' <summary>
''' Shows the same tree as the main form by loading it from the shared Treeviewdata.xml file, and
''' places itself beside the main form. It also shows usage and description text for the selected
''' command, taken from an embedded XML resource. Docking saves this form's tree to the file,
''' reloads it into frmMain's tree and closes this form, so both trees stay in step only through
''' that file.
''' </summary>
Public Class frmSCP
    Private Sub btnDock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDock.Click
        Dim frmMainTreeViewSave As String = Module1.AppDataPath & "\Treeviewdata.xml" 'Path to the xml stroage file
        TreeViewDataAccess.SaveTreeViewData(Me.tv1, frmMainTreeViewSave)
        frmMain.pnl.Visible = True
        ' The main tree is cleared because loading appends to the existing nodes, and the save
        ' above must come first so that frmMain receives this form's current state.
        frmMain.tv1.Nodes.Clear()
        TreeViewDataAccess.LoadTreeViewData(frmMain.tv1, frmMainTreeViewSave)
        frmMain.tv1.Focus()
        Me.Close()
    End Sub

    Private Sub frmSCP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Bind the treeview
        tv1.Nodes.Clear()
        Dim frmMainTreeViewSave As String = Module1.AppDataPath & "\Treeviewdata.xml" 'Path to the xml stroage file
        TreeViewDataAccess.LoadTreeViewData(tv1, frmMainTreeViewSave)

        'Display the form beside the main form with the same top and height.
        Dim DisplayAreaWidth As Integer
        Dim FormWidth As Integer
        Dim MainLeft As Integer
        Dim LeftArea As Integer
        Dim rightArea As Integer
        DisplayAreaWidth = Screen.PrimaryScreen.WorkingArea.Width
        FormWidth = frmMain.Width
        MainLeft = frmMain.Left
        LeftArea = MainLeft
        ' Free width to the right of the main form. For example, a 1920 working width, Left 100
        ' and Width 800 give 1020, so a form 400 wide is placed at 900.
        rightArea = DisplayAreaWidth - (MainLeft + FormWidth)

        If rightArea >= Me.Width Then
            Me.Left = MainLeft + FormWidth
        Else
            If LeftArea >= Me.Width Then
                Me.Left = MainLeft - Me.Width
            Else
                If rightArea / 2 >= Me.Width Then
                    Me.Left = MainLeft + FormWidth
                Else
                    ' Neither side fits, so the form is centred on the working area: with 1920 and
                    ' 400 this gives 960 - 200 = 760.
                    Me.Left = CInt((DisplayAreaWidth / 2) - (Me.Width / 2))
                End If
            End If
        End If
        Me.Top = frmMain.Top
        Me.Height = frmMain.Height
    End Sub


    ''' <summary>
    ''' Builds the tree from XML text in which element names are the node captions. Each node's
    ''' children are replaced, not appended to.
    ''' </summary>
    Private Sub LoadTreeViewFromXmlFile(ByVal xml_text As String, ByVal trv As TreeView)
        Dim doc As New System.Xml.XmlDocument()
        doc.LoadXml(xml_text)
        trv.Nodes.Clear()
        AddTreeViewChildNodes(trv.Nodes, doc.DocumentElement)
        doc = Nothing
    End Sub
    Private Sub AddTreeViewChildNodes(ByVal parent_nodes As TreeNodeCollection, ByVal xml_node As System.Xml.XmlNode)
        Dim child_xml_node As System.Xml.XmlNode
        Dim child_tree_node As TreeNode
        For Each child_xml_node In xml_node.ChildNodes
            If child_xml_node.Name <> "descr1" And child_xml_node.Name <> "descr2" And child_xml_node.Name <> "NOT_IN_TREEVIEW" Then 'descr1/descr2 = extra info about each command 
                ' The name serves as both key and text, with dots turned into spaces, so the
                ' element ip.config becomes the node "ip config".
                child_tree_node = parent_nodes.Add(child_xml_node.Name.Replace(".", " "), child_xml_node.Name.Replace(".", " "))
                AddTreeViewChildNodes(child_tree_node.Nodes, child_xml_node)
                ' Leaves are made visible, which expands every parent above them.
                If child_tree_node.Nodes.Count = 0 Then child_tree_node.EnsureVisible()
            End If
        Next
    End Sub
    Private Sub tv1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv1.AfterSelect
        Dim cmd As String = tv1.SelectedNode.Text
        GetDescription(cmd)
    End Sub

    ''' <summary>
    ''' The space-to-dot replacement reverses the mapping used when the tree was built. Every group
    ''' is scanned without stopping, so the last match wins, and the labels keep their old text when
    ''' nothing matches.
    ''' </summary>
    Sub GetDescription(ByVal cmd As String)
        Dim Doc As New System.Xml.XmlDocument()
        Doc.LoadXml(My.Resources.IntelXML)

        Dim xmlnGroup As System.Xml.XmlNode, xmlnCommand As System.Xml.XmlNode
        For Each xmlnGroup In Doc.DocumentElement.ChildNodes 'For each group

            For Each xmlnCommand In xmlnGroup.ChildNodes 'For each command
                If xmlnCommand.Name = cmd.Replace(" ", ".") Then
                    ' Usage and description are taken by position, as a command's first and second
                    ' child elements.
                    lblUsage.Text = xmlnCommand.ChildNodes.Item(0).InnerText
                    lblDescr.Text = xmlnCommand.ChildNodes.Item(1).InnerText

                    tt.SetToolTip(lblUsage, lblUsage.Text)
                    tt.SetToolTip(lblDescr, lblDescr.Text)
                End If
            Next
        Next
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Any drawing error is skipped, so a failed paint leaves the panel unpainted instead of
        ' raising.
        On Error Resume Next
        Dim g As Graphics
        g = e.Graphics

        Dim r As Rectangle = New Rectangle(0, 0, Panel1.Width, Panel1.Height)
        Dim b As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(r, Color.White, Color.FromArgb(255, 196, 203, 219), System.Drawing.Drawing2D.LinearGradientMode.Horizontal)

        g.FillRectangle(b, r)
        b.Dispose()
    End Sub

    Private Sub Panel1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.SizeChanged
        lblUsage.Width = Panel1.Width - 5
        lblDescr.Width = Panel1.Width - 5
        ' The gradient is sized to the panel, so a size change forces a repaint.
        Panel1.Invalidate()
    End Sub
End Class
