' Stand-in for Windows Script Host's WScript.Shell, which only Windows has; CreateObject finds it by
' its ProgId. It holds only the members that the copy screen calls: SpecialFolders gives a folder
' of that name under the user's local application data folder, and a shortcut's Save writes a
' small text file naming its target and working folder.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WshShell

    Public Function SpecialFolders(ByVal name As String) As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), name)
    End Function

    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut(path)
    End Function

End Class

Public Class WshShortcut

    Private ReadOnly strPath As String
    Public TargetPath As String
    Public WorkingDirectory As String

    Public Sub New(ByVal path As String)
        strPath = path
    End Sub

    Public Sub Save()
        My.Computer.FileSystem.WriteAllText(strPath, "TargetPath=" & TargetPath & vbCrLf & "WorkingDirectory=" & WorkingDirectory & vbCrLf, False)
    End Sub

End Class
