' Shows and edits SysPad's settings. On load, the dialog fills its controls from the current
' user's Run registry value and from My.Settings. Each control then writes its change back as it
' happens. The startup checkbox edits the Run key directly, while the tray-launch and UNC
' checkboxes keep 1 or 0 in My.Settings in memory until some handler calls Save. The colour, font
' and folder pickers apply their choice at once to TrayPad and FolderPad through their default
' instances.
Imports Microsoft.Win32
Imports System.IO

Public Class frmSettings
    ' Adds or removes the startup entry when the checkbox changes
    '==========================================================================================

    Private Sub chkRun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRun.CheckedChanged

        ' The Run key is opened writable on every change and closed afterwards; the value name
        ' "SysPad" is the one the Load handler reads, so both places must use the same name.
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey _
            ("Software\Microsoft\Windows\CurrentVersion\Run", True)
        If chkRun.Checked Then
            ' The full executable path is stored, so Load ticks the box only if the stored text
            ' equals the current path exactly; after the program moves, the box shows unchecked.
            regKey.SetValue("SysPad", Application.ExecutablePath)
            'I thought... What's good on windows if we can't run a program on startup?
        ElseIf chkRun.Checked = False Then
            regKey.DeleteValue("SysPad", True)
        End If
        regKey.Close()
    End Sub
    ' Runs this code when loading the form
    '==========================================================================================

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey _
            ("Software\Microsoft\Windows\CurrentVersion\Run", True)
        ' Setting Checked here raises chkRun_CheckedChanged, which writes the same path back to
        ' the Run key.
        If regkey.GetValue("SysPad") = (Application.ExecutablePath) Then
            chkRun.Checked = True
        End If
        ' A stored 1 means on; any other value leaves the box at its designer default. Setting
        ' Checked raises the box's handler, which stores 1 again.
        If My.Settings.traypad_start = 1 Then
            chkTrayLaunch.Checked = True
        End If

        If My.Settings.uncEnabled = 1 Then
            chkUNC.Checked = True
        End If
        regkey.Close()
        ' Rooting the browser at My Computer lets the user start from any drive.
        NPPathBrowseDiag.RootFolder = Environment.SpecialFolder.MyComputer
        txtNPPath.Text = My.Settings.npPath
    End Sub
    ' Saves the settings
    '==========================================================================================

    Private Sub txtInterval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Settings.Save()
    End Sub
    ' Checkbox auto-sets value/deletes value
    '==========================================================================================
    Private Sub chkTrayLaunch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrayLaunch.CheckedChanged
        ' The flag changes only in memory here; it is persisted when OK or a colour, font or
        ' browse handler calls Save.
        If chkTrayLaunch.Checked = True Then
            My.Settings.traypad_start = 1
        ElseIf chkTrayLaunch.Checked = False Then
            My.Settings.traypad_start = 0
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        My.Settings.Save()
        ' Dispose ends the form, so settings are saved first. Under Mono a dialog disposed inside
        ' its own ShowDialog leaves the program's other forms disabled, so it is closed first, as
        ' Windows ends it.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub chkUNC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUNC.CheckedChanged
        ' Same 1/0 scheme as the tray-launch flag, saved later by whichever handler calls Save.
        If chkUNC.Checked = True Then
            My.Settings.uncEnabled = 1
        ElseIf chkUNC.Checked = False Then
            My.Settings.uncEnabled = 0
        End If
    End Sub

    Private Sub bgColorDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bgColorDialog.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' lblFont previews the colour, and the same colour goes to all five tab pages and the
            ' folder list; Save also persists any pending flag changes.
            lblFont.BackColor = ColorDialog1.Color
            TrayPad.tabPage1.BackColor = ColorDialog1.Color
            TrayPad.tabPage2.BackColor = ColorDialog1.Color
            TrayPad.tabPage3.BackColor = ColorDialog1.Color
            TrayPad.tabPage4.BackColor = ColorDialog1.Color
            TrayPad.tabPage5.BackColor = ColorDialog1.Color
            FolderPad.folderList.BackColor = ColorDialog1.Color
            My.Settings.Save()
        End If
    End Sub

    Private Sub fontColorDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontColorDialog.Click
        If ColorDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Mirrors the background handler, applying the chosen colour as the foreground of the
            ' same controls.
            lblFont.ForeColor = ColorDialog2.Color
            TrayPad.tabPage1.ForeColor = ColorDialog2.Color
            TrayPad.tabPage2.ForeColor = ColorDialog2.Color
            TrayPad.tabPage3.ForeColor = ColorDialog2.Color
            TrayPad.tabPage4.ForeColor = ColorDialog2.Color
            TrayPad.tabPage5.ForeColor = ColorDialog2.Color
            FolderPad.folderList.ForeColor = ColorDialog2.Color
            My.Settings.Save()
        End If
    End Sub

    Private Sub fontDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontDialog.Click
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The one Font object from the dialog is assigned to every target control.
            lblFont.Font = FontDialog1.Font
            TrayPad.tabPage1.Font = FontDialog1.Font
            TrayPad.tabPage2.Font = FontDialog1.Font
            TrayPad.tabPage3.Font = FontDialog1.Font
            TrayPad.tabPage4.Font = FontDialog1.Font
            TrayPad.tabPage5.Font = FontDialog1.Font
            FolderPad.folderList.Font = FontDialog1.Font
            My.Settings.Save()
        End If
    End Sub

    Private Sub btnNPBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNPBrowse.Click
        ' This code adapted from https://msdn.microsoft.com/en-us/library/system.windows.forms.folderbrowserdialog.aspx.

        If NPPathBrowseDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The folder is accepted only if the executable sits directly inside it; otherwise
            ' nothing is stored and both menu items keep their current state.
            If (File.Exists(NPPathBrowseDiag.SelectedPath & "\" & "Notepad++.exe")) Then
                My.Settings.npPath = NPPathBrowseDiag.SelectedPath
                txtNPPath.Text = NPPathBrowseDiag.SelectedPath
                My.Settings.Save()

                ' These menu items are enabled only here, after a folder holding the executable
                ' has been stored.
                TrayPad.mnuExportToNP.Enabled = True
                TrayPad.mnuNotePad.Enabled = True
            Else
                MessageBox.Show("Notepad++.exe is not in this folder." & vbNewLine & "Executable path not set.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

End Class
