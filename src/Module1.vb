Imports Microsoft.Win32

Module Module1

    Public AppTitle As String = "Example Vendor Ltd."
    Public ToPath As String = ""
    ''' <summary>
    ''' The trailing backslash lets a file name be appended straight to the application folder.
    ''' </summary>
    Public FromPath As String = My.Application.Info.DirectoryPath & "\"
	Public LastInstallPathFile As String = ""
    Public DefaultToPath As String = ""
	Public IconProgramGroup As String = ""
	Public IconTarget As String = ""
	Public CurrentDotNetVersion As Double
	Public MinimumDotNetVersion As Double
	Public DotNetDownloadLink As String
	''' <summary>
	''' VB array bounds are upper indices, so this holds 52 entries, 0 to 51.
	''' </summary>
	Public DoNotOverwrite(51) As String

	'This returns the current Version of the DotNet Framework
	Function GetDotNetVersion() As Double
		' The result stays 2 unless a "Full" child key with Install = "1" is found under a "v" key
		' that has no Version value of its own.
		GetDotNetVersion = 2
		' The local machine's hive, opened directly.
		Dim regKey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")
		Dim subKeyName As String, subkeyInstall As String, subKeyVersion As String, servicePack As String, subkeyRelease As String
		Dim subKey As RegistryKey, versionKey As RegistryKey, subkeyName2 As String
		Try
			' Every key starting with "v" is visited, and a later matching "Full" entry overwrites
			' an earlier result.
			For Each subKeyName In regKey.GetSubKeyNames()
				If subKeyName.StartsWith("v") Then
					subKey = regKey.OpenSubKey(subKeyName)
					subKeyVersion = CStr(subKey.GetValue("Version", ""))
					servicePack = subKey.GetValue("SP", "").ToString()
					subkeyInstall = subKey.GetValue("Install", "").ToString()
					subkeyRelease = subKey.GetValue("Release", "").ToString()
					If subkeyInstall = "" Then
						Console.WriteLine(subKeyName & "  " & subKeyVersion)    ' Install not defined
					ElseIf servicePack <> "" AndAlso subkeyInstall = "1" Then
						Console.WriteLine(subKeyName & "  " & subKeyVersion & "  SP" & servicePack)
					End If
					' A key without its own Version value keeps its details in child keys, so
					' those are scanned instead.
					If subKeyVersion = "" Then
						For Each subkeyName2 In subKey.GetSubKeyNames()
							'The subkeys for installed service packs
							versionKey = subKey.OpenSubKey(subkeyName2)
							subKeyVersion = CStr(versionKey.GetValue("Version", ""))
							If subKeyVersion <> "" Then servicePack = versionKey.GetValue("SP", "").ToString()
							subkeyInstall = versionKey.GetValue("Install", "").ToString()
							subkeyRelease = versionKey.GetValue("Release", "").ToString()
							If subkeyInstall = "" Then
								Console.WriteLine(subKeyName & "  " & subKeyVersion)    ' Install not defined
							ElseIf servicePack <> "" AndAlso subkeyInstall = "1" Then
								Console.WriteLine("  " & subkeyName2 & "  " & subKeyVersion & "  SP" & servicePack)
							Else
								If subkeyInstall = "1" Then
									Console.WriteLine("  " & subkeyName2 & "  " & subKeyVersion)

									' Registry key names ignore case; Mono's file registry lists them in
									' lower case.
									If UCase(subkeyName2) = "FULL" Then

										' An unlisted Release value is placed by the first release of
										' 4.8, 4.7 or 4.6 that it reaches, and below those falls back
										' to 4. For example, Release "381029" gives 4.6.
										Select Case subkeyRelease
											Case "378389" ' 4.5
												GetDotNetVersion = 4.5
											Case "378675" '4.5.1
												GetDotNetVersion = 4.5
											Case "378758" ' 4.5.1
												GetDotNetVersion = 4.5
											Case "379893" ' 4.5.2
												GetDotNetVersion = 4.5
											Case "381029" '4.6
												GetDotNetVersion = 4.6
											Case Else
												If Val(subkeyRelease) >= 528040 Then
													GetDotNetVersion = 4.8
												ElseIf Val(subkeyRelease) >= 460798 Then
													GetDotNetVersion = 4.7
												ElseIf Val(subkeyRelease) >= 393295 Then
													GetDotNetVersion = 4.6
												Else
													GetDotNetVersion = 4
												End If
										End Select

										Try
											' A Version beginning "4.5" sets 4.5 whatever the
											' Release value chose.
											If Left(subKeyVersion, 3) = "4.5" Then
												GetDotNetVersion = 4.5
											End If
										Catch ex As Exception
										End Try

									End If

								End If
							End If
							versionKey.Close()
						Next
					End If
					subKey.Close()
				End If
			Next
		Finally
			' Disposing in Finally closes the key even when a read inside the loop throws.
			If Not (regKey Is Nothing) Then regKey.Dispose()
		End Try
	End Function

	''' <summary>
	''' The text is reduced to digits and separators, commas become points, and Val parses the
	''' result. For example, "-2,5" filters to "2,5", becomes "2.5" and is negated to -2.5. Text
	''' with no digits gives 0.
	''' </summary>
	Public Function CNum(ByVal CNumX As String) As Double
		Dim CNumy As String
		Dim decimalcount As Integer
		Dim lc As Integer
		Dim negative As Boolean = False
		' The sign is recorded here because the filter below drops "-".
		If Left(CNumX, 1) = "-" Then negative = True
		CNumy = ""
		' Anything other than digits, commas and points is dropped, so "12 kg" becomes "12".
		For lc = 1 To Len(CNumX)
			Select Case Mid(CNumX, lc, 1)
				Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ",", "."
					CNumy = CNumy & Mid(CNumX, lc, 1)
				Case Else
			End Select
		Next lc

		CNumX = CNumy
		CNumy = ""
		decimalcount = 0

		For lc = 1 To Len(CNumX)
			If Mid(CNumX, lc, 1) = "," Or Mid(CNumX, lc, 1) = "." Then
				If decimalcount = 0 Then CNumy = CNumy & Mid(CNumX, lc, 1)
				decimalcount = decimalcount + 1
			Else
				CNumy = CNumy & Mid(CNumX, lc, 1)
			End If
		Next lc

		CNumy = ""
		' Val reads only a point as the decimal mark, whatever the culture, so "3,25" becomes
		' "3.25".
		For lc = 1 To Len(CNumX)
			If Mid(CNumX, lc, 1) = "," Then
				CNumy = CNumy + "."
			Else
				CNumy = CNumy + Mid(CNumX, lc, 1)
			End If
		Next lc
		CNumX = CNumy
		If InStr(CNumX, "E") > 0 Then MsgBox("e")

		' Val stops at the first character it cannot parse, so "1.2.3" gives 1.2.
		CNum = Val(CNumX)
		If negative Then CNum = -CNum
	End Function

End Module
