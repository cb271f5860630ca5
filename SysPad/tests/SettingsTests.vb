Imports Microsoft.Win32

Public Class SettingsTests

    Public Sub New()
        ' Each test gets its own temporary savePath.
        UseTemporarySavePath()
    End Sub

    Private Shared Function Opened() As frmSettings
        Dim settings As New frmSettings
        settings.Show()
        Return settings
    End Function

    Private Shared Function RunValue() As Object
        ' This is the per-user Run key; a SysPad value here starts the program at logon.
        Using run As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            Return run.GetValue("SysPad")
        End Using
    End Function

    Public Sub RunOnStartupWritesAndRemovesTheRunValue()
        Dim settings As frmSettings = Opened()
        ' Ticking or clearing the box changes the registry at once, with no OK press.
        settings.chkRun.Checked = True
        CheckEqual(Application.ExecutablePath, RunValue())
        settings.chkRun.Checked = False
        CheckEqual(Nothing, RunValue())
        settings.Dispose()
    End Sub

    Public Sub TrayPadAtLaunchAndUncPathsAreKept()
        Dim settings As frmSettings = Opened()
        settings.chkTrayLaunch.Checked = True
        settings.chkUNC.Checked = True
        settings.cmdOK.PerformClick()
        ' Reload reads the stored settings back, so the checks see what OK saved rather than
        ' values still in memory.
        My.Settings.Reload()
        CheckEqual("1", My.Settings.traypad_start)
        CheckEqual("1", My.Settings.uncEnabled)
        Check(Opened().chkUNC.Checked, "UNC box ticked when the dialog opens again")
        ' Both values are set back to "0" because later tests share these settings and expect
        ' TrayPad hidden at launch and UNC off.
        My.Settings.traypad_start = "0"
        My.Settings.uncEnabled = "0"
    End Sub

    Public Sub FontAndColoursReachThePadsAndTheFolderList()
        ' The default form instances are used, so the new colours and font must reach forms that
        ' are already open.
        TrayPad.Show()
        FolderPad.Show()
        Dim settings As frmSettings = Opened()
        settings.ColorDialog1.Color = Color.Navy
        AnswerNextDialog("OK")
        ' Each button opens its dialog modally, and the queued OK accepts the value preset on that
        ' dialog.
        Raise(settings.bgColorDialog, "OnClick", EventArgs.Empty)
        settings.ColorDialog2.Color = Color.Yellow
        AnswerNextDialog("OK")
        Raise(settings.fontColorDialog, "OnClick", EventArgs.Empty)
        settings.FontDialog1.Font = New Font(FontFamily.GenericSerif, 14)
        AnswerNextDialog("OK")
        Raise(settings.fontDialog, "OnClick", EventArgs.Empty)
        For Each box As Control In New Control() {TrayPad.txtPad1, TrayPad.txtPad5, FolderPad.folderList}
            CheckEqual(Color.Navy, box.BackColor)
            CheckEqual(Color.Yellow, box.ForeColor)
            CheckEqual(14.0F, box.Font.Size)
        Next
        ' Reset puts every setting back to its default, so the colours and font do not carry into
        ' other tests.
        My.Settings.Reset()
        TrayPad.Hide()
        FolderPad.Hide()
    End Sub

    Public Sub NotepadFolderMustHoldTheEditorAndEnablesItsItems()
        ' This resolves to the stubs/Notepad++ folder five levels above the test binaries, which
        ' holds the logging Notepad++.exe.
        Dim standIn As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Notepad++"))
        Dim settings As frmSettings = Opened()
        ' savePath without its trailing slash is a folder with no Notepad++.exe in it. The second
        ' OK closes the "Error" message, and npPath stays empty.
        settings.NPPathBrowseDiag.SelectedPath = savePath.TrimEnd("/"c)
        AnswerNextDialog("OK")
        AnswerNextDialog("OK")
        settings.btnNPBrowse.PerformClick()
        CheckEqual("Error", AnsweredDialog)
        CheckEqual("", My.Settings.npPath)
        settings.NPPathBrowseDiag.SelectedPath = standIn
        AnswerNextDialog("OK")
        settings.btnNPBrowse.PerformClick()
        CheckEqual(standIn, My.Settings.npPath)
        ' A valid folder enables the TrayPad items straight away, without reopening TrayPad.
        Check(TrayPad.mnuExportToNP.Enabled AndAlso TrayPad.mnuNotePad.Enabled, "Notepad++ items enabled")
        TrayPad.Show()
        TrayPad.padTabs.SelectedTab = TrayPad.tabPage2
        TrayPad.txtPad2.Text = "for the editor"
        TrayPad.mnuExportToNP.PerformClick()
        ' The export saves pad 2 and passes its file in savePath to the editor.
        CheckStandInCalled("Notepad++.exe [" & savePath & "pad2.txt]")
        TrayPad.mnuNotePad.PerformClick()
        CheckStandInCalled("Notepad++.exe")
        ' npPath is cleared so other tests see the Notepad++ items disabled.
        My.Settings.npPath = ""
        TrayPad.Hide()
    End Sub

End Class
