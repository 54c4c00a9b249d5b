' Stand-in for the Windows scripting object "Scripting.FileSystemObject", which is COM and not to be
' had here. CreateObject finds it by its ProgId. It has only the members that
' GetDriveSerialNumberStr calls, and answers from this machine: a drive letter that does not exist
' here is not ready.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
Public Class FileSystemObject

    Public Function GetDrive(ByVal DriveSpec As String) As ScriptingDrive
        Return New ScriptingDrive(DriveSpec)
    End Function

End Class

Public Class ScriptingDrive
    Private ReadOnly Info As System.IO.DriveInfo

    Public Sub New(ByVal DriveSpec As String)
        For Each Drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            If String.Equals(Drive.Name.TrimEnd("\"c, "/"c), DriveSpec.TrimEnd("\"c, "/"c), StringComparison.OrdinalIgnoreCase) Then Info = Drive
        Next
    End Sub

    Public ReadOnly Property IsReady() As Boolean
        Get
            Return Info IsNot Nothing AndAlso Info.IsReady
        End Get
    End Property

    ''' <summary>
    ''' The volume serial number; DriveInfo does not give one, so a ready drive has none to give.
    ''' </summary>
    Public ReadOnly Property SerialNumber() As Long
        Get
            Throw New NotSupportedException("This system gives no volume serial number for " & Info.Name)
        End Get
    End Property

End Class
