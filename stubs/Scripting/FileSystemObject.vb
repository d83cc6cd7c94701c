' Stand-in for Scripting.FileSystemObject (Microsoft Scripting Runtime, scrrun.dll), which does not
' exist on Linux. Only the members the program calls: GetAbsolutePathName, GetDriveName, GetDrive and
' Drive.SerialNumber. A "drive" here is the mounted filesystem that holds a path, named by its mount
' point; its serial number is the filesystem id that statvfs reports (f_fsid, for ext4 taken from the
' filesystem UUID), folded to 32 bits like a Windows volume serial.
' VB's CreateObject("Scripting.FileSystemObject") finds this class under Mono: it loads the *.dll and
' *.exe beside the calling assembly and the program and picks the class whose ProgId (or full name)
' matches.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject

        ''' <summary>The full path of path, taken from the current folder if it is relative.</summary>
        Public Function GetAbsolutePathName(ByVal path As String) As String
            Return System.IO.Path.GetFullPath(path)
        End Function

        ''' <summary>The mount point of the filesystem that holds path (the longest one it starts with).</summary>
        Public Function GetDriveName(ByVal path As String) As String
            Dim fullPath As String = System.IO.Path.GetFullPath(path)
            ' The root is always a mount point; DriveInfo gives the other mounted filesystems.
            Dim best As String = System.IO.Path.GetPathRoot(fullPath)
            Dim mountPoint As String
            For Each d As DriveInfo In DriveInfo.GetDrives()
                mountPoint = d.Name
                If mountPoint.Length > best.Length AndAlso (fullPath = mountPoint OrElse _
                        fullPath.StartsWith(mountPoint.TrimEnd("/"c) & "/")) Then
                    best = mountPoint
                End If
            Next
            Return best
        End Function

        Public Function GetDrive(ByVal driveSpec As String) As Drive
            Return New Drive(driveSpec)
        End Function

    End Class

    Public Class Drive
        Private mstrPath As String

        <DllImport("libc", EntryPoint:="statvfs", SetLastError:=True)> _
        Private Shared Function statvfs(ByVal path As String, ByVal buf As IntPtr) As Integer
        End Function

        Friend Sub New(ByVal path As String)
            mstrPath = path
        End Sub

        ''' <summary>The filesystem id (statvfs f_fsid), its two 32-bit halves xor-ed into one number.</summary>
        Public ReadOnly Property SerialNumber() As Integer
            Get
                ' struct statvfs: f_bsize, f_frsize and six block/file counts, then f_fsid, each
                ' one word (LP64).
                Dim buf As IntPtr = Marshal.AllocHGlobal(256)
                Try
                    If statvfs(mstrPath, buf) <> 0 Then
                        Throw New IOException("Device unavailable: " & mstrPath)
                    End If
                    Dim fsid As Long = Marshal.ReadIntPtr(buf, 8 * IntPtr.Size).ToInt64()
                    Dim folded As Long = (fsid Xor (fsid >> 32)) And &HFFFFFFFFL
                    ' Read as a signed 32-bit number, as Windows gives a volume serial.
                    Return CInt(If(folded > Integer.MaxValue, folded - &H100000000L, folded))
                Finally
                    Marshal.FreeHGlobal(buf)
                End Try
            End Get
        End Property
    End Class

End Namespace
