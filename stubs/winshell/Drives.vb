' Stands in for Microsoft.VisualBasic's ChDrive and ChDir, which fail on Linux: a Windows drive path
' "X:\..." is taken to the folder that the setting NAC_DRIVE_X names.
Imports System.IO

Friend Module Drives
    ''' <summary>
    ''' "X:\a\b" becomes "$NAC_DRIVE_X/a/b"; a path without a drive letter, or on a drive with no
    ''' folder set, is returned as it is.
    ''' </summary>
    Friend Function MapDrivePath(ByVal Path As String) As String
        If Path Is Nothing OrElse Path.Length < 2 OrElse Path(1) <> ":"c OrElse Not Char.IsLetter(Path(0)) Then Return Path
        Dim root As String = DriveFolder(Path(0))
        If root Is Nothing Then Return Path
        Return root & "/" & Path.Substring(2).Replace("\"c, "/"c).TrimStart("/"c)
    End Function

    Private Function DriveFolder(ByVal Drive As Char) As String
        Dim root As String = Environment.GetEnvironmentVariable("NAC_DRIVE_" & Char.ToUpperInvariant(Drive))
        If String.IsNullOrEmpty(root) Then Return Nothing
        Return root.TrimEnd("/"c)
    End Function

    ''' <summary>
    ''' Makes the drive's folder current unless the current folder already lies in it. A drive
    ''' with no folder set raises error 68 (device unavailable); a Linux path's "/" changes nothing.
    ''' </summary>
    Friend Sub ChDrive(ByVal Drive As String)
        If Drive = "" OrElse Not Char.IsLetter(Drive(0)) Then Exit Sub
        Dim root As String = DriveFolder(Drive(0))
        If root Is Nothing Then Err.Raise(68)
        If Not (Directory.GetCurrentDirectory() & "/").StartsWith(root & "/") Then Directory.SetCurrentDirectory(root)
    End Sub

    Friend Sub ChDir(ByVal Path As String)
        Directory.SetCurrentDirectory(MapDrivePath(Path))
    End Sub
End Module
