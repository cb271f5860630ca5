''' <summary>
''' Drives FolderPad through its menus, buttons and list events, then checks its three parallel
''' lists, folderList, pathList and uncList, and the padfolder.txt that stores them. Each test
''' starts in a fresh savePath holding two real folders, with UNC paths turned off. Opened writes
''' padfolder.txt before the form loads, as one line per list with entries joined by "|", and
''' Entries flattens the lists into tag=path=unc rows. Dialog answers are queued before the click
''' that opens them, and calls to outside programs are checked in the stub log.
''' </summary>
Public Class FolderPadTests

    ''' <summary>
    ''' These are real folders inside savePath, so FolderPad's existence checks find them.
    ''' </summary>
    Private ReadOnly folder1, folder2 As String

    Public Sub New()
        UseTemporarySavePath()
        folder1 = Directory.CreateDirectory(savePath & "one").FullName
        folder2 = Directory.CreateDirectory(savePath & "two").FullName
        ' With UNC off, selecting an entry shows its mapped path.
        ' OpeningAnEntryHandsItsPathToExplorer turns it on partway through.
        My.Settings.uncEnabled = "0"
    End Sub

    ''' <summary>FolderPad as the program shows it, over a padfolder.txt of tags, paths and UNC paths.</summary>
    Private Function Opened(ByVal ParamArray lines() As String) As frmFolderPad
        ' With no lines the file is left alone, so the new form loads whatever an earlier form in
        ' the same test saved. That is how the restart checks work.
        If lines.Length > 0 Then File.WriteAllLines(savePath & "padfolder.txt", lines)
        Dim pad As New frmFolderPad
        pad.Show()
        Return pad
    End Function

    Private Shared Function Entries(ByVal pad As frmFolderPad) As String
        Dim rows As New List(Of String)
        For i = 0 To pad.folderList.Items.Count - 1
            ' All three lists are read at the same index, so a row only matches if the lists
            ' stayed in step.
            rows.Add(pad.folderList.Items(i) & "=" & pad.pathList.Items(i) & "=" & pad.uncList.Items(i))
        Next
        Return String.Join(";", rows)
    End Function

    Public Sub AddByBrowsingTakesLabelAndRefusesEmptyLabel()
        Dim folderPad As frmFolderPad = Opened()
        folderPad.FolderBrowseDiag.SelectedPath = folder1
        ' Answers are used in order: the folder dialog's OK first, then the label box filled with
        ' Docs.
        AnswerNextDialog("OK")
        AnswerNextDialog("OK", "Docs")
        folderPad.mnuAddMapped.PerformClick()
        ' A browsed folder supplies its own path for both the path column and the UNC column.
        CheckEqual("Docs=" & folder1 & "=" & folder1, Entries(folderPad))
        ' The second add gives an empty label. The third answer closes the "Add Failed" message
        ' that refuses it.
        AnswerNextDialog("OK")
        AnswerNextDialog("OK", "")
        AnswerNextDialog("OK")
        folderPad.mnuAddMapped.PerformClick()
        CheckEqual("Add Failed", AnsweredDialog)
        CheckEqual(1, folderPad.folderList.Items.Count)
    End Sub

    Public Sub AddCustomRefusesPathThatDoesNotExist()
        Dim folderPad As frmFolderPad = Opened()
        AnswerNextDialog("OK", "Work", folder2)
        folderPad.mnuAddCustom.PerformClick()
        CheckEqual("Work=" & folder2 & "=" & folder2, Entries(folderPad))
        ' This path under folder2 was never created. The extra OK dismisses the "Path Error"
        ' message.
        AnswerNextDialog("OK", "Gone", folder2 & "/missing")
        AnswerNextDialog("OK")
        folderPad.mnuAddCustom.PerformClick()
        CheckEqual("Path Error", AnsweredDialog)
        CheckEqual(1, folderPad.folderList.Items.Count)
    End Sub

    Public Sub EditsAndMovesKeepTheListsInStepAcrossRestart()
        ' Three entries: tags A, B, C; paths /a, /b, /c; UNC paths ua, ub, uc.
        Dim folderPad As frmFolderPad = Opened("A|B|C", "/a|/b|/c", "ua|ub|uc")
        ' The moved entry stays selected, so each press moves it on.
        folderPad.folderList.SelectedIndex = 2
        folderPad.btnUp.PerformClick()
        folderPad.btnUp.PerformClick()
        CheckEqual("C=/c=uc;A=/a=ua;B=/b=ub", Entries(folderPad))
        ' Each move rewrites padfolder.txt at once, so every line of the file already reads in the
        ' order C, A, B.
        CheckEqual("C|A|B /c|/a|/b uc|ua|ub", String.Join(" ", File.ReadAllLines(savePath & "padfolder.txt")))
        Check(Not folderPad.btnUp.Enabled, "Up disabled on the first entry")
        folderPad.btnDown.PerformClick()
        folderPad.btnDown.PerformClick()
        CheckEqual("A=/a=ua;B=/b=ub;C=/c=uc", Entries(folderPad))
        CheckEqual("A|B|C /a|/b|/c ua|ub|uc", String.Join(" ", File.ReadAllLines(savePath & "padfolder.txt")))
        Check(Not folderPad.btnDown.Enabled, "Down disabled on the last entry")
        ' Rename and path change both act on the selected entry. As with an added folder, a new
        ' path fills the UNC column too.
        folderPad.folderList.SelectedIndex = 1
        AnswerNextDialog("OK", "Alpha")
        folderPad.mnuRename.PerformClick()
        folderPad.folderList.SelectedIndex = 1
        AnswerNextDialog("OK", folder1)
        folderPad.mnuPath.PerformClick()
        CheckEqual("A=/a=ua;Alpha=" & folder1 & "=" & folder1 & ";C=/c=uc", Entries(folderPad))
        folderPad.folderList.SelectedIndex = 0
        AnswerNextDialog("Yes")
        folderPad.mnuRemove.PerformClick()
        CheckEqual("Removing Entry", AnsweredDialog)
        CheckEqual("Alpha=" & folder1 & "=" & folder1 & ";C=/c=uc", Entries(folderPad))
        ' A fresh form that reads only the saved file shows the same two entries.
        CheckEqual("Alpha=" & folder1 & "=" & folder1 & ";C=/c=uc", Entries(Opened()))
    End Sub

    Public Sub DeleteTakesTheRightClickedEntryOfARepeatedTagAndTheLastLeavesNoBlankEntry()
        Dim folderPad As frmFolderPad = Opened("Dup|X|Dup", "/a|/x|/b", "ua|ux|ub")
        ' Both Dup rows share a tag, so only the right-clicked position tells them apart. The row
        ' at index 2, with path /b, is the one that must go.
        Dim third As Rectangle = folderPad.folderList.GetItemRectangle(2)
        Raise(folderPad.folderList, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, third.X + 2, third.Y + 2, 0))
        AnswerNextDialog("Yes")
        folderPad.mnuRemove.PerformClick()
        CheckEqual("Dup=/a=ua;X=/x=ux", Entries(folderPad))
        ' Removing the last two entries empties the lists. After that, both the form and the saved
        ' file yield no entry at all, not a blank one.
        For Each index In New Integer() {1, 0}
            folderPad.folderList.SelectedIndex = index
            AnswerNextDialog("Yes")
            folderPad.mnuRemove.PerformClick()
        Next
        CheckEqual("", Entries(folderPad))
        CheckEqual("", Entries(Opened()))
    End Sub

    Public Sub OpeningAnEntryHandsItsPathToExplorer()
        ' The mapped path is folder1 and the UNC path is a server share.
        Dim folderPad As frmFolderPad = Opened("Share", folder1, "//server/share")
        folderPad.folderList.SelectedIndex = 0
        Raise(folderPad.folderList, "OnDoubleClick", EventArgs.Empty)
        ' With UNC off, a double-click opens the mapped path.
        CheckStandInCalled("explorer.exe [" & folder1 & "]")
        My.Settings.uncEnabled = "1"
        ' Clearing and reselecting the entry refreshes txtPath, which now shows the UNC path.
        folderPad.folderList.SelectedIndex = -1
        folderPad.folderList.SelectedIndex = 0
        CheckEqual("//server/share", folderPad.txtPath.Text)
        Raise(folderPad.folderList, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        CheckStandInCalled("explorer.exe [//server/share]")
        ' The log is deleted so the menu check cannot be satisfied by the identical line the Enter
        ' key already logged.
        File.Delete(Environment.GetEnvironmentVariable("SYSPAD_STUBS_LOG"))
        folderPad.mnuOpen.PerformClick()
        CheckStandInCalled("explorer.exe [//server/share]")
    End Sub

    Public Sub PlaceButtonsReachTheirPrograms()
        Dim folderPad As frmFolderPad = Opened()
        ' Each toolbar button must reach its program with exactly the arguments shown, as logged
        ' by the stubs.
        folderPad.tsbtnMyComputer.PerformClick()
        CheckStandInCalled("explorer.exe [/n,/select,c:]")
        folderPad.tsbtnControlPanel.PerformClick()
        CheckStandInCalled("control.exe")
        folderPad.tsbtnAddRemovePrograms.PerformClick()
        CheckStandInCalled("appwiz.cpl")
        folderPad.tsbtnPrinterFolder.PerformClick()
        CheckStandInCalled("rundll32.exe [shell32.dll,SHHelpShortcuts_RunDLL] [PrintersFolder]")
        folderPad.tsbtnFontFolder.PerformClick()
        CheckStandInCalled("rundll32.exe [shell32.dll,SHHelpShortcuts_RunDLL] [FontsFolder]")
    End Sub

End Class
