' Runs as a hidden form whose tray icon toggles two shared pad forms: a left click shows or hides
' TrayPad and a right click shows or hides FolderPad. On load it creates the per-user savePath
' folder and copies legacy pad files from the C:\ root into it, but only where a copy is missing.
' It then deletes the root files. If access is denied, it asks to relaunch the same executable
' elevated and closes itself once that process starts. TrayPad, FolderPad and savePath come from
' publicModule.
Imports System.io
Public Class frmSysTray

    ''' <summary>
    ''' Activate runs after every flip, including the one that hides the form.
    ''' </summary>
    Private Sub NotePad_State()
        TrayPad.Visible = Not TrayPad.Visible
        TrayPad.Activate()
    End Sub

    ''' <summary>
    ''' Public, so code outside this form can toggle the folder pad as well.
    ''' </summary>
    Public Sub FolderPad_State()
        FolderPad.Visible = Not FolderPad.Visible
        FolderPad.Activate()

    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        ' Middle and extra mouse buttons fall through both tests and do nothing.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            NotePad_State()
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            FolderPad_State()
        End If
    End Sub

    Private Sub frmSysTray_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Forced hidden at start, so the first right click shows it.
        FolderPad.Visible = False
        ' Only a setting of exactly 1 opens the note pad at start; any other value leaves it as it
        ' is.
        If My.Settings.traypad_start = 1 Then
            NotePad_State()
        End If
        ' Hides the tray form itself, leaving the notify icon as the way to reach the pads.
        Me.Hide()
        ' ensure pad files location exists
        If Not System.IO.Directory.Exists(savePath) Then System.IO.Directory.CreateDirectory(savePath)
        'if old files exist at root, copy if missing in new location
        If System.IO.File.Exists("C:\pad1.txt") And Not System.IO.File.Exists(savePath & "pad1.txt") Then System.IO.File.Copy("C:\pad1.txt", savePath & "pad1.txt")
        ' Each pad is copied only while its own file is missing from savePath, so a later start
        ' never copies over it, even when the root held no pad5.txt.
        If System.IO.File.Exists("C:\pad2.txt") And Not System.IO.File.Exists(savePath & "pad2.txt") Then System.IO.File.Copy("C:\pad2.txt", savePath & "pad2.txt")
        If System.IO.File.Exists("C:\pad3.txt") And Not System.IO.File.Exists(savePath & "pad3.txt") Then System.IO.File.Copy("C:\pad3.txt", savePath & "pad3.txt")
        If System.IO.File.Exists("C:\pad4.txt") And Not System.IO.File.Exists(savePath & "pad4.txt") Then System.IO.File.Copy("C:\pad4.txt", savePath & "pad4.txt")
        If System.IO.File.Exists("C:\pad5.txt") And Not System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Copy("C:\pad5.txt", savePath & "pad5.txt")
        ' The folder list follows the same copy-if-missing rule as the pad files.
        If System.IO.File.Exists("C:\padfolder.txt") And Not System.IO.File.Exists(savePath & "padfolder.txt") Then System.IO.File.Copy("C:\padfolder.txt", savePath & "padfolder.txt")

        'attempt to delete old files, capture for UAC issues
        Try
            ' An UnauthorizedAccessException from any delete skips the deletes after it and goes
            ' straight to the catch below.
            If System.IO.File.Exists("C:\pad1.txt") And System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Delete("C:\pad1.txt")
            If System.IO.File.Exists("C:\pad2.txt") And System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Delete("C:\pad2.txt")
            If System.IO.File.Exists("C:\pad3.txt") And System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Delete("C:\pad3.txt")
            If System.IO.File.Exists("C:\pad4.txt") And System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Delete("C:\pad4.txt")
            If System.IO.File.Exists("C:\pad5.txt") And System.IO.File.Exists(savePath & "pad5.txt") Then System.IO.File.Delete("C:\pad5.txt")
            ' The root padfolder.txt is removed only once its own copy exists under savePath.
            If System.IO.File.Exists("C:\padfolder.txt") And System.IO.File.Exists(savePath & "padfolder.txt") Then System.IO.File.Delete("C:\padfolder.txt")
        Catch UnauthorizedAccessException As UnauthorizedAccessException
            ' Only access denial is caught here; other IO errors propagate out of Load.
            MessageBox.Show("It seems you may have UAC enabled." & vbCrLf & _
                            "In an attempt to comply with Windows Security standards, SysPad data files for this user have been moved to your AppData folder." & vbCrLf & _
                            "This program needs to restart with UAC elvation once to complete this process." & vbCrLf & _
                            "Administrator privileges will not be required again in the future", "UAC detected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The runas verb with shell execute asks for elevation for the same executable and
            ' working directory, so the new instance runs this load again with the rights to
            ' delete the root files.
            Dim p As New ProcessStartInfo With {.UseShellExecute = True, .WorkingDirectory = Environment.CurrentDirectory, .FileName = Application.ExecutablePath, .Verb = "runas"}
            ' A declined elevation prompt throws; this instance then goes on without elevation.
            Try
                Process.Start(p)

                ' Closes this form only after the elevated process has started.
                Me.Close()
            Catch ex As System.ComponentModel.Win32Exception
            End Try
        End Try

    End Sub

End Class
