' Appends timestamped error and info entries to a log file under AppDataPath, and saves and
' restores a TreeView through XML serialization of plain structures. WriteLog keeps the log file
' read-only between writes and lifts that attribute only while it appends. SaveTreeViewData
' serializes a TreeViewData built from the tree. LoadTreeViewData deserializes one and calls
' PopulateTree, which calls TreeNodeData.ToTreeNode for each root, and ToTreeNode recurses through
' the children. The selection travels through the shared fields SelectedRootIndex and
' SelectedTreeNode: ToTreeNode writes them during the build and PopulateTree reads them
' afterwards.
Imports System.IO

Module Module1
    Public AppDataPath As String

    Public IsShowingIntel As Boolean = False

    ''' <summary>
    ''' AppDataPath must be set before any call, because every path is built by appending a file
    ''' name to it. IsError only chooses between the Error and Info prefixes.
    ''' </summary>
    Public Sub WriteLog(ByVal txt As String, ByVal IsError As Boolean)
        'IF file not exist, create file
        If Not File.Exists(Module1.AppDataPath & "\Errorlog.txt") Then
            ' File.Create returns an open stream, and closing it at once frees the file so the
            ' StreamWriter below can open it.
            File.Create(Module1.AppDataPath & "\Errorlog.txt").Close()
            Dim sr As New StreamWriter(Module1.AppDataPath & "\Errorlog.txt", False)
            sr.WriteLine("(" & Now & ") - Log file created." & vbCrLf & "---------------------------------------------")
            sr.Close()
            File.SetAttributes(Module1.AppDataPath & "\Errorlog.txt", FileAttributes.ReadOnly)
        End If

        ' The attribute is cleared first because the file is left read-only after every write,
        ' including the header just written. A read-only file cannot be opened for appending.
        File.SetAttributes(Module1.AppDataPath & "\Errorlog.txt", FileAttributes.Normal)
        Dim sra As StreamWriter
        sra = New StreamWriter(Module1.AppDataPath & "\Errorlog.txt", True)

        Try
            If IsError = True Then
                sra.WriteLine("(" & Now & ") - Error: " & txt)
            Else
                sra.WriteLine("(" & Now & ") - Info: " & txt)
            End If
            sra.WriteLine("---------------------------------------------")
            sra.Close()
        Catch ex As Exception
            ' On a write failure the read-only attribute is restored and the writer closed before
            ' returning, so the exception goes no further than this method.
            System.IO.File.SetAttributes(Module1.AppDataPath & "\Errorlog.txt", IO.FileAttributes.ReadOnly)
            sra.Close()
            Exit Sub
        End Try
        System.IO.File.SetAttributes(Module1.AppDataPath & "\Errorlog.txt", IO.FileAttributes.ReadOnly)
    End Sub
    Public TreeViewSave As TreeViewDataAccess.TreeViewData

    Public SelectedNode As TreeNode
End Module

