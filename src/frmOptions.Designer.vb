<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkLoadPrev = New System.Windows.Forms.CheckBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblCustom = New System.Windows.Forms.Label()
        Me.txtDateFormat = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.cmbDateFormat = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkAskCloseAll = New System.Windows.Forms.CheckBox()
        Me.chkShowTaskPane = New System.Windows.Forms.CheckBox()
        Me.chkLoadTemplate = New System.Windows.Forms.CheckBox()
        Me.btnDefaultPath = New System.Windows.Forms.Button()
        Me.btnBrowsePath = New System.Windows.Forms.Button()
        Me.txtWolfPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.txtFont = New System.Windows.Forms.TextBox()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDrawLineNumbers = New System.Windows.Forms.CheckBox()
        Me.chkTypeBrack = New System.Windows.Forms.CheckBox()
        Me.chkIntellisense = New System.Windows.Forms.CheckBox()
        Me.chkBlockIndent = New System.Windows.Forms.CheckBox()
        Me.chkAutoIndent = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbFileExt = New System.Windows.Forms.ComboBox()
        Me.numABMins = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cd = New System.Windows.Forms.ColorDialog()
        Me.fd = New System.Windows.Forms.FontDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.numABMins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(416, 332)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkLoadPrev)
        Me.TabPage1.Controls.Add(Me.lblWarning)
        Me.TabPage1.Controls.Add(Me.lblCustom)
        Me.TabPage1.Controls.Add(Me.txtDateFormat)
        Me.TabPage1.Controls.Add(Me.lblDate)
        Me.TabPage1.Controls.Add(Me.cmbDateFormat)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.chkAskCloseAll)
        Me.TabPage1.Controls.Add(Me.chkShowTaskPane)
        Me.TabPage1.Controls.Add(Me.chkLoadTemplate)
        Me.TabPage1.Controls.Add(Me.btnDefaultPath)
        Me.TabPage1.Controls.Add(Me.btnBrowsePath)
        Me.TabPage1.Controls.Add(Me.txtWolfPath)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(408, 306)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkLoadPrev
        '
        Me.chkLoadPrev.AutoSize = True
        Me.chkLoadPrev.Location = New System.Drawing.Point(9, 83)
        Me.chkLoadPrev.Name = "chkLoadPrev"
        Me.chkLoadPrev.Size = New System.Drawing.Size(188, 17)
        Me.chkLoadPrev.TabIndex = 5
        Me.chkLoadPrev.Text = "Remember open scripts on closing"
        Me.chkLoadPrev.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(6, 263)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(392, 29)
        Me.lblWarning.TabIndex = 30
        Me.lblWarning.Text = "*Warning: Unexpected results and/or errors could occur in date formatting when us" & _
            "ing a custom format string!"
        '
        'lblCustom
        '
        Me.lblCustom.AutoSize = True
        Me.lblCustom.Location = New System.Drawing.Point(89, 243)
        Me.lblCustom.Name = "lblCustom"
        Me.lblCustom.Size = New System.Drawing.Size(45, 13)
        Me.lblCustom.TabIndex = 29
        Me.lblCustom.Text = "Custom:"
        '
        'txtDateFormat
        '
        Me.txtDateFormat.Location = New System.Drawing.Point(155, 240)
        Me.txtDateFormat.Name = "txtDateFormat"
        Me.txtDateFormat.Size = New System.Drawing.Size(119, 20)
        Me.txtDateFormat.TabIndex = 9
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(280, 216)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(28, 13)
        Me.lblDate.TabIndex = 27
        Me.lblDate.Text = "date"
        '
        'cmbDateFormat
        '
        Me.cmbDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateFormat.FormattingEnabled = True
        Me.cmbDateFormat.Location = New System.Drawing.Point(155, 213)
        Me.cmbDateFormat.Name = "cmbDateFormat"
        Me.cmbDateFormat.Size = New System.Drawing.Size(119, 21)
        Me.cmbDateFormat.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = """Insert Date"" date format:"
        '
        'chkAskCloseAll
        '
        Me.chkAskCloseAll.AutoSize = True
        Me.chkAskCloseAll.Location = New System.Drawing.Point(9, 129)
        Me.chkAskCloseAll.Name = "chkAskCloseAll"
        Me.chkAskCloseAll.Size = New System.Drawing.Size(250, 17)
        Me.chkAskCloseAll.TabIndex = 7
        Me.chkAskCloseAll.Text = "Show warning message before 'Close all' scripts"
        Me.chkAskCloseAll.UseVisualStyleBackColor = True
        '
        'chkShowTaskPane
        '
        Me.chkShowTaskPane.AutoSize = True
        Me.chkShowTaskPane.Location = New System.Drawing.Point(9, 106)
        Me.chkShowTaskPane.Name = "chkShowTaskPane"
        Me.chkShowTaskPane.Size = New System.Drawing.Size(213, 17)
        Me.chkShowTaskPane.TabIndex = 6
        Me.chkShowTaskPane.Text = "Show Scriptcommands panel on startup"
        Me.chkShowTaskPane.UseVisualStyleBackColor = True
        '
        'chkLoadTemplate
        '
        Me.chkLoadTemplate.AutoSize = True
        Me.chkLoadTemplate.Location = New System.Drawing.Point(9, 60)
        Me.chkLoadTemplate.Name = "chkLoadTemplate"
        Me.chkLoadTemplate.Size = New System.Drawing.Size(152, 17)
        Me.chkLoadTemplate.TabIndex = 4
        Me.chkLoadTemplate.Text = "Load template on New File"
        Me.chkLoadTemplate.UseVisualStyleBackColor = True
        '
        'btnDefaultPath
        '
        Me.btnDefaultPath.Location = New System.Drawing.Point(340, 27)
        Me.btnDefaultPath.Name = "btnDefaultPath"
        Me.btnDefaultPath.Size = New System.Drawing.Size(58, 23)
        Me.btnDefaultPath.TabIndex = 3
        Me.btnDefaultPath.Text = "Default"
        Me.btnDefaultPath.UseVisualStyleBackColor = True
        '
        'btnBrowsePath
        '
        Me.btnBrowsePath.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBrowsePath.Location = New System.Drawing.Point(312, 27)
        Me.btnBrowsePath.Name = "btnBrowsePath"
        Me.btnBrowsePath.Size = New System.Drawing.Size(25, 23)
        Me.btnBrowsePath.TabIndex = 2
        Me.btnBrowsePath.Text = "..."
        Me.btnBrowsePath.UseVisualStyleBackColor = True
        '
        'txtWolfPath
        '
        Me.txtWolfPath.Location = New System.Drawing.Point(9, 29)
        Me.txtWolfPath.Name = "txtWolfPath"
        Me.txtWolfPath.Size = New System.Drawing.Size(302, 20)
        Me.txtWolfPath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "W:ET 'maps' directory:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnDefault)
        Me.TabPage2.Controls.Add(Me.txtFont)
        Me.TabPage2.Controls.Add(Me.btnFont)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.chkDrawLineNumbers)
        Me.TabPage2.Controls.Add(Me.chkTypeBrack)
        Me.TabPage2.Controls.Add(Me.chkIntellisense)
        Me.TabPage2.Controls.Add(Me.chkBlockIndent)
        Me.TabPage2.Controls.Add(Me.chkAutoIndent)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(408, 306)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Text editor"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(333, 153)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(64, 23)
        Me.btnDefault.TabIndex = 17
        Me.btnDefault.Text = "Default"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'txtFont
        '
        Me.txtFont.BackColor = System.Drawing.Color.White
        Me.txtFont.Location = New System.Drawing.Point(90, 155)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(167, 20)
        Me.txtFont.TabIndex = 15
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(263, 153)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(64, 23)
        Me.btnFont.TabIndex = 16
        Me.btnFont.Text = "Select..."
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Texteditor font:"
        '
        'chkDrawLineNumbers
        '
        Me.chkDrawLineNumbers.AutoSize = True
        Me.chkDrawLineNumbers.Location = New System.Drawing.Point(9, 109)
        Me.chkDrawLineNumbers.Name = "chkDrawLineNumbers"
        Me.chkDrawLineNumbers.Size = New System.Drawing.Size(116, 17)
        Me.chkDrawLineNumbers.TabIndex = 14
        Me.chkDrawLineNumbers.Text = "Show Linenumbers"
        Me.chkDrawLineNumbers.UseVisualStyleBackColor = True
        '
        'chkTypeBrack
        '
        Me.chkTypeBrack.AutoSize = True
        Me.chkTypeBrack.Location = New System.Drawing.Point(9, 86)
        Me.chkTypeBrack.Name = "chkTypeBrack"
        Me.chkTypeBrack.Size = New System.Drawing.Size(112, 17)
        Me.chkTypeBrack.TabIndex = 13
        Me.chkTypeBrack.Text = "Type { instead of ["
        Me.chkTypeBrack.UseVisualStyleBackColor = True
        '
        'chkIntellisense
        '
        Me.chkIntellisense.AutoSize = True
        Me.chkIntellisense.Location = New System.Drawing.Point(9, 63)
        Me.chkIntellisense.Name = "chkIntellisense"
        Me.chkIntellisense.Size = New System.Drawing.Size(114, 17)
        Me.chkIntellisense.TabIndex = 12
        Me.chkIntellisense.Text = "Enable Intellisense"
        Me.chkIntellisense.UseVisualStyleBackColor = True
        '
        'chkBlockIndent
        '
        Me.chkBlockIndent.AutoSize = True
        Me.chkBlockIndent.Location = New System.Drawing.Point(9, 40)
        Me.chkBlockIndent.Name = "chkBlockIndent"
        Me.chkBlockIndent.Size = New System.Drawing.Size(136, 17)
        Me.chkBlockIndent.TabIndex = 11
        Me.chkBlockIndent.Text = "Enable Block-Indenting"
        Me.chkBlockIndent.UseVisualStyleBackColor = True
        '
        'chkAutoIndent
        '
        Me.chkAutoIndent.AutoSize = True
        Me.chkAutoIndent.Location = New System.Drawing.Point(9, 17)
        Me.chkAutoIndent.Name = "chkAutoIndent"
        Me.chkAutoIndent.Size = New System.Drawing.Size(131, 17)
        Me.chkAutoIndent.TabIndex = 10
        Me.chkAutoIndent.Text = "Enable Auto-Indenting"
        Me.chkAutoIndent.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.cmbFileExt)
        Me.TabPage3.Controls.Add(Me.numABMins)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.chkAutoBackup)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(408, 306)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "AutoBackup"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Backup file extension:"
        '
        'cmbFileExt
        '
        Me.cmbFileExt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileExt.FormattingEnabled = True
        Me.cmbFileExt.Items.AddRange(New Object() {".bak", ".script"})
        Me.cmbFileExt.Location = New System.Drawing.Point(123, 83)
        Me.cmbFileExt.Name = "cmbFileExt"
        Me.cmbFileExt.Size = New System.Drawing.Size(104, 21)
        Me.cmbFileExt.TabIndex = 20
        '
        'numABMins
        '
        Me.numABMins.Location = New System.Drawing.Point(141, 47)
        Me.numABMins.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numABMins.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numABMins.Name = "numABMins"
        Me.numABMins.Size = New System.Drawing.Size(38, 20)
        Me.numABMins.TabIndex = 19
        Me.numABMins.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(221, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Auto-Backup time interval:                  minutes"
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.AutoSize = True
        Me.chkAutoBackup.Location = New System.Drawing.Point(9, 17)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(124, 17)
        Me.chkAutoBackup.TabIndex = 18
        Me.chkAutoBackup.Text = "Enable Auto-Backup"
        Me.chkAutoBackup.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(181, 344)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(262, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnApply.Location = New System.Drawing.Point(343, 344)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 25
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'fd
        '
        Me.fd.AllowVerticalFonts = False
        Me.fd.ShowColor = True
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(425, 373)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOptions"
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.numABMins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblCustom As System.Windows.Forms.Label
    Friend WithEvents txtDateFormat As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cmbDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAskCloseAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowTaskPane As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoadTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefaultPath As System.Windows.Forms.Button
    Friend WithEvents btnBrowsePath As System.Windows.Forms.Button
    Friend WithEvents txtWolfPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents chkDrawLineNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeBrack As System.Windows.Forms.CheckBox
    Friend WithEvents chkIntellisense As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlockIndent As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoIndent As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbFileExt As System.Windows.Forms.ComboBox
    Friend WithEvents numABMins As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoadPrev As System.Windows.Forms.CheckBox
    Friend WithEvents cd As System.Windows.Forms.ColorDialog
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fd As System.Windows.Forms.FontDialog
    Friend WithEvents btnDefault As System.Windows.Forms.Button
End Class
