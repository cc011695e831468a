' Stand-in for the Windows Scripting runtime's FileSystemObject (COM), which the program makes
' with CreateObject to read a drive's serial number. Here the serial is the first 32 bits of
' this machine's ID, the same on every run.
Imports System.Runtime.InteropServices

Namespace Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            Return New Drive
        End Function
    End Class

    Public Class Drive
        Public ReadOnly Property IsReady As Boolean
            Get
                Return IO.File.Exists("/etc/machine-id")
            End Get
        End Property

        Public ReadOnly Property SerialNumber As Integer
            Get
                Return Convert.ToInt32(IO.File.ReadAllText("/etc/machine-id").Substring(0, 8), 16)
            End Get
        End Property
    End Class
End Namespace
