''' <summary>
''' Lists the automatic backups kept under AppDataPath\AutoBackups, one subfolder per map, and lets
''' the user open, delete or browse them. On load, the combo box is filled with the subfolders that
''' hold files. Choosing a map fills the list view with each file's name, size and creation time,
''' and records the folder in sMap. The open, delete, delete-all and view actions build their paths
''' from sMap. Opening a backup loads it into a new unsaved child window under frmMain. Clicking a
''' column header attaches a ListViewSorter that sorts ascending by that column.
''' </summary>
Public Class frmABManager
    ''' <summary>
    ''' Folder name of the map last listed; set whenever the list is filled. File paths are built
    ''' from this rather than from the combo text.
    ''' </summary>
    Dim sMap As String
    Private Sub frmABManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sMapDir As String
        Dim sDirArr() As String = IO.Directory.GetDirectories(AppDataPath & "\AutoBackups\")
        For Each sMapDir In sDirArr
            ' The folder name is the last part of its path, so "...\AutoBackups\Map1" adds "Map1".
            ' Folders with no files are not listed.
            If IO.Directory.GetFiles(sMapDir).Length > 0 Then cmbMaps.Items.Add(IO.Path.GetFileName(sMapDir))
        Next sMapDir
        ' Refresh stays off until a map is chosen, because with no map the listing path would be
        ' the AutoBackups root itself.
        btnRefresh.Enabled = False

        LV.View = View.Details
        LV.GridLines = True
        LV.FullRowSelect = True
        LV.HideSelection = False
        LV.MultiSelect = False

        LV.Columns.Add("Name")
        LV.Columns.Add("Size")
        LV.Columns.Add("Creation Time")
        ' The fractions 1/3, 1/5 and 7/15 add up to the whole width. For a width of 450 the
        ' columns get 150, 90 and 30*7=210.
        LV.Columns(0).Width = LV.Width \ 3
        LV.Columns(1).Width = LV.Width \ 5
        LV.Columns(2).Width = (LV.Width \ 15) * 7
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cmbMaps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaps.SelectedIndexChanged
        ' The list is cleared first so that files from the previously chosen map are not mixed in.
        LV.Items.Clear()
        Dim sFile As String
        ' When the combo text is empty, this path is the AutoBackups root, so only files lying
        ' directly in it would be listed.
        Dim sFileArr() As String = IO.Directory.GetFiles(AppDataPath & "\AutoBackups\" & cmbMaps.Text)
        Dim fInfo As IO.FileInfo
        Dim LVItem As ListViewItem
        For Each sFile In sFileArr
            fInfo = New IO.FileInfo(sFile)
            LVItem = New ListViewItem()
            LVItem.Text = fInfo.Name
            ' The size is shown in kB rounded to two places. For example, 2560 bytes gives "2.5
            ' kB" and 1000 bytes gives 0.9765625, shown as "0.98 kB".
            LVItem.SubItems.Add(Math.Round(fInfo.Length / 1024, 2) & " kB")
            ' The time is stored as text in the current culture's format; ListViewSorter parses it
            ' back with CDate.
            LVItem.SubItems.Add(fInfo.CreationTime)
            LV.Items.Add(LVItem)
        Next sFile
        sMap = cmbMaps.Text
        If cmbMaps.Text <> "" Then
            ' The button is enabled before PerformClick because PerformClick raises no click on a
            ' disabled button.
            btnRefresh.Enabled = True
            btnView.Enabled = True
            btnRefresh.PerformClick()
        Else
            btnRefresh.Enabled = False
            btnView.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Performs the same listing as a map change and is reused after deletions to show the folder's
    ''' current contents.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LV.Items.Clear()
        Dim sFile As String
        Dim sFileArr() As String = IO.Directory.GetFiles(AppDataPath & "\AutoBackups\" & cmbMaps.Text)
        Dim fInfo As IO.FileInfo
        Dim LVItem As ListViewItem
        For Each sFile In sFileArr
            fInfo = New IO.FileInfo(sFile)
            LVItem = New ListViewItem()
            LVItem.Text = fInfo.Name
            LVItem.SubItems.Add(Math.Round(fInfo.Length / 1024, 2) & " kB")
            LVItem.SubItems.Add(fInfo.CreationTime)
            LV.Items.Add(LVItem)
        Next sFile
        sMap = cmbMaps.Text
    End Sub
    
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Without a selected row, nothing happens.
        If LV.SelectedIndices.Count > 0 Then
            Dim LVItem As ListViewItem
            Dim frmDoc As New frmDoc
            frmDoc.Text = "Untitled Backup"
            frmDoc.MdiParent = frmMain
            frmDoc.Show()
            frmMain.EnableButtons()
            LVItem = LV.SelectedItems(0)
            ' The backup is read from the folder in sMap, using the file name shown in the row.
            frmDoc.OpenFile(AppDataPath & "\AutoBackups\" & sMap & "\" & LVItem.Text)
            ' After loading, the document gets a generic name, no file path, and is marked changed
            ' and unsaved. This means saving it needs a new location chosen by the user.
            frmDoc.MapName = "Untitled Backup"
            frmDoc.MapFilePath = ""
            frmDoc.DocumentChanged = True
            frmDoc.DocumentSaved = False
            frmDoc.UpdateTitle()
            frmMain.LoadBookmarks()
            ' Focus goes back to the manager so the user can keep browsing backups.
            Me.Focus()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If LV.SelectedIndices.Count > 0 Then
            Dim LVItem As ListViewItem
            Dim sDirArr() As String
            Dim sMapDir As String
            LVItem = LV.SelectedItems(0)
            IO.File.Delete(AppDataPath & "\AutoBackups\" & sMap & "\" & LVItem.Text)
            ' If the deleted file was the last one, the map's folder is removed and the combo box
            ' is rebuilt.
            If IO.Directory.GetFiles(AppDataPath & "\AutoBackups\" & sMap).Length = 0 Then
                IO.Directory.Delete(AppDataPath & "\AutoBackups\" & sMap)
                ' Setting SelectedIndex to -1 raises SelectedIndexChanged when a map was selected.
                ' That handler relists and enables the buttons according to the combo text.
                cmbMaps.SelectedIndex = -1
                cmbMaps.Items.Clear()
                sDirArr = IO.Directory.GetDirectories(AppDataPath & "\AutoBackups\")
                For Each sMapDir In sDirArr
                    If IO.Directory.GetFiles(sMapDir).Length > 0 Then cmbMaps.Items.Add(IO.Path.GetFileName(sMapDir))
                Next sMapDir
            End If
            ' When the folder still has files, this relists it without the deleted one.
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        ' The guard checks the combo text, but the files deleted are those in sMap.
        If cmbMaps.Text <> "" Then
            If MessageBox.Show("Are you sure you want to delete all Auto-Backups of map '" & sMap & "'?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim j As Integer
                Dim LVItem As ListViewItem
                Dim sMapDir As String
                Dim sDirArr() As String
                ' Each file shown in the list is deleted by name before the folder itself is
                ' removed.
                For j = 0 To LV.Items.Count - 1
                    LVItem = LV.Items(j)
                    IO.File.Delete(AppDataPath & "\AutoBackups\" & sMap & "\" & LVItem.Text)
                Next j
                ' The folder is deleted with its contents, so a backup written since the list was
                ' filled goes too.
                IO.Directory.Delete(AppDataPath & "\AutoBackups\" & sMap, True)
                cmbMaps.SelectedIndex = -1
                WriteLog("All AutoBackups deleted by user.", False)
                cmbMaps.Items.Clear()
                ' The combo box is rebuilt from the remaining non-empty map folders, as on load.
                sDirArr = IO.Directory.GetDirectories(AppDataPath & "\AutoBackups\")
                For Each sMapDir In sDirArr
                    If IO.Directory.GetFiles(sMapDir).Length > 0 Then cmbMaps.Items.Add(IO.Path.GetFileName(sMapDir))
                Next sMapDir
                btnRefresh.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        MessageBox.Show("Warning." & vbCrLf & "It is not adviced to remove or rename AutoBackups manually. Unexpected results and/or errors may occur. Use the AutoBackup Manager instead.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' The path is wrapped in quotes so that a folder name containing spaces reaches Explorer
        ' as one argument.
        Shell("explorer.exe """ & AppDataPath & "\AutoBackups\" & sMap & """", AppWinStyle.MaximizedFocus)
    End Sub

    'Sorting related code
    Public Class ListViewSorter
        Implements IComparer
        Public Enum EnumSortOrder
            Ascending = 0
            Descending = 1
        End Enum

        ''' <summary>
        ''' Direction used by Compare; Descending flips the sign of every non-equal result.
        ''' </summary>
        Public SortOrder As EnumSortOrder
        ''' <summary>
        ''' Index of the column to compare; 0 means the item's own text.
        ''' </summary>
        Public SortColumn As Integer

        Sub New(ByVal SortColumn As Integer, ByVal SortOrder As EnumSortOrder)
            Me.SortColumn = SortColumn
            Me.SortOrder = SortOrder
        End Sub

        ''' <summary>
        ''' Returns -1, 0 or 1 by comparing the chosen column's text, after converting sizes and
        ''' dates to a sortable form.
        ''' </summary>
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim lv1 As ListViewItem
            Dim lv2 As ListViewItem
            Dim text1 As String
            Dim text2 As String

            lv1 = CType(x, ListViewItem)
            lv2 = CType(y, ListViewItem)

            If Me.SortColumn <> 0 Then
                text1 = lv1.SubItems(Me.SortColumn).Text
                text2 = lv2.SubItems(Me.SortColumn).Text
            Else
                text1 = lv1.Text
                text2 = lv2.Text
            End If

            ' Sizes and creation times are turned into text that sorts by value, so "9 kB" comes
            ' before "10 kB" and dates sort by time.
            If Me.SortColumn = 1 Then
                ' Padding to nine integer digits makes text order match numeric order. For
                ' example, "9 kB" becomes "000000009.00" and "10 kB" becomes "000000010.00", so 9
                ' sorts first.
                text1 = CDbl(text1.Replace(" kB", "")).ToString("000000000.00")
                text2 = CDbl(text2.Replace(" kB", "")).ToString("000000000.00")
            ElseIf Me.SortColumn = 2 Then
                ' The yyyyMMddHHmmss form puts the larger units first, so comparing the text
                ' orders the values by time.
                text1 = CDate(text1).ToString("yyyyMMddHHmmss")
                text2 = CDate(text2).ToString("yyyyMMddHHmmss")
            End If
            If text1 = text2 Then
                Return 0
            ElseIf text1 > text2 Then
                ' In ascending order, a larger value sorts later; descending reverses this.
                If Me.SortOrder = EnumSortOrder.Ascending Then
                    Return 1
                Else
                    Return -1
                End If
            ElseIf text1 < text2 Then
                If Me.SortOrder = EnumSortOrder.Ascending Then
                    Return -1
                Else
                    Return 1
                End If
            End If
        End Function

    End Class

    Private Sub LV_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LV.ColumnClick
        Dim mySort As ListViewSorter
        ' A new sorter is always ascending, so clicking the same header twice does not reverse the
        ' order. Assigning it to the list view sorts the items immediately.
        mySort = New ListViewSorter(e.Column, ListViewSorter.EnumSortOrder.Ascending)
        LV.ListViewItemSorter = mySort
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Fixed help text describing the manager's controls; it reads no state.
        MessageBox.Show("In the AutoBackup Manager you can manage the backup files created automatically by the AutoBackup System. " & vbCrLf & vbCrLf & _
                        "Select the map you want to see the backups from. The backup files will be listed in the Listview below. You can sort the list by clicking on the appropriate column header. Find the time and date you were looking for and press 'Open select' to open the backup file. You can now save it as an ordinary script file." & vbCrLf & _
                        "You can also delete the selected file or delete all files in the current map." & vbCrLf & vbCrLf & _
                        "By pressing 'View directory' you can see the directory where the AutoBackup files are stored. WARNING! You should not change, rename or delete AutoBackup files directly. Use the AutoBackup Manager instead!", _
                        "Help", MessageBoxButtons.OK, MessageBoxIcon.None)
    End Sub
End Class
