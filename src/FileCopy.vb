''' <summary>
''' The copy screen. It proposes the last install folder, or the configured default, and on Install
''' copies the installer's folder there, keeps existing DoNotOverwrite files, remembers the folder
''' and creates the program-group icon. Cancel ends the whole application.
''' </summary>
Public Class FileCopy

    Private Sub FileCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppTitle
        If LastInstallPathFile <> "" AndAlso My.Computer.FileSystem.FileExists(LastInstallPathFile) Then
            TextBox1.Text = Trim(My.Computer.FileSystem.ReadAllText(LastInstallPathFile))
        Else
            TextBox1.Text = DefaultToPath
        End If
    End Sub

    ''' <summary>
    ''' End stops the entire program, not just this form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Install()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, AppTitle)
            Exit Sub
        End Try
        MsgBox(AppTitle & " was installed to " & ToPath, vbInformation, AppTitle)
        End
    End Sub

    ''' <summary>
    ''' Copies every file under FromPath to the same relative path under ToPath. A file named by a
    ''' DoNotOverwrite entry (case-insensitive) that already exists at the destination is kept.
    ''' </summary>
    Friend Sub Install()
        Dim strFile As String
        Dim strName As String
        Dim blnKeep As Boolean
        Dim intCounter As Integer

        ToPath = Trim(TextBox1.Text)
        If ToPath = "" Then
            Throw New Exception("Please enter the folder to install to.")
        End If
        If Strings.Right(ToPath, 1) <> "\" Then ToPath = ToPath & "\"

        For Each strFile In My.Computer.FileSystem.GetFiles(FromPath, FileIO.SearchOption.SearchAllSubDirectories)
            ' Under Mono the listed paths use "/", so the relative name is put back in "\" form.
            strName = Replace(Mid(strFile, Len(FromPath) + 1), "/", "\")
            blnKeep = False
            For intCounter = 1 To UBound(DoNotOverwrite)
                If LCase(DoNotOverwrite(intCounter)) = LCase(strName) AndAlso My.Computer.FileSystem.FileExists(ToPath & strName) Then
                    blnKeep = True
                End If
            Next
            If Not blnKeep Then
                My.Computer.FileSystem.CopyFile(strFile, ToPath & strName, True)
            End If
        Next

        If LastInstallPathFile <> "" Then
            My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(LastInstallPathFile))
            My.Computer.FileSystem.WriteAllText(LastInstallPathFile, ToPath, False)
        End If

        If IconProgramGroup <> "" Then
            Dim objShell As Object = CreateObject("WScript.Shell")
            Dim strGroup As String = objShell.SpecialFolders("Programs") & "\" & IconProgramGroup
            My.Computer.FileSystem.CreateDirectory(strGroup)
            Dim objLink As Object = objShell.CreateShortcut(strGroup & "\" & IO.Path.GetFileNameWithoutExtension(IconTarget) & ".lnk")
            objLink.TargetPath = ToPath & IconTarget
            objLink.WorkingDirectory = ToPath
            objLink.Save()
        End If
    End Sub

End Class
