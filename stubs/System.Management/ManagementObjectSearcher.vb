' Stand-in for System.Management (WMI), whose ManagementObjectSearcher.Get Mono leaves unimplemented.
' It holds only what SysPad's frmFolderPad calls, and answers "select * from Win32_LogicalDisk"
' from this machine's own mounted drives: Caption, DriveType (4 for a network drive) and
' ProviderName (a network drive's source, read from /proc/mounts).
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ObjectQuery
        Friend ReadOnly QueryString As String

        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal drive As DriveInfo, ByVal sources As Dictionary(Of String, String))
            properties("Caption") = drive.Name.TrimEnd("\"c)
            ' The DriveType enum has the numbers of Win32_LogicalDisk.DriveType.
            properties("DriveType") = CUInt(drive.DriveType)
            properties("ProviderName") = If(drive.DriveType = DriveType.Network AndAlso sources.ContainsKey(drive.Name), sources(drive.Name), Nothing)
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly objects As New List(Of ManagementObject)

        Friend Sub New(ByVal found As IEnumerable(Of ManagementObject))
            objects.AddRange(found)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return objects.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly query As ObjectQuery

        Public Sub New(ByVal query As ObjectQuery)
            Me.query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If Not Regex.IsMatch(query.QueryString, "^\s*select\s+\*\s+from\s+Win32_LogicalDisk\s*$", RegexOptions.IgnoreCase) Then
                Throw New NotSupportedException("This stand-in answers only ""select * from Win32_LogicalDisk"".")
            End If
            Dim sources As New Dictionary(Of String, String)
            If File.Exists("/proc/mounts") Then
                ' Each line: source, mount point, type, ...; a space in a field is written \040.
                For Each line As String In File.ReadAllLines("/proc/mounts")
                    Dim fields() As String = line.Split(" "c)
                    If fields.Length > 1 Then sources(Unescape(fields(1))) = Unescape(fields(0))
                Next
            End If
            Dim found As New List(Of ManagementObject)
            For Each drive As DriveInfo In DriveInfo.GetDrives()
                found.Add(New ManagementObject(drive, sources))
            Next
            Return New ManagementObjectCollection(found)
        End Function

        Private Shared Function Unescape(ByVal field As String) As String
            Return Regex.Replace(field, "\\([0-7]{3})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 8)).ToString())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