Partial Public Class TreeViewDataAccess
    ''' <summary>
    ''' PopulateTree clears both before each load. ToTreeNode sets SelectedTreeNode to the last
    ''' node marked Selected, and PopulateTree sets SelectedRootIndex to the index of the last
    ''' selected root.
    ''' </summary>
    Public Shared SelectedRootIndex As Integer
    Public Shared SelectedTreeNode As TreeNode

    '//////////////////////////////////////////////////
    '// Save/Load
    '//////////////////////////////////////////////////
    Public Shared Sub SaveTreeViewData(ByVal treeView As TreeView, ByVal path As String)
        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(TreeViewData))
        ' FileMode.Create truncates any existing file, so each save rewrites the whole tree.
        Dim fs As New IO.FileStream(path, IO.FileMode.Create)
        ' No encoding is passed, so the writer uses UTF-8 and omits the encoding attribute from
        ' the XML declaration.
        Dim tw As New System.Xml.XmlTextWriter(fs, Nothing)
        Try
            ser.Serialize(tw, New TreeViewData(treeView))
        Finally
            ' Closing in Finally releases the file even when serialization throws, and the
            ' exception still reaches the caller.
            tw.Close()
            fs.Close()
        End Try
        fs = Nothing
    End Sub

    Public Shared Sub LoadTreeViewData(ByVal treeView As TreeView, ByVal path As String)
        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(TreeViewData))
        ' FileMode.Open throws if the file does not exist, so a save must have happened before the
        ' first load.
        Dim fs As New System.IO.FileStream(path, IO.FileMode.Open)
        Dim tr As New System.Xml.XmlTextReader(fs)
        ' A document that contains a DTD makes the reader throw instead of processing it.
        tr.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        Try
            Dim tvd As TreeViewData = CType(ser.Deserialize(tr), TreeViewData)
            ' PopulateTree adds to the nodes already in the tree without clearing them, so callers
            ' clear the tree first.
            tvd.PopulateTree(treeView)
        Finally
            tr.Close()
            fs.Close()
        End Try
        fs = Nothing
    End Sub


    '//////////////////////////////////////////////////
    '// Node data
    '//////////////////////////////////////////////////
    <Serializable()>
    Public Structure TreeNodeData
        Public Text As String
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
        Public Checked As Boolean
        Public Expanded As Boolean
        Public Tag As Object
        Public Selected As Boolean
        ''' <summary>
        ''' Child nodes, serialized recursively. A leaf may have Nothing or an empty array, and
        ''' ToTreeNode treats both the same way.
        ''' </summary>
        Public Nodes() As TreeNodeData

        ''' <summary>
        ''' Builds the node and its children recursively. A node marked Selected is recorded in the
        ''' shared SelectedTreeNode.
        ''' </summary>
        Public Function ToTreeNode() As TreeNode
            Dim node As New TreeNode(Text, ImageIndex, SelectedImageIndex)
            Dim iX As Integer

            node.Checked = Checked
            node.Tag = Tag
            ' The tree's nodes are found by key, which is their text.
            node.Name = Text
            If Expanded = True Then
                node.Expand()
            End If
            If Selected = True Then
                ' Children are built after this line, so a selected descendant overwrites it.
                ' Across a whole build, the last selected node in depth-first order wins.
                SelectedTreeNode = node
            End If

            If Nodes Is Nothing Then Return node
            If Nodes.Length = 0 Then Return node

            For iX = 0 To Nodes.Length - 1
                node.Nodes.Add(Nodes(iX).ToTreeNode)
            Next

            Return node
        End Function
    End Structure

    '//////////////////////////////////////////////////
    '// Tree data
    '//////////////////////////////////////////////////
    <Serializable()>
    Partial Public Structure TreeViewData
        Public Nodes() As TreeNodeData

        Public Sub PopulateTree(ByVal treeview As TreeView)
            Dim iX As Integer

            ' An empty or missing list returns before the shared selection fields are reset, so
            ' they keep the values from the previous load.
            If Nodes Is Nothing Then Return
            If Nodes.Length = 0 Then Return

            SelectedRootIndex = -1
            SelectedTreeNode = Nothing
            ' Redraw is suspended while the roots are added and resumes at EndUpdate.
            treeview.BeginUpdate()

            For iX = 0 To Nodes.Length - 1
                treeview.Nodes.Add(Nodes(iX).ToTreeNode)
                If Nodes(iX).Selected = True Then
                    ' This second ToTreeNode call builds a separate copy that is never added to
                    ' the tree, so its Level is 0. A selected root therefore fails the Level > 0
                    ' test below and is selected through SelectedRootIndex instead.
                    SelectedTreeNode = Nodes(iX).ToTreeNode
                    SelectedRootIndex = iX
                End If
            Next

            treeview.EndUpdate()

            ' A selected child node takes precedence. Otherwise the root at SelectedRootIndex is
            ' selected, and -1 selects nothing.
            If Not SelectedTreeNode Is Nothing AndAlso SelectedTreeNode.Level > 0 Then
                treeview.SelectedNode = SelectedTreeNode
            ElseIf SelectedRootIndex > -1 Then
                treeview.SelectedNode = treeview.Nodes(SelectedRootIndex)
            End If

        End Sub
    End Structure
End Class
