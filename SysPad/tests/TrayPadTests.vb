Imports System.Reflection

Public Class TrayPadTests

    Public Sub New()
        UseTemporarySavePath()
    End Sub

    Private Shared Sub TrayClick(ByVal tray As frmSysTray, ByVal button As MouseButtons)
        ' A NotifyIcon has no PerformClick, so its private MouseDown handler is invoked with a
        ' built event. DoEvents then lets the shown or hidden form settle.
        GetType(frmSysTray).GetMethod("NotifyIcon1_MouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tray, New Object() {tray.NotifyIcon1, New MouseEventArgs(button, 1, 0, 0, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>A new TrayPad, as the next start of the program makes it, with the saved settings.</summary>
    Private Shared Function Restarted() As frmTrayPad
        ' Save followed by Reload drops in-memory values, so the new form sees only what was
        ' written out.
        My.Settings.Save()
        My.Settings.Reload()
        Dim pad As New frmTrayPad
        pad.Show()
        Return pad
    End Function

    Public Sub LeftClickTogglesTrayPad()
        Dim tray As New frmSysTray
        TrayClick(tray, MouseButtons.Left)
        Check(TrayPad.Visible, "TrayPad shown")
        ' The default TrayPad instance shows all five pages.
        CheckEqual(5, TrayPad.padTabs.TabPages.Count)
        TrayClick(tray, MouseButtons.Left)
        Check(Not TrayPad.Visible, "TrayPad hidden")
        tray.Dispose()
    End Sub

    Public Sub RightClickTogglesFolderPad()
        Dim tray As New frmSysTray
        TrayClick(tray, MouseButtons.Right)
        Check(FolderPad.Visible, "FolderPad shown")
        TrayClick(tray, MouseButtons.Right)
        Check(Not FolderPad.Visible, "FolderPad hidden")
        tray.Dispose()
    End Sub

    Public Sub TrayPadShowsAtLaunchWhenSet()
        TrayPad.Hide()
        ' The setting is turned on before the tray form is shown, so showing it must bring TrayPad
        ' up.
        My.Settings.traypad_start = "1"
        Dim tray As New frmSysTray
        tray.Show()
        Check(TrayPad.Visible, "TrayPad shown at launch")
        TrayPad.Hide()
        tray.Dispose()
        ' The setting goes back to "0" so that tray forms in other tests leave TrayPad hidden.
        My.Settings.traypad_start = "0"
    End Sub

    Public Sub StartCopiesPadsLeftAtTheRootOnlyWhereMissing()
        ' Pads 1 to 4 left at the drive root by an old version, with no pad 5. Mono takes
        ' "C:\pad1.txt" under that very name in File.Exists and as C:/pad1.txt in File.Copy.
        Dim before As String = Environment.CurrentDirectory
        ' Relative paths now fall under savePath, so "C:" becomes a folder here rather than a
        ' drive root.
        Environment.CurrentDirectory = savePath
        Directory.CreateDirectory("C:")
        For i = 1 To 4
            File.WriteAllText("C:/pad" & i & ".txt", "old " & i)
            ' cp makes a second copy of each file whose name holds a literal backslash, the name
            ' that File.Exists checks.
            Diagnostics.Process.Start("cp", "C:/pad" & i & ".txt 'C:\pad" & i & ".txt'").WaitForExit()
        Next
        Try
            ' On this first start savePath has no pads yet, so pads 1 to 4 are copied in; pad 5
            ' has no old file.
            Dim tray As New frmSysTray
            tray.Show()
            tray.Dispose()
            CheckEqual("old 2", File.ReadAllText(savePath & "pad2.txt"))
            ' Pad 2 now holds new text, and the second start must leave it alone because the file
            ' exists.
            File.WriteAllText(savePath & "pad2.txt", "new 2")
            tray = New frmSysTray
            tray.Show()
            tray.Dispose()
        Finally
            ' The directory is restored in Finally so later tests resolve relative paths as
            ' before, even on failure.
            Environment.CurrentDirectory = before
        End Try
        CheckEqual("new 2", File.ReadAllText(savePath & "pad2.txt"))
    End Sub

    Public Sub PadTextSurvivesRestart()
        Dim pad As New frmTrayPad
        pad.Show()
        pad.txtPad2.Text = "second pad"
        ' Each change writes the file, so nothing needs saving or closing before it is read.
        CheckEqual("second pad", File.ReadAllText(savePath & "pad2.txt"))
        pad.Dispose()
        CheckEqual("second pad", Restarted().txtPad2.Text)
    End Sub

    Public Sub RenamedTabSurvivesRestartAndEmptyRenameChangesNothing()
        Dim pad As New frmTrayPad
        pad.Show()
        pad.padTabs.SelectedTab = pad.tabPage3
        AnswerNextDialog("OK", "Notes")
        pad.mnuRenameTab.PerformClick()
        CheckEqual("Notes", pad.tabPage3.Text)
        ' An empty answer must leave the name Notes in place.
        AnswerNextDialog("OK", "")
        pad.mnuRenameTab.PerformClick()
        CheckEqual("Notes", pad.tabPage3.Text)
        pad.Dispose()
        pad = Restarted()
        CheckEqual("Notes", pad.tabPage3.Text)
        ' Pad 1, never renamed, keeps its default name across the restart.
        CheckEqual("Pad 1", pad.tabPage1.Text)
    End Sub

    Public Sub DraggedOrderSurvivesRestart()
        Dim pad As New frmTrayPad
        pad.Show()
        ' Pad 1 dragged over the fourth header, as cTabControl receives it during a drag.
        Dim target As Rectangle = pad.padTabs.GetTabRect(3)
        ' GetTabRect(3) is the fourth header. A point just inside it is turned into screen
        ' coordinates, because DragEventArgs carries screen positions.
        Dim over As Point = pad.padTabs.PointToScreen(New Point(target.X + 2, target.Y + 2))
        Dim drag As New DragEventArgs(New DataObject(pad.tabPage1), 0, over.X, over.Y, DragDropEffects.All, DragDropEffects.None)
        GetType(cTabControl).GetMethod("OnDragOver", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pad.padTabs, New Object() {drag})
        ' The drag-over reorders the tabs, and the TabOrderChanged handler is invoked by
        ' reflection so the new order is saved.
        GetType(frmTrayPad).GetMethod("padTabs_TabOrderChanged", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pad, Nothing)
        pad.Dispose()
        pad = Restarted()
        ' Taking pad 1 out and placing it at index 3 gives the order 2, 3, 4, 1, 5.
        Check(pad.padTabs.TabPages(0) Is pad.tabPage2 AndAlso pad.padTabs.TabPages(3) Is pad.tabPage1, "order 2, 3, 4, 1, 5")
        CheckEqual(5, pad.padTabs.TabPages.Count)
    End Sub

    Public Sub SettingsItemOpensSettingsAndItsOKLeavesThePadsTakingInput()
        TrayPad.Show()
        FolderPad.Show()
        ' The OK answers the Settings dialog opened by the menu item. Both pads must still be
        ' enabled once that modal dialog closes.
        AnswerNextDialog("OK")
        TrayPad.mnuSettings.PerformClick()
        CheckEqual("Settings", AnsweredDialog)
        Check(TrayPad.Enabled AndAlso FolderPad.Enabled, "TrayPad and FolderPad enabled after Settings' OK")
        TrayPad.Hide()
        FolderPad.Hide()
    End Sub

End Class
