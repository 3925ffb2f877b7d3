''' <summary>
''' Shows the licence text, loads the installer settings into shared values, and on agreement hands
''' control to the copy screen. The settings are read in the Shown handler, after the form is first
''' drawn, and they replace the window caption with the configured title. The same handler records
''' the installed runtime version, which the agree handler later compares with the configured
''' minimum. Cancel, or any failure while loading the licence or settings, ends the whole
''' application.
''' </summary>
Public Class EULA

    Private Sub EULA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shown overwrites this caption once the settings file supplies AppTitle.
        Me.Text = AppTitle
    End Sub

    ''' <summary>
    ''' End stops the entire program, not just this form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The upgrade dialog is modal, and the copy screen opens after it closes whatever the user
        ' chose there.
        If MinimumDotNetVersion > CurrentDotNetVersion Then
            DotNetUpgrade.ShowDialog()
        End If
        FileCopy.Show()
        Me.Hide()
    End Sub


    Private Sub RT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RT.DoubleClick

    End Sub

    Private Sub RT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RT.KeyPress

    End Sub

    Private Sub RT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RT.TextChanged

    End Sub

    Private Sub EULA_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim strLine As String
        Dim strValue As String
        Dim strTitle As String
        Dim intCounter As Integer

        ' Paints the form before the blocking file reads below, so the window is not blank
        ' meanwhile.
        Me.Refresh()

        RT.Clear()

        CurrentDotNetVersion = GetDotNetVersion()

        Try


            ' Both files are expected beside the executable; a missing file jumps to the Catch and
            ' exits.
            RT.LoadFile(My.Application.Info.DirectoryPath & "\eula.rtf")
            Application.DoEvents()

            intCounter = 0
            Dim myReader As IO.StreamReader
            myReader = New IO.StreamReader(My.Application.Info.DirectoryPath & "\FileCopy.ini")
            strLine = myReader.ReadLine
            Do Until strLine Is Nothing
                ' Lines without "=" are skipped. The line splits at the first "=", so
                ' "AppTitle=A=B" gives key "AppTitle" and value "A=B". Unknown or differently
                ' cased keys are ignored.
                If InStr(strLine, "=") > 0 Then
                    strTitle = Strings.Left(strLine, InStr(strLine, "=") - 1)
                    strValue = Strings.Right(strLine, Len(strLine) - Len(strTitle) - 1)

                    Select Case strTitle
                        Case "AppTitle"
                            AppTitle = strValue
                            Me.Text = AppTitle
                            Application.DoEvents()
                        Case "LastInstallPathFile"
                            LastInstallPathFile = strValue
                            ' The prefix match is case-insensitive: "[mydocuments]\App\last.txt"
                            ' becomes the Documents path followed by "\App\last.txt".
                            If UCase(Strings.Left(LastInstallPathFile, 13)) = "[MYDOCUMENTS]" Then
                                LastInstallPathFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & Strings.Right(LastInstallPathFile, Len(LastInstallPathFile) - 13)
                            End If
                        Case "DefaultToPath"
                            DefaultToPath = strValue
                            DefaultToPath = Trim(DefaultToPath)
                            If UCase(Strings.Left(DefaultToPath, 13)) = "[MYDOCUMENTS]" Then
                                DefaultToPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & Strings.Right(DefaultToPath, Len(DefaultToPath) - 13)
                            End If
                        Case "IconProgramGroup"
                            IconProgramGroup = strValue
                        Case "IconTarget"
                            IconTarget = strValue
                        Case "DoNotOverwrite"
                            ' Entries are stored from index 1 in file order, and intCounter ends
                            ' as their count.
                            intCounter = intCounter + 1
                            DoNotOverwrite(intCounter) = strValue
                        Case "MinimumDotNetVersion"
                            MinimumDotNetVersion = CNum(strValue)
                        Case "DotNetDownloadLink"
                            DotNetDownloadLink = strValue

                    End Select
                End If

                strLine = myReader.ReadLine

            Loop
            myReader.Close()

        Catch ex As Exception

            ' Reports the full exception text and ends the program.
            MsgBox(ex.ToString, vbExclamation, AppTitle)
            End

        End Try

    End Sub

End Class
