' Tests the licence window, which reads eula.rtf and FileCopy.ini from the application's folder,
' then the copy screen it opens on agree, then the GetDotNetVersion and CNum helpers. They run one
' at a time because each test rewrites those files and the shared settings and default forms they
' all read.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class EulaTests

    ''' <summary>
    ''' Writes a licence and the given settings where the program reads them, then opens the licence
    ''' window and lets its Shown handler run.
    ''' </summary>
    Friend Shared Function StartEula(ByVal ini As String) As EULA
        ' Writes into the application's own folder, because that is where the licence window reads
        ' its files.
        Dim folder As String = Global.FileCopy.My.MyProject.Application.Info.DirectoryPath
        File.WriteAllText(Path.Combine(folder, "eula.rtf"), "{\rtf1\ansi Test licence text\par}")
        File.WriteAllText(Path.Combine(folder, "FileCopy.ini"), ini)
        Dim form As New EULA
        form.Show()
        ' DoEvents lets the Shown handler load the licence and settings before the form is
        ' returned.
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub StartLoadsLicenceAndEverySetting()
        ' The checks below expect these outcomes: text after the first "=" is kept whole,
        ' [mydocuments] matches in any case, values are trimmed, and lines with no "=" or an
        ' unknown key are ignored. A later Apptitle does not replace the first one, repeated
        ' DoNotOverwrite entries fill from index 1, and "4,5" reads as 4.5.
        Using form As EULA = StartEula(String.Join(vbCrLf,
            "AppTitle=Test=Setup",
            "LastInstallPathFile=[mydocuments]\t\last.txt",
            "DefaultToPath= [MyDocuments]\t\app ",
            "DefaultToPath",
            "Apptitle=Other",
            "Unknown=1",
            "IconProgramGroup=Group",
            "IconTarget=App.exe",
            "DoNotOverwrite=a.ini",
            "DoNotOverwrite=b.ini",
            "MinimumDotNetVersion=4,5",
            "DotNetDownloadLink=http://example.invalid/ndp"))
            Dim docs As String = FileIO.SpecialDirectories.MyDocuments
            Assert.Contains("Test licence text", form.RT.Text)
            Assert.Equal("Test=Setup", form.Text)
            Assert.Equal("Test=Setup", AppTitle)
            Assert.Equal(docs & "\t\last.txt", LastInstallPathFile)
            Assert.Equal(docs & "\t\app", DefaultToPath)
            Assert.Equal("Group", IconProgramGroup)
            Assert.Equal("App.exe", IconTarget)
            Assert.Equal({"a.ini", "b.ini"}, {DoNotOverwrite(1), DoNotOverwrite(2)})
            Assert.Equal(4.5, MinimumDotNetVersion)
            Assert.Equal("http://example.invalid/ndp", DotNetDownloadLink)
            ' Expects the same 4.8 that GetDotNetVersion returns in its own test.
            Assert.Equal(4.8, CurrentDotNetVersion)
        End Using
    End Sub

    <Fact>
    Public Sub AgreeOpensCopyScreenWithProposedPath()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim lastFile As String = Path.Combine(folder, "last.txt")
        ' A minimum of 1 lets the version check pass, so agree opens the copy screen and not the
        ' upgrade dialog.
        Using form As EULA = StartEula("MinimumDotNetVersion=1" & vbCrLf & "DefaultToPath=" & folder & vbCrLf & "LastInstallPathFile=" & lastFile)
            form.Button1.PerformClick()
            Assert.True(Global.FileCopy.My.MyProject.Forms.FileCopy.Visible)
            Assert.False(form.Visible)
            ' The folder is not created yet, so there is no last-path file and DefaultToPath is
            ' proposed.
            Assert.Equal(folder, Global.FileCopy.My.MyProject.Forms.FileCopy.TextBox1.Text)

            ' Clearing the default instance makes the next click build a new copy screen whose
            ' Load reads the path again.
            Global.FileCopy.My.MyProject.Forms.FileCopy = Nothing
            Directory.CreateDirectory(folder)
            File.WriteAllText(lastFile, " /last/path\ ")
            form.Show()
            form.Button1.PerformClick()
            ' The stored path is trimmed but its slashes are kept exactly as written.
            Assert.Equal("/last/path\", Global.FileCopy.My.MyProject.Forms.FileCopy.TextBox1.Text)
            Global.FileCopy.My.MyProject.Forms.FileCopy = Nothing
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub GetDotNetVersionReadsTheRegistryTable()
        Assert.Equal(4.8, GetDotNetVersion())
    End Sub

    <Fact>
    Public Sub CNumIsLenient()
        Assert.Equal(-2.5, CNum("-2,5"))
        Assert.Equal(12.0, CNum("12 kg"))
        ' Reading stops at the second point, giving 1.2; text with no number gives 0.
        Assert.Equal(1.2, CNum("1.2.3"))
        Assert.Equal(0.0, CNum("abc"))
    End Sub

End Class
