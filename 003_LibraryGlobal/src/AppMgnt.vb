' Gathers application-wide helpers in one module: it dials phone numbers through a URI scheme or a
' configured program, shuts the program down in a fixed order, builds identifiers, paths and user
' or domain names, and reports system, hardware and network details as text. Nearly every routine
' wraps its work in Try, records failures through ErrorListMgnt.AddError and returns its default
' (Nothing, False, No or an empty string), so callers test the returned value instead of catching
' exceptions. Version checking is layered: CheckNewVersionProgram downloads a version string and
' hands it to CheckVersionProgram, while CheckNewVersionDialog leaves the work to
' DialogCheckRelease and reads the outcome from its label Tag. GetSystemInformation assembles the
' other helpers into one report.
Imports System.Management
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Text.RegularExpressions
Imports LibraryTool
Imports Microsoft.VisualBasic.MsgBoxResult
Imports Microsoft.Win32
Imports MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult
Imports Network = System.Net

''' <summary>
''' Application management library.
''' </summary>
Public Module AppMgnt
	Public Const cWebBlogLink As String = "tools-blog.example/"
	Private Const InfoLabel As String = "AppMgnt"

	''' <param name="contactName">if calling an URL, replace "<name>" by the provided name.</param>
	Public Function CallThisNumber(ByVal thePhoneNumber As String, Optional ByVal callType As String = Nothing, Optional ByVal clipboardCopy As Boolean = True, Optional ByVal contactName As String = Nothing) As Boolean
		' Returns True only once a call has been started; empty input returns False and starts
		' nothing.
		Dim theResult As Boolean = False
		Dim theProgram As String = callType
		Dim theNumberCommand As String = thePhoneNumber
		Try
			If Len(thePhoneNumber) > 0 Then
				Dim thePrefix As String = ""

				' A leading "+" is taken as a country prefix of exactly three characters, such as
				' "+33", and cut off from the rest of the number.
				If Left$(theNumberCommand, 1) = "+" Then
					thePrefix = Left$(theNumberCommand, 3)
					theNumberCommand = Right(theNumberCommand, theNumberCommand.Length - 3)
				End If

				' Only when a prefix was found is everything up to the closing bracket dropped, so
				' " (0)1 23 45 67 89" becomes "1 23 45 67 89".
				If (InStr(theNumberCommand, "(") > 0 And InStr(theNumberCommand, ")") > 0 And Len(thePrefix) > 0) Then
					theNumberCommand = Right(theNumberCommand, theNumberCommand.Length - InStr(theNumberCommand, ")"))
				End If
				' Keeps digits only. The saved prefix is then put back in front, so "+33 (0)1 23
				' 45 67 89" ends as "+33123456789".
				Dim theCleanedNum As String = System.Text.RegularExpressions.Regex.Replace(theNumberCommand, "[^\d]", "")
				theNumberCommand = If(((thePrefix.Length > 0) = True), thePrefix, "") + theCleanedNum
				BusyMgnt.Busy(theNumberCommand + "...", False, False)

				' The clipboard gets the number exactly as the caller passed it, not the cleaned
				' form.
				If clipboardCopy Then Clipboard.SetText(thePhoneNumber)
				' When the "Phone" preference is on, the "PhoneProgram" preference replaces the
				' callType argument; an empty preference falls through to the default URI below.
				If PreferencesMgnt.GetPreferences("Phone", False, "Global") Then
					theProgram = PreferencesMgnt.GetPreferences("PhoneProgram", "", "Global")
				End If

				' With no program chosen, a URI is built instead. theNumberCommand is then set to
				' Nothing in both branches, so Process.Start opens the URI alone, with no
				' arguments.
				If Len(theProgram) <= 0 Then
					'default 
					If PreferencesMgnt.GetPreferences("SkypeCallMode", True, "Global") Then
						theProgram = "callto:" + theNumberCommand
					Else
						theProgram = "tel:" + theNumberCommand
					End If

					' Web mode swaps the URI for a URL template from preferences, putting the
					' cleaned number in place of "<telephone>" and contactName in place of
					' "<name>".
					If PreferencesMgnt.GetPreferences("PhoneWeb", False, "Global") Then
						theProgram = PreferencesMgnt.GetPreferences("PhoneProgramWeb", "", "Global").Replace("<" + "Telephone".ToLower + ">", theNumberCommand)
						theNumberCommand = Nothing
						theProgram = theProgram.Replace("<" + "Name".ToLower + ">", contactName)
					Else
						theNumberCommand = Nothing
					End If
				End If

				BusyMgnt.Busy(theProgram + "...", False, False)

				' With a chosen program, the cleaned number is passed as its command-line
				' argument; otherwise theProgram is the URI or URL, opened by the shell.
				System.Diagnostics.Process.Start(theProgram, theNumberCommand) ' run IM

				theResult = True
			End If

		Catch ex As Exception
			' theNumberCommand may already be Nothing here, in which case the logged brackets are
			' empty.
			ErrorListMgnt.AddError("AppMgnt- calling phone number operation failed: " + theProgram + " [" + theNumberCommand + "]|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		Finally
			' The busy indicator is cleared on every path, including empty input and failure.
			BusyMgnt.NotBusy(False, False)
		End Try
		Return theResult
	End Function

	Public Sub CloseProgram()
		' Shutdown order: the current language object is disposed and cleared, preferences are
		' stopped, the busy indicator is ended, and the log is closed last. An exception in one
		' step skips the steps after it.
		Try
			If Not LanguageMgnt.currentLanguage Is Nothing Then LanguageMgnt.currentLanguage.Dispose()
			LanguageMgnt.currentLanguage = Nothing

			PreferencesMgnt.StopPreferences()

			BusyMgnt.EndBusy(Nothing)

			LogEventManagement.CloseLog("Ending program...", Nothing)

		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- closing program operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		Finally
			' Application.Exit sits in Finally, so the program exits even when a shutdown step
			' throws.
			Application.Exit()
		End Try
	End Sub

	''' <summary>
	''' Generate an uniq ID.
	''' </summary>
	''' <param name="addThisValue"></param>
	Public Function CreateUniqId(Optional ByVal addThisValue As ULong = 0) As ULong
		' If building the identifier fails, the caller's addThisValue is returned unchanged.
		Dim theResult = addThisValue

		Try
			' Randomize reseeds Rnd from the timer. A separate Random instance adds a value from
			' 1000 to 1999 for the last part.
			Randomize()
			Dim aleat = CInt(Int((1000 * Rnd()) + 1))
			Dim R As New Random
			' Four decimal strings are concatenated, then converted to ULong: for example 457,
			' 2046, 612 and 1500 give 45720466121500. The middle parts are sums of date and time
			' fields, not the fields themselves. A large addThisValue can push the text beyond the
			' ULong range, and the conversion error lands in the Catch.
			theResult = CStr(aleat) + CStr(Now.Year + Now.Month + Now.Day) + CStr(Now.Hour + Now.Minute + Now.Second + Now.Millisecond) + CStr(R.Next(1000, 2000) + addThisValue)
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- new uniq Id operation failed: " + CStr(addThisValue) + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetDocumentsPath(Optional ByVal haveToExist As Boolean = False, Optional ByVal addIt As Boolean = False) As String
		Dim theResult As String = Nothing

		Try
			' The folder is the user's Documents path, passed through CheckPath, followed by the
			' application title, and then " Freeware" is appended whenever that string is
			' non-empty.
			Dim theRootDirectory = FileSystemLib.CheckPath(Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), False, Nothing) + My.Application.Info.Title
			If Len(theRootDirectory) > 0 Then theRootDirectory += " Freeware"


			' Existence is checked only when haveToExist is set. A missing folder is then created
			' if addIt is set, and otherwise the result becomes Nothing. Without haveToExist, the
			' path is returned whether or not it exists.
			If haveToExist = True AndAlso System.IO.Directory.Exists(theRootDirectory) = False Then
				If addIt = True Then
					If System.IO.Directory.CreateDirectory(theRootDirectory) Is Nothing Then theRootDirectory = Nothing
				Else
					theRootDirectory = Nothing
				End If
			End If
			' The final CheckPath call normalizes the path, including when it is Nothing.
			theResult = FileSystemLib.CheckPath(theRootDirectory, False, Nothing)

		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting main directory path operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try

		Return theResult
	End Function

	''' <summary>
	'''  Get windows user name.
	''' </summary>
	Public Function GetUserName() As String
		Dim theResult As String = Nothing
		Try
			Dim theIdentity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent

			If theIdentity Is Nothing = False Then
				theResult = Split(theIdentity.Name, "\")(1)
			ElseIf TypeOf My.User.CurrentPrincipal Is System.Security.Principal.WindowsPrincipal = True Then
				theResult = Split(My.User.Name, "\")(1)
			Else
				' With no Windows identity or principal, the full My.User.Name is returned
				' unsplit. GetDomainName does the same.
				theResult = My.User.Name
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting user name operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	''' <summary>
	'''  Get windows domain name.
	''' </summary>
	Public Function GetDomainName() As String
		Dim theResult As String = Nothing
		Try
			Dim theIdentity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent

			If theIdentity Is Nothing = False Then
				' Index 0 takes the domain part. A name without a backslash yields the whole name
				' here, not an error.
				theResult = Split(theIdentity.Name, "\")(0)
			ElseIf TypeOf My.User.CurrentPrincipal Is System.Security.Principal.WindowsPrincipal = True Then
				theResult = Split(My.User.Name, "\")(0)
			Else
				theResult = My.User.Name
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting domain name operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function DisplayEnvironmentVariables() As Collection
		Dim theResult As Collection = Nothing
		Try
			Dim dict As IDictionary = System.Environment.GetEnvironmentVariables()

			' The result is a 1-based VB Collection with one "  NAME = value" string per variable,
			' in whatever order the dictionary enumerates. A failure partway through returns the
			' entries added so far.
			theResult = New Collection
			For Each item As DictionaryEntry In dict
				theResult.Add(String.Format("  {0} = {1}", item.Key, item.Value))
			Next

		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- display environment variables operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function ProgramIsOpened() As Boolean
		Dim theResult As Boolean = True
		Try
			' Moves the running executable onto its own path. Any exception, whatever its cause,
			' leaves the result True; only a move that completes returns False.
			Dim theAppFile As New System.IO.FileInfo(Application.ExecutablePath)
			theAppFile.MoveTo(Application.ExecutablePath)
			theResult = False
		Catch ex As Exception 'error = true then program is already executing
			LogEventManagement.WriteTheLog("Current application is already opened.", LogEventManagement.TypeOfLog.LogDefault, False, False)
		End Try
		Return theResult
	End Function

	''' <summary>
	'''  Elapsed time since system starting up.
	''' </summary>
	''' <param name="WithDays"></param>
	''' <returns>Ex.: 1 J 00:27:11</returns>
	''' <remarks>Elapsed time format with day: 0 J 00:27:11, else: 0 h 00 min 00 sec.</remarks>
	Public Function GetSystemUptime(Optional ByVal WithDays As Boolean = False, Optional ByVal dayLabel As String = "J") As String
		Dim theResult As String = Nothing

		Try
			' TickCount is in milliseconds since start-up and is cut to whole seconds, then
			' minutes, hours and days. For example, 98,831,000 ms gives 98831 s, 1647 min, 27 h
			' and 1 day.
			Dim theTimeS As Integer = CInt(Int(System.Environment.TickCount / 1000))
			Dim theTimeMn As Integer = CInt(Int(theTimeS / 60))
			Dim theTimeH As Integer = CInt(Int(theTimeMn / 60))
			Dim theRemainingDayFromH As Integer = CInt(Int(theTimeH / 24))
			If WithDays Then
				' Continuing the example, this gives "1 J 03:27:11", from 27 mod 24, 1647 mod 60
				' and 98831 mod 60. dayLabel is placed between the day count and the clock.
				theResult = String.Format("{0} " + dayLabel + " {1:00}:{2:00}:{3:00}", theRemainingDayFromH, theTimeH Mod 24, theTimeMn Mod 60, theTimeS Mod 60)
			Else
				' Without days the hours are not wrapped, so the same uptime reads "27 h 27 min 11
				' sec".
				theResult = String.Format("{0} h {1:00} min {2:00} sec", theTimeH, theTimeMn Mod 60, theTimeS Mod 60)
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting system up time operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Sub DisplayBlog()
		Try
			Process.Start("https://" + cWebBlogLink)
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- opening blog page operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
	End Sub

	Public Sub DisplayYoutube()
		Try
			Process.Start("https://www.youtube.com/user/ExampleChannel")
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- opening youtube page operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
	End Sub

	Public Sub DisplayTwitter()
		Try
			Process.Start("https://twitter.com/exampleuser")
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- opening twitter page operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Check version: Yes if the web version is newer, else No.
	''' </summary>
	''' <param name="theWebVersion"></param>
	Public Function CheckVersionProgram(ByVal theWebVersion As String) As MsgBoxResult
		' Result codes: Yes when the web version is newer; No when it is the same, older, empty,
		' has one part only, or has a non-numeric later part; Retry when the first two parts are
		' not numeric; Abort on an exception.
		Dim theResult As MsgBoxResult = No
		Try
			If Len(theWebVersion) > 0 Then
				Dim arrVersion() As String = Split(theWebVersion, ".")
				If arrVersion.Length > 1 Then
					If (IsNumeric(arrVersion(0)) And IsNumeric(arrVersion(1))) Then
						If Val(arrVersion(0)) > My.Application.Info.Version.Major Then
							theResult = Yes
							Return theResult

						ElseIf Val(arrVersion(0)) < My.Application.Info.Version.Major Then
							Return theResult
						Else
							If arrVersion.Length > 1 Then
								If IsNumeric(arrVersion(1)) Then
									If CInt(arrVersion(1)) > My.Application.Info.Version.Minor Then
										theResult = Yes
										Return theResult
									ElseIf CInt(arrVersion(1)) < My.Application.Info.Version.Minor Then
										Return theResult
									End If
								Else
									Return theResult
								End If


								If arrVersion.Length > 2 Then
									' A non-numeric build part falls through and leaves No.
									If IsNumeric(arrVersion(2)) Then
										If CInt(arrVersion(2)) > My.Application.Info.Version.Build Then
											theResult = Yes
											Return theResult
										ElseIf CInt(arrVersion(2)) < My.Application.Info.Version.Build Then
											Return theResult
										Else
											If arrVersion.Length > 3 Then
												' The revision part gets no IsNumeric check, so a
												' non-numeric fourth part makes CInt throw, and the
												' Catch returns Abort.
												If CInt(arrVersion(3)) > My.Application.Info.Version.Revision Then
													theResult = Yes
													Return theResult
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					Else
						theResult = Retry
					End If
				End If  'end if list have more then one elt
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- checking software version operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
			theResult = Abort
		End Try
		Return theResult
	End Function

	Public Function CheckNewVersionProgram(ByVal contentVersionURL As String, Optional ByRef theWebVersion As String = Nothing, Optional ByVal activateLog As Boolean = False) As MsgBoxResult
		Dim theResult As MsgBoxResult = No

		Dim theWebAccess As WebClient = Nothing
		Try
			If Len(contentVersionURL) > 0 Then
				' The URL is passed through HttpGetPostMgnt.CheckURL before it is used.
				Dim theContentVersionURLFixed As String = HttpGetPostMgnt.CheckURL(contentVersionURL, False)
				' The page is read with a WebClient, as DialogCheckRelease reads it: a WebBrowser
				' never completes under Mono, and a site that does not answer ends in an error here
				' (after the WebClient's own time limit) instead of an endless wait.
				theWebAccess = New WebClient
				' A download failure goes to the Catch and leaves No, so No can mean either "not
				' newer" or "could not check".
				Dim theContent As String = theWebAccess.DownloadString(theContentVersionURLFixed)
				' An empty reply or an HTML page (starting with "<!") is not a version.
				If Len(theContent) <= 0 Or Strings.Left(theContent, 2) = "<!" Then
					ErrorListMgnt.AddError("AppMgnt- unable to check application version web.|" + theContent, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
				Else
					' The ByRef theWebVersion receives the raw downloaded text, but only when that
					' text is accepted.
					theWebVersion = theContent
					theResult = AppMgnt.CheckVersionProgram(theWebVersion)
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- checking software update from web operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
		Finally
			' The WebClient is disposed on every path, including after a download error.
			If theWebAccess IsNot Nothing Then theWebAccess.Dispose()
		End Try

		Return theResult
	End Function

	Public Function CheckNewVersionDialog(ByVal contentVersionURL As String, ByVal successMsg As String, ByVal unsuccessMsg As String, Optional ByVal defaultMsg As String = Nothing, Optional ByVal activateLog As Boolean = False) As Boolean
		Dim theResult As Boolean = False
		Dim theDCR As DialogCheckRelease = Nothing
		Try
			' All three strings must be non-empty; otherwise no dialog is shown and the result is
			' False.
			If Len(contentVersionURL) > 0 And Len(successMsg) > 0 And Len(unsuccessMsg) > 0 Then
				Dim theContentVersionURLFixed As String = HttpGetPostMgnt.CheckURL(contentVersionURL, False)
				theDCR = New DialogCheckRelease(theContentVersionURLFixed, successMsg, unsuccessMsg, defaultMsg, activateLog, False)
				If theDCR Is Nothing = False Then
					theDCR.ShowDialog()
					' After the modal dialog closes, its outcome is read from LabelInfoMsg.Tag,
					' and only a Tag of 1 gives True. An empty Tag leaves False.
					If theDCR.LabelInfoMsg.Tag Is Nothing = False Then
						If CInt(theDCR.LabelInfoMsg.Tag) = 1 Then theResult = True
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- checking release software operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
		Finally
			' The dialog is disposed even when showing it throws.
			If theDCR Is Nothing = False Then theDCR.Dispose()
			theDCR = Nothing
		End Try
		Return theResult
	End Function

	Public Function OutlookIsInstalled() As Boolean
		Dim theResult As Boolean = False
		Try
			' The ProgID lookup only reads COM registration; nothing is started. An unregistered
			' ProgID gives Nothing and so False. The Word and Excel checks below work the same
			' way.
			If Not Type.GetTypeFromProgID("Outlook.Application") Is Nothing Then theResult = True
		Catch ex As Exception
			LogEventManagement.WriteTheLog("Error on checking MS Outlook installation.", LogEventManagement.TypeOfLog.LogDefault, False, False)
		End Try
		Return theResult
	End Function

	Public Function ExcelIsInstalled() As Boolean
		Dim theResult As Boolean = False
		Try
			If Not Type.GetTypeFromProgID("Excel.Application") Is Nothing Then theResult = True
		Catch ex As Exception
			LogEventManagement.WriteTheLog("Error on checking MS Excel installation.", LogEventManagement.TypeOfLog.LogDefault, False, False)
		End Try
		Return theResult
	End Function

	Public Function WordIsInstalled() As Boolean
		Dim theResult As Boolean = False
		Try
			If Not Type.GetTypeFromProgID("Word.Application") Is Nothing Then theResult = True
		Catch ex As Exception
			LogEventManagement.WriteTheLog("Error on checking MS Word installation.", LogEventManagement.TypeOfLog.LogDefault, False, False)
		End Try
		Return theResult
	End Function

	Private Function RegistryHklmValue(ByVal KeyName As String, ByVal SubKeyRef As String) As String
		Dim theResult As String = Nothing

		Try
			' A missing key makes OpenSubKey return Nothing, so the GetValue call throws, is
			' logged, and the result stays Nothing. A missing value under an existing key gives
			' "".
			theResult = Registry.LocalMachine.OpenSubKey(KeyName).GetValue(SubKeyRef, "")
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting registry value operation failed: " + SubKeyRef + "= " + KeyName + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Sub ShowSystemInfo()
		Try
			Dim sSysInfoPath = ""

			' VB string comparison treats Nothing as equal to "", so a missing key and a missing
			' value both count as not found.
			sSysInfoPath = RegistryHklmValue("SOFTWARE\Microsoft\Shared Tools Location", "MSINFO")
			' The first registry location holds a folder, so the executable name is added to it.
			' The fallback location is used as it stands.
			If sSysInfoPath <> "" Then sSysInfoPath = System.IO.Path.Combine(sSysInfoPath, "MSINFO32.EXE")
			If sSysInfoPath = "" Then sSysInfoPath = RegistryHklmValue("SOFTWARE\Microsoft\Shared Tools\MSINFO", "PATH")

			If sSysInfoPath = "" Then
				DialogMgnt.DialogMessage("System Information is unavailable at this time." & Environment.NewLine & "Couldn't find path for Microsoft System Information Tool in the registry.", Nothing)
			Else
				Try
					' A failed launch gets its own handler, so it is logged with the path that was
					' tried.
					Process.Start(sSysInfoPath)
				Catch ex2 As Exception
					ErrorListMgnt.AddError("AppMgnt- System Information is unavailable at this time (couldn't launch '" + sSysInfoPath + "')|" + ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
				End Try
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting processor information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
	End Sub

	Public Function GetArchitecture() As String
		' Reports the bitness of the operating system, not of this process, and keeps the 32-bit
		' label unless the OS is 64-bit.
		Dim theResult As String = "x32 Bits"

		Try
			If System.Environment.Is64BitOperatingSystem Then
				theResult = "x64 Bits"
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting system architecture operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemInformation() As String
		Dim theResult As String = Nothing

		Try
			' Builds labelled lines in sections separated by blank lines. Memory figures are raw
			' byte counts. The line labelled "OS Version" shows My.Application.Info.Version.
			theResult = "OS FullName: " & _
			My.Computer.Info.OSFullName.ToString & " " & GetArchitecture() _
			& ControlChars.NewLine & _
			"OS Platform: " & _
			My.Computer.Info.OSPlatform.ToString & _
			" / Ver." & _
			My.Computer.Info.OSVersion.ToString & ControlChars.NewLine & _
			"OS Version: " & String.Format(" {0}", My.Application.Info.Version) & ControlChars.NewLine & ControlChars.NewLine & _
			"Total Physical Memory: " & _
			My.Computer.Info.TotalPhysicalMemory.ToString & _
			ControlChars.NewLine & "Total Virtual Memory: " & _
			My.Computer.Info.TotalVirtualMemory.ToString & _
			ControlChars.NewLine & "Physical Memory: " & _
			My.Computer.Info.AvailablePhysicalMemory.ToString & _
			ControlChars.NewLine & "Virtual Memory: " & _
			My.Computer.Info.AvailableVirtualMemory.ToString & ControlChars.NewLine & ControlChars.NewLine & _
			"Working Set: " & String.Format(" {0}", Environment.WorkingSet) & ControlChars.NewLine & _
			"Date & Hour: " & My.Computer.Clock.GmtTime.ToString


			theResult += ControlChars.NewLine & ControlChars.NewLine & _
			"Calendar: " & _
			My.Computer.Info.InstalledUICulture.Calendar.ToString & _
			ControlChars.NewLine & "Display Name: " & _
			My.Computer.Info.InstalledUICulture.DisplayName.ToString & _
			ControlChars.NewLine & "Keyboard Layout ID: " & _
			My.Computer.Info.InstalledUICulture.KeyboardLayoutId.ToString & _
			ControlChars.NewLine & "Culture Name: " & _
			My.Computer.Info.InstalledUICulture.Name.ToString & _
			 ControlChars.NewLine & "ASCII Code Page: " & _
			 My.Computer.Info.InstalledUICulture.TextInfo.ANSICodePage.ToString


			theResult += ControlChars.NewLine & ControlChars.NewLine & _
			"Three Letter ISO Language Name: " & _
			My.Computer.Info.InstalledUICulture.ThreeLetterISOLanguageName.ToString & _
			ControlChars.NewLine & "Three Letter Windows Language Name: " & _
			My.Computer.Info.InstalledUICulture.ThreeLetterWindowsLanguageName.ToString


			' Each installation check runs here; a failing check logs and prints False.
			theResult += ControlChars.NewLine & ControlChars.NewLine & "MS Outlook: " + OutlookIsInstalled.ToString() + ControlChars.NewLine & _
			"MS Word: " + WordIsInstalled.ToString() & _
			ControlChars.NewLine & "MS Excell: " + ExcelIsInstalled.ToString()

			' The address GetIPAddress returns with False is passed to GetMacAddressUp, so the MAC
			' printed is that of the interface holding that address, in hyphenated form without
			' its description.
			theResult += ControlChars.NewLine & ControlChars.NewLine & "User Name: " & System.Environment.UserName & ControlChars.NewLine & _
			"Domain Name: " & System.Environment.UserDomainName & ControlChars.NewLine & _
			"Machine Name: " & System.Environment.MachineName & ControlChars.NewLine & _
			"IP: " & NetWorkMgnt.GetIPAddress(System.Environment.MachineName, True) & ControlChars.NewLine & _
			"MAC: " & GetMacAddressUp(NetWorkMgnt.GetIPAddress(System.Environment.MachineName, False), False)
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting system information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemProcessor() As String
		Dim theResult As String = Nothing

		Dim query As ObjectQuery
		Dim searcher As ManagementObjectSearcher
		Try
			' Each processor object overwrites the text, so with several of them only the last
			' one's lines are returned. A property with no value throws, and the Catch returns the
			' text built so far.
			query = New SelectQuery("SELECT * FROM Win32_Processor")
			searcher = New System.Management.ManagementObjectSearcher(query)

			If Not searcher Is Nothing Then
				For Each managementObject As ManagementBaseObject In searcher.Get
					theResult = "Processor: " & managementObject.Properties("Name").Value.ToString
					theResult += ControlChars.NewLine & "Type: " & managementObject.Properties("Caption").Value.ToString
					theResult += ControlChars.NewLine & "Manufacter: " & managementObject.Properties("Manufacturer").Value.ToString
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting processor information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemDrive() As String
		Dim theResult As String = Nothing

		Dim query As ObjectQuery
		Dim searcher As ManagementObjectSearcher
		Dim managementObject As ManagementBaseObject
		Try
			query = New SelectQuery("SELECT * FROM Win32_DiskDrive")
			searcher = New System.Management.ManagementObjectSearcher(query)
			If Not searcher Is Nothing Then
				For Each managementObject In searcher.Get
					' theResult starts as Nothing, which concatenates as "", so the text begins
					' with a newline. Disks come first, then optical drives, one per line. With no
					' drives at all, the result stays Nothing.
					theResult += ControlChars.NewLine & _
					"Disk drive: " & _
					managementObject.Properties("Caption").Value.ToString
				Next
			End If
			' The variables are reused for the second query; the optical drives are appended to
			' the disk lines.
			query = New SelectQuery("SELECT * FROM Win32_CdromDrive")
			searcher = New System.Management.ManagementObjectSearcher(query)
			If Not searcher Is Nothing Then
				For Each managementObject In searcher.Get
					theResult += ControlChars.NewLine & _
					"Optical drive: " & _
					managementObject.Properties("Caption").Value.ToString
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting drives information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemNetworkCard() As String
		Dim theResult As String = Nothing

		Dim query As ObjectQuery
		Dim searcher As ManagementObjectSearcher
		Try
			query = New SelectQuery("SELECT * FROM Win32_NetworkAdapter")
			searcher = New ManagementObjectSearcher(query)
			If Not searcher Is Nothing Then
				For Each managementObject As ManagementBaseObject In searcher.Get
					' The query has no filter, so every adapter object returned is listed, one per
					' line.
					theResult += ControlChars.NewLine & _
					"Network card: " + managementObject.Properties("Caption").Value.ToString
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting network card information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemVideoCard() As String
		Dim theResult As String = Nothing

		Dim query As ObjectQuery
		Dim searcher As ManagementObjectSearcher
		Try
			query = New SelectQuery("SELECT * FROM Win32_VideoController")
			searcher = New ManagementObjectSearcher(query)
			If Not searcher Is Nothing Then
				For Each managementObject As ManagementBaseObject In searcher.Get
					theResult += ControlChars.NewLine & _
					"Video card: " & managementObject.Properties("Caption").Value.ToString
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting video card information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	Public Function GetSystemMainBoardCard() As String
		Dim theResult As String = Nothing

		Dim query As ObjectQuery
		Dim searcher As ManagementObjectSearcher
		Try
			query = New SelectQuery("SELECT * FROM Win32_BaseBoard")
			searcher = New ManagementObjectSearcher(query)
			If Not searcher Is Nothing Then
				For Each managementObject As ManagementBaseObject In searcher.Get
					' Two lines are added per board object: the manufacturer, then the product as
					' the model.
					theResult += ControlChars.NewLine & _
					"Manufacturer: " & managementObject.Properties("Manufacturer").Value.ToString
					theResult += ControlChars.NewLine & _
					"Model : " & managementObject.Properties("Product").Value.ToString
				Next
			End If

		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting main board information operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
		Return theResult
	End Function

	''' <summary>
	''' Get current MAC address, if it is up.
	''' </summary>
	''' <param name="fromIP"></param>
	''' <param name="addName"></param>
	''' <remarks>
	''' found at:
	''' http://aboutdotnet.com/viewtopic.php?t=50152
	''' </remarks>
	Public Function GetMacAddressUp(Optional ByVal fromIP As String = Nothing, Optional ByVal addName As Boolean = False) As String
		' Without fromIP, each interface that is up and is Ethernet or wireless overwrites the
		' result with its MAC as plain hex, so the last such interface wins.
		Dim theResult As String = String.Empty

		Try
			For Each Netwk As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
				If Netwk.OperationalStatus = OperationalStatus.Up Then
					Select Case Netwk.NetworkInterfaceType
						Case NetworkInterfaceType.Ethernet
							theResult = Netwk.GetPhysicalAddress.ToString
						Case NetworkInterfaceType.Wireless80211
							theResult = Netwk.GetPhysicalAddress.ToString
					End Select
					' The length test checks the running result, which may come from an earlier
					' interface. The addresses are searched only when a MAC has already been
					' found.
					If Len(fromIP) > 0 And Len(theResult) > 0 Then
						For Each Uniip As UnicastIPAddressInformation In Netwk.GetIPProperties.UnicastAddresses
							If Uniip.Address.ToString = fromIP Then
								Dim myAdresse As String = Nothing
								' A matching interface gets its MAC formatted as two-digit
								' uppercase hex pairs joined by hyphens.
								Dim macBytes As Byte() = Netwk.GetPhysicalAddress.GetAddressBytes()
								For I As Integer = 0 To macBytes.Length - 1
									myAdresse += String.Format("{0}", macBytes(I).ToString("X2"))
									If I <> macBytes.Length - 1 Then
										myAdresse += "-"
									End If
								Next
								' Trim removes the trailing space left when addName is False. With
								' addName, the interface description follows in parentheses.
								theResult = Trim(myAdresse + " " + If(addName = True, " (" + Netwk.Description + ")", ""))
								' Exit Try stops at the first interface whose unicast address
								' equals fromIP, skipping the rest.
								Exit Try
							End If
						Next
					End If
				End If

			Next

		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting mac address operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try

		Return theResult
	End Function

	''' <summary>
	'''  Get wan ip.
	''' </summary>
	''' <param name="CheckDynDnsIP">http://checkip.dyndns.org/</param>
	Private Function GetWanIP(ByVal CheckDynDnsIP As String) As String
		Dim theResult As String = String.Empty

		Try
			' Downloads the page and takes the first dotted-quad match. A page with no match makes
			' index 0 fail, and the Catch returns an empty string.
			Dim strFromIP As String = New Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}").Matches(New Network.WebClient().DownloadString(CheckDynDnsIP))(0).ToString()
			If String.IsNullOrEmpty(strFromIP) Then
				ErrorListMgnt.AddError("AppMgnt- WAN IP result is empty.|" + CheckDynDnsIP, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			Else
				theResult = strFromIP
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("AppMgnt- getting WAN IP operation failed. " + CheckDynDnsIP + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try

		Return theResult
	End Function


End Module
