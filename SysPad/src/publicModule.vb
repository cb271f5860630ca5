''' <summary>
''' Shares both pad form instances and the per-user AppData Syspad folder path, which ends in a
''' backslash.
''' </summary>
Module publicModule
    Public TrayPad As New frmTrayPad
    Public FolderPad As New frmFolderPad
    Public savePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Syspad\"
    Public customTag As String = ""
    Public customPath As String = ""
End Module
