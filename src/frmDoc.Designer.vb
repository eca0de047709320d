<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sep = New System.Windows.Forms.ToolStripSeparator
        Me.ShowIntelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.list = New System.Windows.Forms.ListBox
        Me.panelIntel = New System.Windows.Forms.Panel
        Me.lblIntel = New System.Windows.Forms.Label
        Me.RTB = New ETScript3.evnora_CodeBox
        Me.ContextMenuStrip1.SuspendLayout()
        Me.panelIntel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripMenuItem1, Me.SelectAllToolStripMenuItem, Me.sep, Me.ShowIntelToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(147, 126)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = My.Resources.Resources.CutHS
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = My.Resources.Resources.CopyHS
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = My.Resources.Resources.PasteHS
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(143, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'sep
        '
        Me.sep.Name = "sep"
        Me.sep.Size = New System.Drawing.Size(143, 6)
        '
        'ShowIntelToolStripMenuItem
        '
        Me.ShowIntelToolStripMenuItem.Name = "ShowIntelToolStripMenuItem"
        Me.ShowIntelToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ShowIntelToolStripMenuItem.Text = "Show Intel on"
        '
        'list
        '
        Me.list.FormattingEnabled = True
        Me.list.IntegralHeight = False
        Me.list.Location = New System.Drawing.Point(59, 12)
        Me.list.Name = "list"
        Me.list.Size = New System.Drawing.Size(149, 96)
        Me.list.TabIndex = 1
        Me.list.Visible = False
        '
        'panelIntel
        '
        Me.panelIntel.BackColor = System.Drawing.SystemColors.Control
        Me.panelIntel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelIntel.Controls.Add(Me.lblIntel)
        Me.panelIntel.Location = New System.Drawing.Point(59, 114)
        Me.panelIntel.MaximumSize = New System.Drawing.Size(400, 400)
        Me.panelIntel.Name = "panelIntel"
        Me.panelIntel.Size = New System.Drawing.Size(180, 77)
        Me.panelIntel.TabIndex = 2
        '
        'lblIntel
        '
        Me.lblIntel.AutoSize = True
        Me.lblIntel.BackColor = System.Drawing.Color.Transparent
        Me.lblIntel.Location = New System.Drawing.Point(-1, 0)
        Me.lblIntel.MaximumSize = New System.Drawing.Size(400, 400)
        Me.lblIntel.Name = "lblIntel"
        Me.lblIntel.Size = New System.Drawing.Size(39, 13)
        Me.lblIntel.TabIndex = 0
        Me.lblIntel.Text = "Label1"
        '
        'RTB
        '
        Me.RTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTB.Location = New System.Drawing.Point(0, 0)
        Me.RTB.Name = "RTB"
        Me.RTB.SetRTF = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033\uc1 }" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RTB.SelectedText = ""
        Me.RTB.SelectionAlignment = CType(0, Long)
        Me.RTB.SelectionColor = System.Drawing.Color.Black
        Me.RTB.SelectionFont = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTB.SelectionLength = CType(0, Long)
        Me.RTB.SelectionStart = CType(0, Long)
        Me.RTB.Sidebar_BackgroundColor = System.Drawing.Color.Silver
        Me.RTB.Sidebar_Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTB.Sidebar_ForeColor = System.Drawing.Color.Black
        Me.RTB.Sidebar_ShowLineNumbers = True
        Me.RTB.Size = New System.Drawing.Size(321, 223)
        Me.RTB.TabIndex = 0
        Me.RTB.TextEditor_ColorCode = False
        Me.RTB.TextEditor_CommentCharacter = ""
        Me.RTB.TextEditor_CommentTextColor = System.Drawing.Color.Green
        Me.RTB.TextEditor_DetectUrls = True
        Me.RTB.TextEditor_Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTB.TextEditor_KeywordDelimiter = ""
        Me.RTB.TextEditor_KeywordList = ""
        Me.RTB.TextEditor_KeywordTextColor = System.Drawing.Color.Blue
        Me.RTB.TextEditor_NormalTextColor = System.Drawing.Color.Black
        '
        'frmDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 223)
        Me.Controls.Add(Me.list)
        Me.Controls.Add(Me.panelIntel)
        Me.Controls.Add(Me.RTB)
        Me.Name = "frmDoc"
        Me.Text = "Script"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.panelIntel.ResumeLayout(False)
        Me.panelIntel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RTB As ETScript3.evnora_CodeBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowIntelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list As System.Windows.Forms.ListBox
    Friend WithEvents panelIntel As System.Windows.Forms.Panel
    Friend WithEvents lblIntel As System.Windows.Forms.Label
End Class
