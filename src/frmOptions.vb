''' <summary>
''' Options dialog that copies the stored My.Settings values into its controls, tracks whether the
''' user has changed any of them, and writes them back when the user presses OK or Apply, or answers
''' Yes on close. LoadOptions fills the controls and clears Changed. Each control's change handler,
''' and the font buttons, keep Changed up to date, using OptionsChanged to recheck every tracked
''' value when one control matches its setting again. fFont and fColor hold the pending font and
''' color until SaveOptions writes them. SaveOptions also restarts frmMain's backup timer, and
''' FormClosed sets both the timer and its status label from whatever settings were saved.
''' </summary>
Public Class frmOptions
    ''' <summary>
    ''' Each control's handler sets this when that control differs from its stored setting, and
    ''' otherwise from OptionsChanged, so setting one control back keeps a change made in another.
    ''' LoadOptions and SaveOptions clear it, and FormClosing reads it.
    ''' </summary>
    Dim Changed As Boolean = False
    Dim ColorChanged As Boolean = False
    Dim ColorR As Integer
    Dim ColorG As Integer
    Dim ColorB As Integer
    Dim fFont As Font
    ''' <summary>
    ''' fFont and fColor are the pending editor font and color. LoadOptions, btnFont and btnDefault
    ''' set them, and only SaveOptions copies them into the settings.
    ''' </summary>
    Dim fColor As Color

    Private Sub SetToolTips()
        ToolTip1.SetToolTip(txtWolfPath, "Enter the path to your Wolfenstein:ET 'etmain\maps' directory. The 'Open File' dialog will start on this path, and it will be used for map imports.")
        ToolTip1.SetToolTip(chkAskCloseAll, "If checked, a warning message will fire after selecting 'Windows - Close all'.")
        ToolTip1.SetToolTip(chkAutoIndent, "If checked, the text will automatically indent to the same level as the last line when you insert a new line.")
        ToolTip1.SetToolTip(chkBlockIndent, "If checked, a bracket template will automatically be inserted when you press {.")
        ToolTip1.SetToolTip(chkIntellisense, "If checked, a list with keywords and their description will pop up while you type.")
        ToolTip1.SetToolTip(chkLoadTemplate, "If checked, a 'game_manager' template script will load on New File.")
        ToolTip1.SetToolTip(chkShowTaskPane, "If checked, the Scriptcommand panel will automatically load.")
        ToolTip1.SetToolTip(chkTypeBrack, "If checked, you will type a { bracket instead of a [ bracket. Usefull if you want to type a bracket without firing Block Indent.")
        ToolTip1.SetToolTip(chkDrawLineNumbers, "If checked, a panel with linenumbers will be shown to the left of the script.")
        ToolTip1.SetToolTip(chkAutoBackup, "If checked, a backup will automatically be made of each open script on a specified interval.")
        ToolTip1.SetToolTip(numABMins, "Time interval used for the AutoBackup system.")
        ToolTip1.SetToolTip(cmbFileExt, "File extension used for the AutoBackup files.")
        ToolTip1.SetToolTip(chkLoadPrev, "If checked, all open scripts will be remembered when you close ETScript. They will be automatically re-loaded when you start ETScript a next time.")
    End Sub


    ''' <summary>
    ''' Runs after any close, including one where the user chose No, so the timer and label reflect
    ''' the saved settings rather than the controls. The interval is in milliseconds, so an ABMins
    ''' of 5 gives 5 * 60 * 1000 = 300000.
    ''' </summary>
    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If My.Settings.AutoBackup = True Then
            frmMain.Timer1.Enabled = True
            frmMain.Timer1.Interval = My.Settings.ABMins * 60 * 1000
            frmMain.lblAB.Text = "AutoBackup is enabled."
        Else
            frmMain.Timer1.Enabled = False
            frmMain.lblAB.Text = "AutoBackup is disabled."
        End If
        frmMain.Invalidate()
    End Sub

    ''' <summary>
    ''' OK saves first and clears Changed, so it closes without this prompt. Cancel and the
    ''' title-bar close button reach here with Changed still set.
    ''' </summary>
    Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Changed = True Then
            Dim msg As MsgBoxResult
            msg = MessageBox.Show("One or more options have changed. Do you want to save the options?", "ETScript 3", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Yes saves and lets the form close. No closes without saving. Any other answer, such
            ' as Cancel, sets e.Cancel so the form stays open with its edits.
            If msg = MsgBoxResult.Yes Then
                SaveOptions()
            ElseIf msg = MsgBoxResult.No Then

            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The date formats must be in the list before LoadOptions runs, because LoadOptions uses
    ''' Items.Contains to decide between a listed format and "Custom*".
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbDateFormat.Items.Add("dd-MM-yyyy")
        cmbDateFormat.Items.Add("MM-dd-yyyy")
        cmbDateFormat.Items.Add("dd-MM-yy")
        cmbDateFormat.Items.Add("MM-dd-yy")
        cmbDateFormat.Items.Add("d MMMM yyyy")
        cmbDateFormat.Items.Add("MMMM d yyyy")
        cmbDateFormat.Items.Add("d MMMM yy")
        cmbDateFormat.Items.Add("MMMM d yy")
        cmbDateFormat.Items.Add("Custom*")
        LoadOptions()
        SetToolTips()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveOptions()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        SaveOptions()
    End Sub

    ''' <summary>
    ''' Assigning each control fires its change handler, which compares it against the settings just
    ''' reloaded. The final Changed = False discards whatever those handlers set during the fill.
    ''' </summary>
    Private Sub LoadOptions()
        With My.Settings
            ' Reload drops any in-memory setting values that were never saved, so the form always
            ' starts from the persisted state.
            .Reload()
            txtWolfPath.Text = .WolfPath
            chkLoadTemplate.Checked = .LoadTemplate
            chkShowTaskPane.Checked = .ShowTaskPane
            chkAskCloseAll.Checked = .AskCloseAll
            chkAutoIndent.Checked = .AutoIndent
            chkBlockIndent.Checked = .BlockIndent
            chkIntellisense.Checked = .Intellisense
            chkTypeBrack.Checked = .TypeBrack
            chkDrawLineNumbers.Checked = .DrawLineNumbers
            chkLoadPrev.Checked = .LoadPrev
            fFont = .Font
            fColor = .FontColor
            txtFont.Font = .Font
            txtFont.ForeColor = .FontColor
            ' The size is shown unrounded here, while btnFont and btnDefault round it with CInt,
            ' so a 9.75-point font reads "9.75" on load but "10" after picking it.
            txtFont.Text = .Font.Name + " , " + .Font.SizeInPoints.ToString
            ' A stored format not in the list, such as "yyyy.MM.dd", selects "Custom*" and places
            ' the format in txtDateFormat. Selecting "Custom*" makes SelectedIndexChanged show the
            ' custom box.
            If cmbDateFormat.Items.Contains(.DateFormat) Then
                cmbDateFormat.Text = .DateFormat
            Else
                cmbDateFormat.Text = "Custom*"
                txtDateFormat.Text = .DateFormat
            End If
            chkAutoBackup.Checked = .AutoBackup
            ' NumericUpDown raises ArgumentOutOfRangeException if the stored minutes fall outside
            ' its Minimum and Maximum.
            numABMins.Value = CDec(.ABMins)
            cmbFileExt.Text = .ABExt
            Changed = False
        End With
    End Sub

    ''' <summary>
    ''' Reloads first, then overwrites every field this form edits before calling Save. Persisting
    ''' from the reloaded values keeps unsaved in-memory values out of what gets written.
    ''' </summary>
    Private Sub SaveOptions()
        With My.Settings
            .Reload()
            .WolfPath = txtWolfPath.Text
            .LoadTemplate = chkLoadTemplate.Checked
            .ShowTaskPane = chkShowTaskPane.Checked
            .AskCloseAll = chkAskCloseAll.Checked
            .AutoIndent = chkAutoIndent.Checked
            .BlockIndent = chkBlockIndent.Checked
            ' AutoComplete and Intellisense are both taken from the same check box.
            .AutoComplete = chkIntellisense.Checked
            .Intellisense = chkIntellisense.Checked
            .TypeBrack = chkTypeBrack.Checked
            .DrawLineNumbers = chkDrawLineNumbers.Checked
            .LoadPrev = chkLoadPrev.Checked
            .Font = fFont
            .FontColor = fColor
            If cmbDateFormat.Text = "Custom*" Then
                .DateFormat = txtDateFormat.Text
            Else
                .DateFormat = cmbDateFormat.Text
            End If
            .AutoBackup = chkAutoBackup.Checked
            .ABMins = CInt(numABMins.Value)
            .ABExt = cmbFileExt.Text
            .Save()
            ' Updates the timer at once so Apply takes effect without closing the form. The status
            ' label on frmMain is changed only by FormClosed.
            If .AutoBackup = True Then
                frmMain.Timer1.Enabled = True
                frmMain.Timer1.Interval = .ABMins * 60 * 1000
            Else
                frmMain.Timer1.Enabled = False
            End If
            Changed = False
        End With
    End Sub

    ''' <summary>
    ''' True while a control with a change handler, or the pending font or color, differs from
    ''' what SaveOptions would store in its place.
    ''' </summary>
    Private Function OptionsChanged() As Boolean
        ' Uses Or rather than OrElse, so every comparison is evaluated. Colors are compared by
        ' ToArgb because Color.Equals also compares names, and Color.Black would not equal
        ' Color.FromArgb(255, 0, 0, 0) even though both draw the same black.
        With My.Settings
            Return txtWolfPath.Text <> .WolfPath Or chkLoadTemplate.Checked <> .LoadTemplate Or chkShowTaskPane.Checked <> .ShowTaskPane _
                Or chkAskCloseAll.Checked <> .AskCloseAll Or chkLoadPrev.Checked <> .LoadPrev Or chkAutoIndent.Checked <> .AutoIndent _
                Or chkBlockIndent.Checked <> .BlockIndent Or chkIntellisense.Checked <> .Intellisense Or chkTypeBrack.Checked <> .TypeBrack _
                Or chkDrawLineNumbers.Checked <> .DrawLineNumbers Or Not .Font.Equals(fFont) Or fColor.ToArgb <> .FontColor.ToArgb _
                Or If(cmbDateFormat.Text = "Custom*", txtDateFormat.Text, cmbDateFormat.Text) <> .DateFormat
        End With
    End Function

    Private Sub btnDefaultPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultPath.Click
        ' Changing the text fires txtWolfPath_TextChanged, which updates Changed.
        txtWolfPath.Text = "C:\Program Files\Wolfenstein - Enemy Territory\etmain\maps"
    End Sub

    Private Sub btnBrowsePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePath.Click
        ' The Using block disposes the folder dialog. On Cancel the path stays as it was.
        Using fbd As New FolderBrowserDialog
            fbd.Description = "Select 'etmain\maps' folder."
            fbd.ShowNewFolderButton = True
            If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWolfPath.Text = fbd.SelectedPath
            End If
        End Using
    End Sub

    Private Sub txtWolfPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWolfPath.TextChanged
        If txtWolfPath.Text <> My.Settings.WolfPath Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkLoadTemplate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadTemplate.CheckedChanged
        If chkLoadTemplate.Checked <> My.Settings.LoadTemplate Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkShowTaskPane_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowTaskPane.CheckedChanged
        If chkShowTaskPane.Checked <> My.Settings.ShowTaskPane Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkAskCloseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAskCloseAll.CheckedChanged
        If chkAskCloseAll.Checked <> My.Settings.AskCloseAll Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub cmbDateFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateFormat.SelectedIndexChanged
        ' The combo text is compared directly, so while "Custom*" is selected it differs from any
        ' stored format that is not literally "Custom*".
        If cmbDateFormat.Text <> My.Settings.DateFormat Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If

        If cmbDateFormat.Text <> "Custom*" Then
            ' Previews the selected format using the current date and time. The custom box and its
            ' labels are shown only for "Custom*".
            lblDate.Text = Now.ToString(cmbDateFormat.Text)
            txtDateFormat.Visible = False
            lblWarning.Visible = False
            lblCustom.Visible = False
        Else
            txtDateFormat.Visible = True
            lblWarning.Visible = True
            lblCustom.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Renders a preview on each keystroke. An unrecognised single-character format such as "x"
    ''' makes ToString throw FormatException. The box is then cleared, which fires this handler
    ''' again with an empty format that renders without error.
    ''' </summary>
    Private Sub txtDateFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateFormat.TextChanged
        Try
            lblDate.Text = Now.ToString(txtDateFormat.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDateFormat.Focus()
            txtDateFormat.Text = ""
        End Try
    End Sub

    Private Sub chkLoadPrev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadPrev.CheckedChanged
        If chkLoadPrev.Checked <> My.Settings.LoadPrev Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkAutoIndent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoIndent.CheckedChanged
        If chkAutoIndent.Checked <> My.Settings.AutoIndent Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkBlockIndent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlockIndent.CheckedChanged
        If chkBlockIndent.Checked <> My.Settings.BlockIndent Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkIntellisense_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntellisense.CheckedChanged
        If chkIntellisense.Checked <> My.Settings.Intellisense Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkTypeBrack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTypeBrack.CheckedChanged
        If chkTypeBrack.Checked <> My.Settings.TypeBrack Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub chkDrawLineNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDrawLineNumbers.CheckedChanged
        If chkDrawLineNumbers.Checked <> My.Settings.DrawLineNumbers Then
            Changed = True
        Else
            Changed = OptionsChanged()
        End If
    End Sub

    ''' <summary>
    ''' Only an OK result replaces the pending font and color. Changed is then recomputed over all
    ''' tracked values, so picking the stored font again can clear it.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        ' The dialog opens on the pending font and color. fFont and fColor are written to the
        ' settings only by SaveOptions.
        fd.Font = fFont
        fd.Color = fColor
        fd.ShowColor = True
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fFont = fd.Font
            fColor = fd.Color
            txtFont.Font = fFont
            txtFont.ForeColor = fColor
            txtFont.Text = fFont.Name + " , " + CInt(fFont.SizeInPoints).ToString
            Changed = OptionsChanged()
        End If
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Resets the pending font to Courier New 10 pt regular in black, showing "Courier New ,
        ' 10". Changed stays False if these already match the stored font and color and no other
        ' tracked value differs.
        fFont = New Font("Courier New", 10, FontStyle.Regular)
        fColor = Color.Black
        txtFont.Font = fFont
        txtFont.ForeColor = fColor
        txtFont.Text = fFont.Name + " , " + CInt(fFont.SizeInPoints).ToString
        Changed = OptionsChanged()
    End Sub
End Class
