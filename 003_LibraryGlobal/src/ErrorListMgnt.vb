Imports ControlTabLess.ErrorForm

Public Module ErrorListMgnt
    Const InfoLabel As String = "ErrorMgnt"
    Public Const cBR = "[BR]"
    Public Const cTAB = "[TAB]"
    Public Const errSeparator As String = "|"

    Public theErrorList As New ErrorMgnt
    Public errorButtonDisplay As ToolStripStatusLabel = Nothing

    ''' <summary>
    ''' CLASS ERRORMGNT
    ''' Managed a list of error or info to display to end user
    ''' </summary>
    Public Class ErrorMgnt
		Dim _logActivity As Boolean = False
		Dim errorList As New Collection

		Public Property logActivity As Boolean
			Get
				Return Me._logActivity
			End Get
			Set(ByVal value As Boolean)
				Me._logActivity = value
			End Set
		End Property

		''' <summary>
		''' Constructor
		''' </summary>
		''' <param name="traceActivity">application must write error list in log</param>
		Sub New(Optional ByVal traceActivity As Boolean = False)
			Try
				logActivity = traceActivity
			Catch ex As Exception
				AddError("ErrorMgnt- building new Error object failed." & errSeparator & ex.Message)
			End Try
		End Sub
		Sub initErrorList()
			Try
				If Me.errorList.Count > 0 Then
					Me.errorList.Clear()
				End If
			Catch ex As Exception
				BusyMgnt.NotBusy(False, False)
				MsgBox("ErrorMgnt- Unable to initialize error management." & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
			End Try
		End Sub
		Function stateErrorList() As Boolean
			Dim anError As Boolean = False

			Try
				anError = Me.errorList.Count > 0
			Catch ex As Exception
				BusyMgnt.NotBusy(False, False)
				MsgBox("ErrorMgnt- Unable to check error list state." & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
			End Try

			Return anError
		End Function
		''' <summary>
		''' Just to load once the error form with Labels
		''' </summary>
		Function LoadFormLabels() As Boolean
			Dim allOK As Boolean = False
			Dim ErrorForm As ErrorForm = Nothing

			Try
				' Returns True only when the form could be built. The instance is disposed at
				' once.
				ErrorForm = New ErrorForm(Me.logActivity, True)
				If ErrorForm IsNot Nothing Then
					ErrorForm.Dispose()
					ErrorForm = Nothing
					allOK = True
				End If
			Catch ex As Exception
				MsgBox("ErrorMgnt- force loading Labels & Tips operation failed." & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
			End Try

			Return allOK
		End Function
		Function Display() As Boolean
			Dim allGood As Boolean = False
			Dim i As Long
			Dim tab() As String = Nothing
			Dim values(4) As String
			Dim err As ErrorForm = Nothing

			Try
				Dim logFile As String = GetLastLogFile()
				' The application log's XML file takes precedence over the last log file found.
				If theAppLogs IsNot Nothing Then
					logFile = theAppLogs.theXmlFile
				End If
				err = New ErrorForm(logFile, False, False)
				If stateErrorList() Then
					' Collection indexes start at 1.
					For i = 1 To Me.errorList.Count
						If Len(Me.errorList.Item(i).ToString) > 0 And InStr(Me.errorList.Item(i).ToString, errSeparator) > 0 Then
							tab = Split(Me.errorList.Item(i).ToString, errSeparator)
							' The timestamp was written with Now's current-culture string form, so
							' CDate parses it back with the current culture.
							values(0) = Format(CDate(tab(LBound(tab))), "HH:mm:ss")
							values(1) = Format(CDate(tab(LBound(tab))), "yyyy-MM-dd")
							values(2) = CStr(tab(LBound(tab) + 1))
							values(3) = Nothing
							' The third column stays empty when the entry has no second separator.
							If UBound(tab) >= LBound(tab) + 2 Then values(3) = CStr(tab(LBound(tab) + 2))
							err.DataGridError.Rows.Add(values)
						End If
					Next i
					' Clear is enabled only when there is at least one entry.
					err.Clear_Button.Enabled = True
				Else
					err.Clear_Button.Enabled = False
				End If

				Call err.ShowDialog()
				' An OK result from the dialog empties the whole list.
				If err.DialogResult = DialogResult.OK Then
					Call initErrorList()
				End If

				allGood = True

			Catch ex As Exception
				MsgBox("ErrorMgnt- Unable to display error list." & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
			Finally
				If err IsNot Nothing Then err.Dispose()
				err = Nothing
			End Try

			Return allGood
		End Function
		''' <summary>
		''' Just to add one error in this collections
		''' </summary>
		''' <param name="theError"></param>
		''' <param name="displayIt">flag to display or not error to end user</param>
		''' <param name="dontWriteLog">flag to not write the error on disk</param>
		''' <param name="errorType">value of enum to store</param>
		''' <returns>operation is ok or not</returns>
		Function AddThisError(ByVal theError As String,
							  Optional ByVal displayIt As Boolean = False,
							  Optional ByVal dontWriteLog As Boolean = False,
							  Optional ByVal errorType As TypeOfLog = TypeOfLog.LogError,
							  Optional addEventSystem As Boolean = False
							  ) As Boolean
			Dim allGood As Boolean = False

			Try
				' Empty or Nothing text returns False, and nothing is stored or logged.
				If Not Len(theError) > 0 Then Exit Try
				' Entries are stored as "timestamp|text". Display splits on the separator: the
				' first field is the timestamp, the second and third fill the grid, and any
				' further fields are not shown. For example, "ErrorMgnt- x|disk full" gives three
				' fields.
				Me.errorList.Add(Now & errSeparator & theError)
				If Not dontWriteLog Then
					WriteTheLog(theError, errorType, False, addEventSystem)
				End If

				If displayIt Then
					BusyMgnt.NotBusy(False, False)
					' Each separator-delimited part is shown on its own line.
					MsgBox(theError.Replace(errSeparator, vbCrLf), MsgBoxStyle.Critical, InfoLabel)
				End If

				allGood = True

			Catch ex As Exception
				BusyMgnt.NotBusy(False, False)
				MsgBox("ErrorMgnt- Unable to add this error in list:" & vbCrLf & theError & vbCrLf & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
			End Try

			Return allGood
		End Function

	End Class

	''' <summary>
	''' Manage one or more errors to display or just to write on disk
	''' </summary>
	''' <param name="theError">error text</param>
	''' <param name="displayIt">display error on screen</param>
	''' <param name="dontWriteLog">not write log on disk</param>
	''' <param name="traceActivity">log activity flag used when the internal error list must be created</param>
	''' <returns>operation process state</returns>
	Public Function AddError(ByVal theError As String,
							 Optional ByVal displayIt As Boolean = False,
							 Optional ByVal dontWriteLog As Boolean = False,
							 Optional ByVal traceActivity As Boolean = True,
							 Optional ByVal addEventSystem As Boolean = True,
							 Optional ByVal errorType As TypeOfLog = TypeOfLog.LogError) As Boolean
		Dim allGood As Boolean = False
		' The step number is shown in the failure message to tell which stage failed.
		Dim step_ As Integer = 0

		Try
			' Empty or Nothing text returns False before any list is created.
			If Not Len(theError) > 0 Then Exit Try

			If theErrorList Is Nothing Then
				step_ = 1
				' traceActivity takes effect only here, when no list exists yet.
				theErrorList = New ErrorMgnt(traceActivity)
			End If

			If theErrorList IsNot Nothing Then
				step_ = 2
				If errorButtonDisplay IsNot Nothing Then
					' A failure to enable the status label is ignored, so the error is still
					' recorded.
					Try
						step_ = 3
						errorButtonDisplay.Enabled = True
					Catch ex As Exception

					End Try
				End If
				step_ = 4
				theError = Replace(Replace(theError, cBR, " "), cTAB, " ")
				' Real line breaks (CR LF, CR or LF) are matched with the Visual Basic constants.
				' Together with the [BR] and [TAB] markers they become spaces, so each entry stays
				' on one line in the log and the grid.
				theError = Replace(Replace(Replace(theError, vbCrLf, " "), vbCr, " "), vbLf, " ")
				allGood = theErrorList.AddThisError(theError, displayIt, dontWriteLog, errorType, addEventSystem)
			End If

		Catch ex As Exception
			BusyMgnt.NotBusy(False, False)
			MsgBox("ErrorMgnt- Unable to add one error in list: " & step_ & vbCrLf & theError & vbCrLf & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, InfoLabel)
		End Try

		Return allGood
	End Function
End Module
