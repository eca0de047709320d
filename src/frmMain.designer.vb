Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ROList = New System.Windows.Forms.ToolStripMenuItem
        Me.RO1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RO2 = New System.Windows.Forms.ToolStripMenuItem
        Me.RO3 = New System.Windows.Forms.ToolStripMenuItem
        Me.RO4 = New System.Windows.Forms.ToolStripMenuItem
        Me.RO5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.RO_Clear = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsTemplateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RevertToDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewLogfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.FindReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertMapnameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TaskPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuickFindToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BookmarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_Load = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_L1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_L2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_L3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_L4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_L5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_Save = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_S1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_S2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_S3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_S4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBM_S5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBM_Clear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.AccumCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BracketCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.CommentSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UncommentSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndentSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnindentSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertToLowerCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.AutoBackupManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlignmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SideBySideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SquaredToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimizeAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ts = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.FindReplaceToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GoToToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.BracketCountToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CommentToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.UnCommentToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.CascadeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StackToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SideToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SquareToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ss = New System.Windows.Forms.StatusStrip
        Me.lblAB = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblABStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblLine = New System.Windows.Forms.ToolStripStatusLabel
        Me.pnl = New System.Windows.Forms.Panel
        Me.tv1 = New System.Windows.Forms.TreeView
        Me.btnUndock = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDescr = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblUsage = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlError = New System.Windows.Forms.Panel
        Me.lstError = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnError = New System.Windows.Forms.Button
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.panelQF = New System.Windows.Forms.Panel
        Me.lblResult = New System.Windows.Forms.Label
        Me.btnQF_Prev = New System.Windows.Forms.Button
        Me.btnQF_Next = New System.Windows.Forms.Button
        Me.txtQF = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.mnu.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.ss.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlError.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.panelQF.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.MdiWindowListItem = Me.WindowToolStripMenuItem
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(745, 24)
        Me.mnu.TabIndex = 1
        Me.mnu.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.ROList, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SaveAsTemplateToolStripMenuItem, Me.toolStripSeparator2, Me.ViewLogfileToolStripMenuItem, Me.ToolStripMenuItem7, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'ROList
        '
        Me.ROList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RO1, Me.RO2, Me.RO3, Me.RO4, Me.RO5, Me.ToolStripMenuItem5, Me.RO_Clear})
        Me.ROList.Name = "ROList"
        Me.ROList.Size = New System.Drawing.Size(146, 22)
        Me.ROList.Text = "Recent files..."
        '
        'RO1
        '
        Me.RO1.Name = "RO1"
        Me.RO1.Size = New System.Drawing.Size(101, 22)
        Me.RO1.Text = "1."
        '
        'RO2
        '
        Me.RO2.Name = "RO2"
        Me.RO2.Size = New System.Drawing.Size(101, 22)
        Me.RO2.Text = "2."
        '
        'RO3
        '
        Me.RO3.Name = "RO3"
        Me.RO3.Size = New System.Drawing.Size(101, 22)
        Me.RO3.Text = "3."
        '
        'RO4
        '
        Me.RO4.Name = "RO4"
        Me.RO4.Size = New System.Drawing.Size(101, 22)
        Me.RO4.Text = "4."
        '
        'RO5
        '
        Me.RO5.Name = "RO5"
        Me.RO5.Size = New System.Drawing.Size(101, 22)
        Me.RO5.Text = "5."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(98, 6)
        '
        'RO_Clear
        '
        Me.RO_Clear.Name = "RO_Clear"
        Me.RO_Clear.Size = New System.Drawing.Size(101, 22)
        Me.RO_Clear.Text = "Clear"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(143, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'SaveAsTemplateToolStripMenuItem
        '
        Me.SaveAsTemplateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsTemplateToolStripMenuItem1, Me.RevertToDefaultToolStripMenuItem})
        Me.SaveAsTemplateToolStripMenuItem.Name = "SaveAsTemplateToolStripMenuItem"
        Me.SaveAsTemplateToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveAsTemplateToolStripMenuItem.Text = "Template..."
        '
        'SaveAsTemplateToolStripMenuItem1
        '
        Me.SaveAsTemplateToolStripMenuItem1.Name = "SaveAsTemplateToolStripMenuItem1"
        Me.SaveAsTemplateToolStripMenuItem1.Size = New System.Drawing.Size(165, 22)
        Me.SaveAsTemplateToolStripMenuItem1.Text = "Save as Template"
        '
        'RevertToDefaultToolStripMenuItem
        '
        Me.RevertToDefaultToolStripMenuItem.Name = "RevertToDefaultToolStripMenuItem"
        Me.RevertToDefaultToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.RevertToDefaultToolStripMenuItem.Text = "Revert to default"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(143, 6)
        '
        'ViewLogfileToolStripMenuItem
        '
        Me.ViewLogfileToolStripMenuItem.Name = "ViewLogfileToolStripMenuItem"
        Me.ViewLogfileToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ViewLogfileToolStripMenuItem.Text = "View logfile"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(143, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.toolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.toolStripSeparator4, Me.FindReplaceToolStripMenuItem, Me.GoToToolStripMenuItem, Me.ToolStripMenuItem1, Me.SelectAllToolStripMenuItem, Me.InsertDateToolStripMenuItem, Me.InsertMapnameToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.undoicon
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'FindReplaceToolStripMenuItem
        '
        Me.FindReplaceToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.findicon_png
        Me.FindReplaceToolStripMenuItem.Name = "FindReplaceToolStripMenuItem"
        Me.FindReplaceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindReplaceToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.FindReplaceToolStripMenuItem.Text = "Find / Replace..."
        '
        'GoToToolStripMenuItem
        '
        Me.GoToToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.gotoicon
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.GoToToolStripMenuItem.Text = "Go To..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(195, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'InsertDateToolStripMenuItem
        '
        Me.InsertDateToolStripMenuItem.Name = "InsertDateToolStripMenuItem"
        Me.InsertDateToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.InsertDateToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.InsertDateToolStripMenuItem.Text = "Insert Date"
        '
        'InsertMapnameToolStripMenuItem
        '
        Me.InsertMapnameToolStripMenuItem.Name = "InsertMapnameToolStripMenuItem"
        Me.InsertMapnameToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.InsertMapnameToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.InsertMapnameToolStripMenuItem.Text = "Insert Mapname"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaskPToolStripMenuItem, Me.ErrorListToolStripMenuItem, Me.QuickFindToolStripMenuItem1})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'TaskPToolStripMenuItem
        '
        Me.TaskPToolStripMenuItem.Checked = True
        Me.TaskPToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TaskPToolStripMenuItem.Name = "TaskPToolStripMenuItem"
        Me.TaskPToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TaskPToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TaskPToolStripMenuItem.Text = "Scriptcommand panel"
        '
        'ErrorListToolStripMenuItem
        '
        Me.ErrorListToolStripMenuItem.Checked = True
        Me.ErrorListToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ErrorListToolStripMenuItem.Name = "ErrorListToolStripMenuItem"
        Me.ErrorListToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ErrorListToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ErrorListToolStripMenuItem.Text = "Error list"
        '
        'QuickFindToolStripMenuItem1
        '
        Me.QuickFindToolStripMenuItem1.Checked = True
        Me.QuickFindToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.QuickFindToolStripMenuItem1.Name = "QuickFindToolStripMenuItem1"
        Me.QuickFindToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.QuickFindToolStripMenuItem1.Size = New System.Drawing.Size(232, 22)
        Me.QuickFindToolStripMenuItem1.Text = "Quick Find"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookmarksToolStripMenuItem, Me.ToolStripMenuItem2, Me.AccumCountToolStripMenuItem, Me.BracketCountToolStripMenuItem, Me.ToolStripMenuItem3, Me.CommentSelectionToolStripMenuItem, Me.UncommentSelectionToolStripMenuItem, Me.IndentSelectionToolStripMenuItem, Me.UnindentSelectionToolStripMenuItem, Me.ConvertToLowerCaseToolStripMenuItem, Me.ToolStripMenuItem4, Me.AutoBackupManagerToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'BookmarksToolStripMenuItem
        '
        Me.BookmarksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBM_Load, Me.mnuBM_Save, Me.ToolStripMenuItem6, Me.mnuBM_Clear})
        Me.BookmarksToolStripMenuItem.Name = "BookmarksToolStripMenuItem"
        Me.BookmarksToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.BookmarksToolStripMenuItem.Text = "Bookmarks"
        '
        'mnuBM_Load
        '
        Me.mnuBM_Load.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBM_L1, Me.mnuBM_L2, Me.mnuBM_L3, Me.mnuBM_L4, Me.mnuBM_L5})
        Me.mnuBM_Load.Name = "mnuBM_Load"
        Me.mnuBM_Load.Size = New System.Drawing.Size(101, 22)
        Me.mnuBM_Load.Text = "Load"
        '
        'mnuBM_L1
        '
        Me.mnuBM_L1.Name = "mnuBM_L1"
        Me.mnuBM_L1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuBM_L1.Size = New System.Drawing.Size(149, 22)
        Me.mnuBM_L1.Text = "Slot 1"
        '
        'mnuBM_L2
        '
        Me.mnuBM_L2.Name = "mnuBM_L2"
        Me.mnuBM_L2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuBM_L2.Size = New System.Drawing.Size(149, 22)
        Me.mnuBM_L2.Text = "Slot 2"
        '
        'mnuBM_L3
        '
        Me.mnuBM_L3.Name = "mnuBM_L3"
        Me.mnuBM_L3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuBM_L3.Size = New System.Drawing.Size(149, 22)
        Me.mnuBM_L3.Text = "Slot 3"
        '
        'mnuBM_L4
        '
        Me.mnuBM_L4.Name = "mnuBM_L4"
        Me.mnuBM_L4.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuBM_L4.Size = New System.Drawing.Size(149, 22)
        Me.mnuBM_L4.Text = "Slot 4"
        '
        'mnuBM_L5
        '
        Me.mnuBM_L5.Name = "mnuBM_L5"
        Me.mnuBM_L5.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuBM_L5.Size = New System.Drawing.Size(149, 22)
        Me.mnuBM_L5.Text = "Slot 5"
        '
        'mnuBM_Save
        '
        Me.mnuBM_Save.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBM_S1, Me.mnuBM_S2, Me.mnuBM_S3, Me.mnuBM_S4, Me.mnuBM_S5})
        Me.mnuBM_Save.Name = "mnuBM_Save"
        Me.mnuBM_Save.Size = New System.Drawing.Size(101, 22)
        Me.mnuBM_Save.Text = "Save"
        '
        'mnuBM_S1
        '
        Me.mnuBM_S1.Name = "mnuBM_S1"
        Me.mnuBM_S1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuBM_S1.Size = New System.Drawing.Size(181, 22)
        Me.mnuBM_S1.Text = "Slot 1"
        '
        'mnuBM_S2
        '
        Me.mnuBM_S2.Name = "mnuBM_S2"
        Me.mnuBM_S2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuBM_S2.Size = New System.Drawing.Size(181, 22)
        Me.mnuBM_S2.Text = "Slot 2"
        '
        'mnuBM_S3
        '
        Me.mnuBM_S3.Name = "mnuBM_S3"
        Me.mnuBM_S3.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuBM_S3.Size = New System.Drawing.Size(181, 22)
        Me.mnuBM_S3.Text = "Slot 3"
        '
        'mnuBM_S4
        '
        Me.mnuBM_S4.Name = "mnuBM_S4"
        Me.mnuBM_S4.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuBM_S4.Size = New System.Drawing.Size(181, 22)
        Me.mnuBM_S4.Text = "Slot 4"
        '
        'mnuBM_S5
        '
        Me.mnuBM_S5.Name = "mnuBM_S5"
        Me.mnuBM_S5.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuBM_S5.Size = New System.Drawing.Size(181, 22)
        Me.mnuBM_S5.Text = "Slot 5"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(98, 6)
        '
        'mnuBM_Clear
        '
        Me.mnuBM_Clear.Name = "mnuBM_Clear"
        Me.mnuBM_Clear.Size = New System.Drawing.Size(101, 22)
        Me.mnuBM_Clear.Text = "Clear"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(273, 6)
        '
        'AccumCountToolStripMenuItem
        '
        Me.AccumCountToolStripMenuItem.Name = "AccumCountToolStripMenuItem"
        Me.AccumCountToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.AccumCountToolStripMenuItem.Text = "Accum Count"
        '
        'BracketCountToolStripMenuItem
        '
        Me.BracketCountToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.brackicon
        Me.BracketCountToolStripMenuItem.Name = "BracketCountToolStripMenuItem"
        Me.BracketCountToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.BracketCountToolStripMenuItem.Text = "Bracket Count"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(273, 6)
        '
        'CommentSelectionToolStripMenuItem
        '
        Me.CommentSelectionToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.commenticon
        Me.CommentSelectionToolStripMenuItem.Name = "CommentSelectionToolStripMenuItem"
        Me.CommentSelectionToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.CommentSelectionToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CommentSelectionToolStripMenuItem.Text = "Comment selection"
        '
        'UncommentSelectionToolStripMenuItem
        '
        Me.UncommentSelectionToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.uncommenticon
        Me.UncommentSelectionToolStripMenuItem.Name = "UncommentSelectionToolStripMenuItem"
        Me.UncommentSelectionToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.UncommentSelectionToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.UncommentSelectionToolStripMenuItem.Text = "Uncomment selection"
        '
        'IndentSelectionToolStripMenuItem
        '
        Me.IndentSelectionToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.indent2
        Me.IndentSelectionToolStripMenuItem.Name = "IndentSelectionToolStripMenuItem"
        Me.IndentSelectionToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.IndentSelectionToolStripMenuItem.Text = "Indent selection                             Tab"
        '
        'UnindentSelectionToolStripMenuItem
        '
        Me.UnindentSelectionToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.backtab2
        Me.UnindentSelectionToolStripMenuItem.Name = "UnindentSelectionToolStripMenuItem"
        Me.UnindentSelectionToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.UnindentSelectionToolStripMenuItem.Text = "Unindent selection                 Shift+Tab"
        '
        'ConvertToLowerCaseToolStripMenuItem
        '
        Me.ConvertToLowerCaseToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.lowercase
        Me.ConvertToLowerCaseToolStripMenuItem.Name = "ConvertToLowerCaseToolStripMenuItem"
        Me.ConvertToLowerCaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ConvertToLowerCaseToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ConvertToLowerCaseToolStripMenuItem.Text = "Convert to LowerCase"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(273, 6)
        '
        'AutoBackupManagerToolStripMenuItem
        '
        Me.AutoBackupManagerToolStripMenuItem.Name = "AutoBackupManagerToolStripMenuItem"
        Me.AutoBackupManagerToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.AutoBackupManagerToolStripMenuItem.Text = "AutoBackup Manager"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignmentToolStripMenuItem, Me.MinimizeAllToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.WindowToolStripMenuItem.Text = "&Window"
        '
        'AlignmentToolStripMenuItem
        '
        Me.AlignmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.StackToolStripMenuItem, Me.SideBySideToolStripMenuItem, Me.SquaredToolStripMenuItem})
        Me.AlignmentToolStripMenuItem.Name = "AlignmentToolStripMenuItem"
        Me.AlignmentToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AlignmentToolStripMenuItem.Text = "Alignment"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.showcasc
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.CascadeToolStripMenuItem.Text = "Cascade"
        '
        'StackToolStripMenuItem
        '
        Me.StackToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.showstack
        Me.StackToolStripMenuItem.Name = "StackToolStripMenuItem"
        Me.StackToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.StackToolStripMenuItem.Text = "Stack"
        '
        'SideBySideToolStripMenuItem
        '
        Me.SideBySideToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.showside
        Me.SideBySideToolStripMenuItem.Name = "SideBySideToolStripMenuItem"
        Me.SideBySideToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SideBySideToolStripMenuItem.Text = "Side by side"
        '
        'SquaredToolStripMenuItem
        '
        Me.SquaredToolStripMenuItem.Image = Global.ETScript3.My.Resources.Resources.showsquare
        Me.SquaredToolStripMenuItem.Name = "SquaredToolStripMenuItem"
        Me.SquaredToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SquaredToolStripMenuItem.Text = "Squared"
        '
        'MinimizeAllToolStripMenuItem
        '
        Me.MinimizeAllToolStripMenuItem.Name = "MinimizeAllToolStripMenuItem"
        Me.MinimizeAllToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MinimizeAllToolStripMenuItem.Text = "Minimize all"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CloseAllToolStripMenuItem.Text = "Close all"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.toolStripSeparator5, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Enabled = False
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Enabled = False
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Enabled = False
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(119, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'ts
        '
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator6, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.toolStripSeparator7, Me.FindReplaceToolStripButton, Me.GoToToolStripButton, Me.ToolStripSeparator8, Me.BracketCountToolStripButton, Me.CommentToolStripButton, Me.UnCommentToolStripButton, Me.ToolStripSeparator9, Me.CascadeToolStripButton, Me.StackToolStripButton, Me.SideToolStripButton, Me.SquareToolStripButton, Me.ToolStripSeparator1, Me.HelpToolStripButton})
        Me.ts.Location = New System.Drawing.Point(0, 24)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(745, 25)
        Me.ts.TabIndex = 2
        Me.ts.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutToolStripButton.Image = CType(resources.GetObject("CutToolStripButton.Image"), System.Drawing.Image)
        Me.CutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripButton.Name = "CutToolStripButton"
        Me.CutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CutToolStripButton.Text = "C&ut"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteToolStripButton.Image = CType(resources.GetObject("PasteToolStripButton.Image"), System.Drawing.Image)
        Me.PasteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        Me.PasteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PasteToolStripButton.Text = "&Paste"
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'FindReplaceToolStripButton
        '
        Me.FindReplaceToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FindReplaceToolStripButton.Image = Global.ETScript3.My.Resources.Resources.findicon_png
        Me.FindReplaceToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindReplaceToolStripButton.Name = "FindReplaceToolStripButton"
        Me.FindReplaceToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.FindReplaceToolStripButton.Text = "Find"
        '
        'GoToToolStripButton
        '
        Me.GoToToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GoToToolStripButton.Image = Global.ETScript3.My.Resources.Resources.gotoicon
        Me.GoToToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GoToToolStripButton.Name = "GoToToolStripButton"
        Me.GoToToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GoToToolStripButton.Text = "Goto"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'BracketCountToolStripButton
        '
        Me.BracketCountToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BracketCountToolStripButton.Image = Global.ETScript3.My.Resources.Resources.brackicon
        Me.BracketCountToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BracketCountToolStripButton.Name = "BracketCountToolStripButton"
        Me.BracketCountToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.BracketCountToolStripButton.Text = "Count brackets"
        '
        'CommentToolStripButton
        '
        Me.CommentToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CommentToolStripButton.Image = Global.ETScript3.My.Resources.Resources.commenticon
        Me.CommentToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CommentToolStripButton.Name = "CommentToolStripButton"
        Me.CommentToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CommentToolStripButton.Text = "Comment selection"
        '
        'UnCommentToolStripButton
        '
        Me.UnCommentToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnCommentToolStripButton.Image = Global.ETScript3.My.Resources.Resources.uncommenticon
        Me.UnCommentToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnCommentToolStripButton.Name = "UnCommentToolStripButton"
        Me.UnCommentToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.UnCommentToolStripButton.Text = "Uncomment selection"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'CascadeToolStripButton
        '
        Me.CascadeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CascadeToolStripButton.Image = Global.ETScript3.My.Resources.Resources.showcasc
        Me.CascadeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CascadeToolStripButton.Name = "CascadeToolStripButton"
        Me.CascadeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CascadeToolStripButton.Text = "Cascade"
        '
        'StackToolStripButton
        '
        Me.StackToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StackToolStripButton.Image = Global.ETScript3.My.Resources.Resources.showstack
        Me.StackToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StackToolStripButton.Name = "StackToolStripButton"
        Me.StackToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StackToolStripButton.Text = "Stack"
        '
        'SideToolStripButton
        '
        Me.SideToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SideToolStripButton.Image = Global.ETScript3.My.Resources.Resources.showside
        Me.SideToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SideToolStripButton.Name = "SideToolStripButton"
        Me.SideToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SideToolStripButton.Text = "Side by side"
        '
        'SquareToolStripButton
        '
        Me.SquareToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SquareToolStripButton.Image = Global.ETScript3.My.Resources.Resources.showsquare
        Me.SquareToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SquareToolStripButton.Name = "SquareToolStripButton"
        Me.SquareToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SquareToolStripButton.Text = "Square"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'ss
        '
        Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblAB, Me.lblABStatus, Me.lblLine})
        Me.ss.Location = New System.Drawing.Point(0, 538)
        Me.ss.Name = "ss"
        Me.ss.Size = New System.Drawing.Size(745, 24)
        Me.ss.TabIndex = 3
        Me.ss.Text = "StatusStrip1"
        '
        'lblAB
        '
        Me.lblAB.Name = "lblAB"
        Me.lblAB.Size = New System.Drawing.Size(0, 19)
        '
        'lblABStatus
        '
        Me.lblABStatus.Name = "lblABStatus"
        Me.lblABStatus.Size = New System.Drawing.Size(697, 19)
        Me.lblABStatus.Spring = True
        '
        'lblLine
        '
        Me.lblLine.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(33, 19)
        Me.lblLine.Text = "Ln 0"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.tv1)
        Me.pnl.Controls.Add(Me.btnUndock)
        Me.pnl.Controls.Add(Me.Panel1)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl.Location = New System.Drawing.Point(533, 49)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(212, 489)
        Me.pnl.TabIndex = 5
        '
        'tv1
        '
        Me.tv1.BackColor = System.Drawing.SystemColors.Window
        Me.tv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv1.Location = New System.Drawing.Point(0, 23)
        Me.tv1.Name = "tv1"
        Me.tv1.Size = New System.Drawing.Size(212, 302)
        Me.tv1.TabIndex = 0
        '
        'btnUndock
        '
        Me.btnUndock.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnUndock.Location = New System.Drawing.Point(0, 0)
        Me.btnUndock.Name = "btnUndock"
        Me.btnUndock.Size = New System.Drawing.Size(212, 23)
        Me.btnUndock.TabIndex = 2
        Me.btnUndock.Text = "Undock"
        Me.btnUndock.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDescr)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lblUsage)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 325)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(212, 164)
        Me.Panel1.TabIndex = 1
        '
        'lblDescr
        '
        Me.lblDescr.BackColor = System.Drawing.Color.Transparent
        Me.lblDescr.Location = New System.Drawing.Point(3, 89)
        Me.lblDescr.Name = "lblDescr"
        Me.lblDescr.Size = New System.Drawing.Size(190, 75)
        Me.lblDescr.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(3, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Description:"
        '
        'lblUsage
        '
        Me.lblUsage.BackColor = System.Drawing.Color.Transparent
        Me.lblUsage.Location = New System.Drawing.Point(3, 20)
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.Size = New System.Drawing.Size(190, 48)
        Me.lblUsage.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Usage:"
        '
        'Splitter1
        '
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(530, 49)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 489)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'pnlError
        '
        Me.pnlError.Controls.Add(Me.lstError)
        Me.pnlError.Controls.Add(Me.Panel3)
        Me.pnlError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlError.Location = New System.Drawing.Point(0, 456)
        Me.pnlError.Name = "pnlError"
        Me.pnlError.Size = New System.Drawing.Size(530, 82)
        Me.pnlError.TabIndex = 8
        '
        'lstError
        '
        Me.lstError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstError.FormattingEnabled = True
        Me.lstError.IntegralHeight = False
        Me.lstError.Location = New System.Drawing.Point(0, 18)
        Me.lstError.Name = "lstError"
        Me.lstError.Size = New System.Drawing.Size(530, 64)
        Me.lstError.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.btnError)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(530, 18)
        Me.Panel3.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Error list:"
        '
        'btnError
        '
        Me.btnError.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnError.Location = New System.Drawing.Point(508, 0)
        Me.btnError.Name = "btnError"
        Me.btnError.Size = New System.Drawing.Size(22, 18)
        Me.btnError.TabIndex = 0
        Me.btnError.Text = "X"
        Me.btnError.UseVisualStyleBackColor = True
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Splitter2.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 453)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(530, 3)
        Me.Splitter2.TabIndex = 9
        Me.Splitter2.TabStop = False
        '
        'panelQF
        '
        Me.panelQF.Controls.Add(Me.lblResult)
        Me.panelQF.Controls.Add(Me.btnQF_Prev)
        Me.panelQF.Controls.Add(Me.btnQF_Next)
        Me.panelQF.Controls.Add(Me.txtQF)
        Me.panelQF.Controls.Add(Me.Label4)
        Me.panelQF.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelQF.Location = New System.Drawing.Point(0, 417)
        Me.panelQF.Name = "panelQF"
        Me.panelQF.Size = New System.Drawing.Size(530, 36)
        Me.panelQF.TabIndex = 11
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.BackColor = System.Drawing.Color.Transparent
        Me.lblResult.Location = New System.Drawing.Point(363, 11)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(25, 13)
        Me.lblResult.TabIndex = 8
        Me.lblResult.Text = "      "
        '
        'btnQF_Prev
        '
        Me.btnQF_Prev.Image = Global.ETScript3.My.Resources.Resources.arrow_up
        Me.btnQF_Prev.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQF_Prev.Location = New System.Drawing.Point(282, 6)
        Me.btnQF_Prev.Name = "btnQF_Prev"
        Me.btnQF_Prev.Size = New System.Drawing.Size(75, 23)
        Me.btnQF_Prev.TabIndex = 7
        Me.btnQF_Prev.Text = "  Previous"
        Me.btnQF_Prev.UseVisualStyleBackColor = True
        '
        'btnQF_Next
        '
        Me.btnQF_Next.Image = Global.ETScript3.My.Resources.Resources.arrow_down
        Me.btnQF_Next.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQF_Next.Location = New System.Drawing.Point(201, 6)
        Me.btnQF_Next.Name = "btnQF_Next"
        Me.btnQF_Next.Size = New System.Drawing.Size(75, 23)
        Me.btnQF_Next.TabIndex = 6
        Me.btnQF_Next.Text = "Next"
        Me.btnQF_Next.UseVisualStyleBackColor = True
        '
        'txtQF
        '
        Me.txtQF.Location = New System.Drawing.Point(69, 8)
        Me.txtQF.Name = "txtQF"
        Me.txtQF.Size = New System.Drawing.Size(126, 20)
        Me.txtQF.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(7, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Find what:"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 562)
        Me.Controls.Add(Me.panelQF)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pnlError)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.ss)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.mnu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnu
        Me.Name = "frmMain"
        Me.Text = "ETScript 3"
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.ss.ResumeLayout(False)
        Me.ss.PerformLayout()
        Me.pnl.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlError.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panelQF.ResumeLayout(False)
        Me.panelQF.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
