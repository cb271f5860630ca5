' Keeps a list of labelled folders in three parallel list boxes (a tag, the local path and its
' network, or UNC, form), opens the chosen one in Explorer, and offers toolbar shortcuts to
' standard shell locations. Each entry sits at the same index in folderList, pathList and uncList,
' and every add, remove, rename, path edit or move changes all three lists and then calls
' populateVar. That call joins the lists into three pipe-separated fields, writes them to
' padfolder.txt under savePath and reloads the lists from the file, which drops any selection.
' Closing the window only hides it, except at Windows shutdown.
Imports System.IO
Imports System.Management

Public Class frmFolderPad
    ''' <summary>
    ''' pathNames, pathStrings and uncStrings hold the tags, local paths and network paths joined by
    ''' "|" in list order. populateVar builds them, writeFile saves them as three lines, and
    ''' readFile and populateList turn them back into list items.
    ''' </summary>
    Dim pathNames As String
    Dim pathStrings As String
    Dim uncStrings As String
    Private Sub folderList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles folderList.DoubleClick
        AccessFolder()
    End Sub

    Private Sub folderList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles folderList.KeyDown
        If e.KeyCode = Keys.Enter Then AccessFolder()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        AccessFolder()
    End Sub

    ''' <summary>
    ''' Double-click, Enter and the Open menu all come here. With an empty list or no selection it
    ''' adds a mapped folder instead of opening one. Otherwise it hands txtPath's text to Explorer
    ''' and hides the pad; that text is the local or network path, depending on the uncEnabled
    ''' setting.
    ''' </summary>
    Private Sub AccessFolder()
        Dim str As String = ""
        If folderList.Items.Count = 0 Or folderList.SelectedIndex = -1 Then
            Call browseFolders(0)
        Else
            str = txtPath.Text
            Process.Start("explorer.exe", str)
            FolderPad.Hide()
        End If
    End Sub

    Private Sub mnuAddMapped_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddMapped.Click
        browseFolders(0)
    End Sub

    Private Sub mnuAddCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddCustom.Click
        browseFolders(1)
    End Sub

    ''' <summary>
    ''' Type 0 picks a folder with the browse dialog and asks for a label. Type 1 takes customTag
    ''' and customPath as frmCustomChoice left them. Either way the new entry is appended to all
    ''' three lists, its network form comes from ConvertToUncPath, and populateVar then saves and
    ''' reloads.
    ''' </summary>
    Private Sub browseFolders(ByVal type As Integer)
        If type = 0 Then
            Dim str As String
            Dim inStr As String
            If FolderBrowseDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then
                str = FolderBrowseDiag.SelectedPath
                ' The label defaults to the path itself. InputBox returns an empty string on
                ' Cancel, so cancelling and clearing the box both end in the error below.
                inStr = InputBox("Choose a label for: " & str, "Path Title", str)
                If inStr <> vbNullString Then
                    folderList.Items.Add(inStr)
                    pathList.Items.Add(str)
                    uncList.Items.Add(ConvertToUncPath(str))

                    populateVar()
                Else
                    MessageBox.Show("No Tag was specified.  Folder not Added.", "Add Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        ElseIf type = 1 Then
            frmCustomChoice.ShowDialog()
            If frmCustomChoice.DialogResult <> DialogResult.Cancel Then
                ' Any dialog result but Cancel counts as accepting. A path that does not exist or
                ' cannot be reached is rejected before anything is added, so the lists stay
                ' unchanged.
                If Not Directory.Exists(customPath) Then
                    MessageBox.Show(customPath & " is not a valid path, or you do not have permission to access it.", "Path Error", MessageBoxButtons.OK)
                    Exit Sub
                End If

                folderList.Items.Add(customTag)
                pathList.Items.Add(customPath)
                uncList.Items.Add(ConvertToUncPath(customPath))

                populateVar()
            End If
        End If

    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        If folderList.SelectedIndex = -1 Then
            MessageBox.Show("Please choose an entry to Remove.", "Delete Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to remove: " & folderList.SelectedItem.ToString & "?", "Removing Entry", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The path and network entries are removed first, while folderList.SelectedIndex still
            ' points at the entry being deleted. All three go by index, as tags may repeat. Mono's
            ' ListBox keeps its top row on a removal and then paints past the end when that row was
            ' the last, so pathList, one row high, is scrolled back first, as Windows does itself.
            pathList.TopIndex = 0
            pathList.Items.RemoveAt(folderList.SelectedIndex)
            uncList.Items.RemoveAt(folderList.SelectedIndex)
            folderList.Items.RemoveAt(folderList.SelectedIndex)

            populateVar()
        End If
    End Sub

    Private Sub mnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        Renamer("tag")
    End Sub

    Private Sub mnuPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPath.Click
        Renamer("path")
    End Sub

    ''' <summary>
    ''' Type "tag" replaces only the folderList item. Type "path" replaces the pathList item and
    ''' recomputes the uncList item at the same index. Any other value does nothing.
    ''' </summary>
    Private Sub Renamer(ByVal type As String)
        Dim str As String
        If type = "tag" Then
            If folderList.SelectedIndex = -1 Then
                MessageBox.Show("Please choose an entry to Rename.", "Rename Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            str = InputBox("Choose a new Tag for: " & folderList.Items(folderList.SelectedIndex).ToString, "Path Title Renaming", folderList.Items(folderList.SelectedIndex).ToString)
            If str <> vbNullString Then
                ' The index is kept, since not every list moves its selection on an insert.
                Dim index As Integer = folderList.SelectedIndex
                folderList.Items.Insert(index, str)
                folderList.Items.RemoveAt(index + 1)

                populateVar()
            End If
        ElseIf type = "path" Then
            If folderList.SelectedIndex = -1 Then
                MessageBox.Show("Please choose an entry to Edit.", "Edit Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            str = InputBox("Edit the Path for: " & folderList.Items(folderList.SelectedIndex).ToString, "Path Title Renaming", pathList.Items(folderList.SelectedIndex).ToString)
            If str <> vbNullString Then
                ' folderList is not touched here, so its SelectedIndex stays the same across the
                ' four inserts and removals and marks the same row in pathList and uncList. For
                ' example, editing row 1 inserts the new path at 1, which pushes the old path to
                ' 2, and that row is then removed.
                pathList.Items.Insert(folderList.SelectedIndex, str)
                pathList.Items.RemoveAt(folderList.SelectedIndex + 1)

                uncList.Items.Insert(folderList.SelectedIndex, ConvertToUncPath(str))
                uncList.Items.RemoveAt(folderList.SelectedIndex + 1)

                populateVar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps pathList's selection on the same row and shows that row in txtPath. It shows the local
    ''' path when uncEnabled is 0 and the network path when it is 1; any other value leaves the text
    ''' as it was.
    ''' </summary>
    Private Sub folderList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles folderList.SelectedIndexChanged
        buttonCheck()
        pathList.SelectedIndex = folderList.SelectedIndex
        If Not folderList.SelectedIndex = -1 Then
            If My.Settings.uncEnabled = 0 Then
                txtPath.Text = pathList.Items(folderList.SelectedIndex)
            ElseIf My.Settings.uncEnabled = 1 Then
                txtPath.Text = uncList.Items(folderList.SelectedIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up is off only on the first row and Down only on the last. With three entries, row 0 gives
    ''' Up off and Down on, and row 2 gives Up on and Down off. With nothing selected (-1) and
    ''' entries present, both are on, and the click handlers then return at once. With no entries,
    ''' -1 equals Count - 1, so Down ends off.
    ''' </summary>
    Private Sub buttonCheck()
        If folderList.Items.Count = 0 Then btnUp.Enabled = False : btnDown.Enabled = False

        If folderList.SelectedIndex = 0 Then
            btnUp.Enabled = False
        Else
            btnUp.Enabled = True
        End If

        If folderList.SelectedIndex = folderList.Items.Count - 1 Then
            btnDown.Enabled = False
        Else
            btnDown.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps it and its lists alive for the next show.
    ''' Only a Windows shutdown lets it close.
    ''' </summary>
    Private Sub frmFolderPad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.WindowsShutDown Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub frmFolderPad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These bindings copy size and position into the settings object as they change. The
        ' default size "0, 0" would give the window no room, so the designed size stands in for it.
        If My.Settings.foldersize.IsEmpty Then My.Settings.foldersize = Me.Size
        Me.DataBindings.Add("Size", My.Settings, "foldersize", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.DataBindings.Add("Location", My.Settings, "folderlocation", True, DataSourceUpdateMode.OnPropertyChanged)
        ' A missing file is created first so that readFile has something to open. The three fields
        ' are still unset at this point, so the new file gets three empty lines.
        If Not System.IO.File.Exists(savePath & "padfolder.txt") Then
            Call writeFile()
        End If
        Call populateList()
        ' A single entry with an empty tag is treated as no entries and removed from all three
        ' lists. This happens in memory only; the file is not rewritten here.
        If folderList.Items.Count = 1 AndAlso folderList.Items(0).ToString = "" Then
            folderList.Items.RemoveAt(0)
            pathList.Items.RemoveAt(0)
            uncList.Items.RemoveAt(0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads all three lists from the file. The loop runs by the number of paths, so the tag and
    ''' network lines must split into at least as many pieces. Each index i gives one row in each
    ''' list.
    ''' </summary>
    Private Sub populateList()
        readFile()

        Dim folderArray() As String = Split(pathNames, "|")
        Dim pathArray() As String = Split(pathStrings, "|")
        Dim uncArray() As String = Split(uncStrings, "|")

        folderList.Items.Clear()
        pathList.Items.Clear()
        uncList.Items.Clear()
        ' An empty line splits into one empty string, so a blank file (no entries) adds none.
        If pathStrings = "" Then Exit Sub

        For i = 0 To pathArray.Length - 1
            folderList.Items.Add(folderArray(i))
            pathList.Items.Add(pathArray(i))
            uncList.Items.Add(uncArray(i))
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the joined fields from the lists, with "|" between items and none after the last.
    ''' Tags A and B give "A|B", a single item gives just "A", and an empty list gives "". The lists
    ''' are then saved and reloaded from the file, so callers lose the selection and must set it
    ''' again.
    ''' </summary>
    Private Sub populateVar()
        pathNames = ""
        pathStrings = ""
        uncStrings = ""
        For j = 0 To folderList.Items.Count - 1
            If Not j = folderList.Items.Count - 1 Then
                pathNames = pathNames & folderList.Items(j).ToString & "|"
                pathStrings = pathStrings & pathList.Items(j).ToString & "|"
                uncStrings = uncStrings & uncList.Items(j).ToString & "|"
            Else
                pathNames = pathNames & folderList.Items(j).ToString
                pathStrings = pathStrings & pathList.Items(j).ToString
                uncStrings = uncStrings & uncList.Items(j).ToString
            End If
        Next

        writeFile()
        Call populateList()
    End Sub

    ''' <summary>
    ''' The counter starts at 0, and that first pass reads nothing. The file's first, second and
    ''' third lines therefore go to pathNames, pathStrings and uncStrings in that order, matching
    ''' writeFile.
    ''' </summary>
    Private Sub readFile()
        Dim i As Integer
        Dim getRead As New StreamReader(savePath & "padfolder.txt")
        getRead.BaseStream.Seek(0, SeekOrigin.Begin)
        Do While getRead.Peek > -1
            Select Case i
                Case 1
                    pathNames = getRead.ReadLine
                Case 2
                    pathStrings = getRead.ReadLine
                Case 3
                    uncStrings = getRead.ReadLine
            End Select
            i += 1
        Loop
        getRead.Close()
        getRead.Dispose()
    End Sub

    Private Sub writeFile()
        ' False overwrites the file rather than appending to it, so the file holds only the three
        ' current lines.
        Dim writetxt As New StreamWriter(savePath & "padfolder.txt", False)
        writetxt.WriteLine(pathNames)
        writetxt.WriteLine(pathStrings)
        writetxt.WriteLine(uncStrings)
        writetxt.Close()
        writetxt.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the selected entry up one place by copying the entry above it to just below the
    ''' selection, then removing the original above. With A, B, C and B selected, selecteditem is 0;
    ''' A is inserted at 2, giving A, B, A, C; then row 0 is removed, giving B, A, C. buttonCheck
    ''' keeps Up off on row 0, where selecteditem would be -1.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If folderList.SelectedIndex = -1 Then Exit Sub
        Dim folderitem As String
        Dim selecteditem As Integer
        Dim pathitem As String
        Dim uncitem As String
        Dim pathselected As Integer
        Dim uncselected As Integer


        selecteditem = folderList.SelectedIndex - 1
        folderitem = folderList.Items(selecteditem).ToString
        pathitem = pathList.Items(selecteditem).ToString
        uncitem = uncList.Items(selecteditem).ToString

        ' When the selection is the last row, the copy is appended with Add instead of inserted.
        ' With C selected in A, B, C, selecteditem is 1; B is appended (A, B, C, B) and row 1 is
        ' removed, leaving A, C, B.
        If selecteditem + 2 = folderList.Items.Count Then
            folderList.Items.Add(folderitem)
            pathList.Items.Add(pathitem)
            uncList.Items.Add(uncitem)
        Else
            folderList.Items.Insert(selecteditem + 2, folderitem)
            pathList.Items.Insert(selecteditem + 2, pathitem)
            uncList.Items.Insert(selecteditem + 2, uncitem)
        End If

        folderList.Items.RemoveAt(selecteditem)
        pathList.Items.RemoveAt(selecteditem)
        uncList.Items.RemoveAt(selecteditem)
        ' The indexes are saved here because populateVar reloads the lists and drops the
        ' selection. They are set back afterwards. The moved entry now stands at selecteditem; that
        ' index is kept, since not every list moves its selection on an insert or a removal.
        pathselected = selecteditem
        uncselected = uncList.SelectedIndex

        buttonCheck()
        populateVar()
        ' Setting folderList's selection raises SelectedIndexChanged, which reruns buttonCheck and
        ' refreshes txtPath for the moved entry.
        folderList.SelectedIndex = selecteditem
        pathList.SelectedIndex = pathselected
        uncList.SelectedIndex = uncselected
    End Sub

    ''' <summary>
    ''' Moves the selected entry down one place by inserting a copy of the entry below it just above
    ''' the selection, then removing the original below. With A, B, C and A selected, selecteditem
    ''' is 1; B goes in at 0, giving B, A, B, C; then row 2 is removed, giving B, A, C. Down is
    ''' disabled on the last row, where there is no entry below.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If folderList.SelectedIndex = -1 Then Exit Sub
        Dim folderitem As String
        Dim selecteditem As Integer
        Dim pathitem As String
        Dim uncitem As String
        Dim pathselected As Integer
        Dim uncselected As Integer


        selecteditem = folderList.SelectedIndex + 1
        folderitem = folderList.Items(selecteditem).ToString

        pathitem = pathList.Items(folderList.SelectedIndex + 1).ToString
        uncitem = uncList.Items(folderList.SelectedIndex + 1).ToString


        folderList.Items.Insert(selecteditem - 1, folderitem)
        folderList.Items.RemoveAt(selecteditem + 1)
        pathList.Items.Insert(selecteditem - 1, pathitem)
        pathList.Items.RemoveAt(selecteditem + 1)
        uncList.Items.Insert(selecteditem - 1, uncitem)
        uncList.Items.RemoveAt(selecteditem + 1)

        ' As in btnUp, the moved entry now stands at selecteditem.
        pathselected = selecteditem
        uncselected = uncList.SelectedIndex

        buttonCheck()
        populateVar()
        folderList.SelectedIndex = selecteditem
        pathList.SelectedIndex = pathselected
        uncList.SelectedIndex = uncselected
    End Sub

    ''' <summary>
    ''' Any edit to the box is replaced by the selected entry's stored path, or cleared when nothing
    ''' is selected. The box therefore only ever shows what the lists hold.
    ''' </summary>
    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        If folderList.SelectedIndex = -1 Then
            txtPath.Text = ""
        ElseIf My.Settings.uncEnabled = 0 Then
            txtPath.Text = pathList.Items(folderList.SelectedIndex)
        ElseIf My.Settings.uncEnabled = 1 Then
            txtPath.Text = uncList.Items(folderList.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' IndexFromPoint gives -1 for a point on empty space. A right-click first selects the row
    ''' under the pointer, or clears the selection on empty space, so that checkMenuStatus sets the
    ''' menu for the entry the menu will act on. A left-click on empty space clears the selection
    ''' and the path box.
    ''' </summary>
    Private Sub folderList_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles folderList.MouseDown
        Dim pressListBox As ListBox = DirectCast(sender, ListBox)

        Dim p As Point = New Point(e.X, e.Y)
        Dim i As Integer
        i = pressListBox.IndexFromPoint(p)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not i < 0 Then
                folderList.SelectedIndex = i
            ElseIf i = -1 Then
                folderList.ClearSelected()
                txtPath.Text = ""
            End If
            checkMenuStatus()
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If i = -1 Then
                folderList.ClearSelected()
                txtPath.Text = ""
            End If
        End If

    End Sub

    Private Sub folderList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles folderList.DragEnter
        ' "FileNameW" is the shell's Unicode file-name format, so only drags that carry file names
        ' get an effect. All other drags keep the default of none.
        If e.Data.GetDataPresent("FileNameW", True) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub folderList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles folderList.DragOver
        Dim iIndex As Integer
        ' Drag coordinates are in screen terms, so they are converted to the list's own
        ' coordinates before finding the row. The row under the pointer becomes the selection, and
        ' empty space clears it.
        iIndex = folderList.IndexFromPoint(folderList.PointToClient(New Point(e.X, e.Y)))
        If Not iIndex = -1 Then
            folderList.SelectedIndex = iIndex
        Else
            folderList.SelectedIndex = -1
        End If
    End Sub

    Private Sub checkMenuStatus()
        If folderList.SelectedIndex = -1 Then
            mnuOpen.Enabled = False
            mnuRemove.Enabled = False
            mnuRename.Enabled = False
            mnuPath.Enabled = False
        Else
            mnuOpen.Enabled = True
            mnuRemove.Enabled = True
            mnuRename.Enabled = True
            mnuPath.Enabled = True
        End If
    End Sub

    Private Sub tsbtnMyComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMyComputer.Click
        ' "/n,/select,c:" opens a new Explorer window with drive C selected.
        Process.Start("explorer.exe", "/n,/select,c:")
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnMyDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMyDocuments.Click
        Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnDesktop.Click
        Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnControlPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnControlPanel.Click
        Process.Start("control.exe")
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnProgramFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnProgramFiles.Click
        Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles))
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnAddRemovePrograms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAddRemovePrograms.Click
        Process.Start("appwiz.cpl")
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnNetworkProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnNetworkProperties.Click
        ' Win32Windows is the older Windows 9x family and Win32NT the NT family, and each has its
        ' own network applet. On any other platform nothing opens, but the pad still hides.
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32Windows
                Process.Start("netcpl.cpl")

            Case PlatformID.Win32NT
                Process.Start("ncpa.cpl")
        End Select
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnPrinterFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPrinterFolder.Click
        ' rundll32 calls shell32's SHHelpShortcuts_RunDLL to open the named shell folder; the
        ' Fonts button below uses the same call with FontsFolder.
        Process.Start("rundll32.exe", "shell32.dll,SHHelpShortcuts_RunDLL PrintersFolder")
        FolderPad.Hide()
    End Sub

    Private Sub tsbtnFontFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnFontFolder.Click
        Process.Start("rundll32.exe", "shell32.dll,SHHelpShortcuts_RunDLL FontsFolder")
        FolderPad.Hide()
    End Sub

    ''' <summary>
    ''' Turns a path on a mapped network drive into its UNC form by swapping the drive for its share
    ''' name, taken from WMI. Take "Z:\docs" with Z: mapped to \\srv\share: the root is "Z:\", so
    ''' letter is "Z:". The Win32_LogicalDisk row with DriveType 4 (network drive) and Caption "Z:"
    ''' gives ProviderName "\\srv\share", so the result is "\\srv\share\docs". A path on a local
    ''' drive matches no such row and comes back unchanged.
    ''' </summary>
    Public Function ConvertToUncPath(ByVal filePath As String) As String
        Dim letter As String = System.IO.Path.GetPathRoot(filePath).Replace("\", "")
        ' A relative path has no root and is returned as given.
        If letter = "" Then Return filePath
        Dim objReturn As String = letter
        Dim query As New ObjectQuery("select * from Win32_LogicalDisk")

        Using search As New ManagementObjectSearcher(query)
            For Each drive As ManagementObject In search.Get
                Dim sDriveType As String = drive("DriveType").ToString()

                If sDriveType = "4" Then
                    If String.Equals(letter, drive("Caption").ToString(), StringComparison.OrdinalIgnoreCase) Then
                        objReturn = drive("ProviderName").ToString()
                        Exit For
                    End If
                End If
            Next
        End Using

        Return filePath.Replace(letter, objReturn)
    End Function
End Class
