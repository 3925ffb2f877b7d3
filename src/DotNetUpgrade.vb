''' <summary>
''' Tells the user that the installed .NET Framework is older than the configured minimum and offers
''' the download link. Continue closes the dialog through its DialogResult, and the licence screen
''' then opens the copy screen.
''' </summary>
Public Class DotNetUpgrade

    Private Sub DotNetUpgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppTitle
        Label1.Text = "This program needs the .NET Framework " & MinimumDotNetVersion & " or later. This computer has the .NET Framework " & CurrentDotNetVersion & "."
        LinkLabel1.Text = DotNetDownloadLink
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(DotNetDownloadLink)
    End Sub

End Class
