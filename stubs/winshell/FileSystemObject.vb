' Stands in for the COM class Scripting.FileSystemObject (FileExists); CreateObject finds it by its
' ProgId. Windows drive paths go to the folders the NAC_DRIVE_X settings name (Drives.vb).
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Friend Class FileSystemObject
    Public Function FileExists(ByVal FileSpec As String) As Boolean
        Return IO.File.Exists(MapDrivePath(FileSpec))
    End Function
End Class
