''' <summary>
''' Builds a source tree with a subfolder and a target that already holds App.exe and Keep.ini.
''' FromPath ends in a backslash and DoNotOverwrite names KEEP.INI in upper case; Install then runs
''' on a new copy screen given a space-padded folder. The checks expect the trimmed folder plus "\"
''' as ToPath, App.exe overwritten, sub\data.txt created, and Keep.ini kept because the name matches
''' case-insensitively and the file exists. They also expect the path recorded in a state folder
''' that Install creates, and App.lnk in a randomly named group naming the target. A blank folder
''' must throw before anything runs, so no last-path file appears.
''' </summary>
Public Class FileCopyTests

    <Fact>
    Public Sub InstallCopiesTreeKeepsDoNotOverwriteAndRecordsPathAndIcon()
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim source As String = Path.Combine(root, "source")
        Dim target As String = Path.Combine(root, "target")
        Directory.CreateDirectory(Path.Combine(source, "sub"))
        Directory.CreateDirectory(target)
        File.WriteAllText(Path.Combine(source, "App.exe"), "new app")
        File.WriteAllText(Path.Combine(source, "Keep.ini"), "new settings")
        File.WriteAllText(Path.Combine(source, "sub", "data.txt"), "data")
        File.WriteAllText(Path.Combine(target, "App.exe"), "old app")
        File.WriteAllText(Path.Combine(target, "Keep.ini"), "old settings")
        FromPath = source & "\"
        DoNotOverwrite(1) = "KEEP.INI"
        LastInstallPathFile = Path.Combine(root, "state", "last.txt")
        IconProgramGroup = "FileCopyTest" & Path.GetRandomFileName()
        IconTarget = "App.exe"

        Using form As New Global.FileCopy.FileCopy
            form.TextBox1.Text = " " & target & " "
            form.Install()
        End Using

        Assert.Equal(target & "\", ToPath)
        Assert.Equal("new app", File.ReadAllText(Path.Combine(target, "App.exe")))
        Assert.Equal("data", File.ReadAllText(Path.Combine(target, "sub", "data.txt")))
        Assert.Equal("old settings", File.ReadAllText(Path.Combine(target, "Keep.ini")))
        Assert.Equal(ToPath, File.ReadAllText(LastInstallPathFile))
        Dim group As String = Path.Combine(CreateObject("WScript.Shell").SpecialFolders("Programs"), IconProgramGroup)
        Assert.Contains(ToPath & "App.exe", File.ReadAllText(Path.Combine(group, "App.lnk")))
        Directory.Delete(group, True)
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub InstallRefusesAnEmptyDestination()
        LastInstallPathFile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "last.txt")
        Using form As New Global.FileCopy.FileCopy
            form.TextBox1.Text = "  "
            Assert.Contains("folder", Assert.Throws(Of Exception)(Sub() form.Install()).Message)
        End Using
        Assert.False(File.Exists(LastInstallPathFile))
    End Sub

End Class
