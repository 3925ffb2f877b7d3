''' <summary>
''' Sets the title, both framework versions and the link, then shows the dialog and pumps messages
''' so Load runs; the pattern needs 4.5 named before 4.
''' </summary>
Public Class DotNetUpgradeTests

    <Fact>
    Public Sub ShowsBothVersionsAndTheLink()
        AppTitle = "Test Setup"
        MinimumDotNetVersion = 4.5
        CurrentDotNetVersion = 4
        DotNetDownloadLink = "http://example.invalid/ndp"
        Using dialog As New DotNetUpgrade
            dialog.Show()
            Application.DoEvents()
            Assert.Equal("Test Setup", dialog.Text)
            Assert.Matches("4\.5\D+4\b", dialog.Label1.Text)
            Assert.Equal("http://example.invalid/ndp", dialog.LinkLabel1.Text)
        End Using
    End Sub

End Class
