Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.Library.Tool

	''' <summary>
	''' Tells whether another instance of the same program already runs for this user.
	''' The first instance takes a lock on a small file of the temporary folder named after the
	''' entry assembly (not after the process, which is "mono" for every program under Mono) and
	''' keeps it until the process ends; the system frees the lock when the process ends, even
	''' after a crash. A later instance cannot take it and so learns that the program already runs.
	''' </summary>
	Public Class DetectUsing

		Private Const InfoLabel As String = "DetectUsing"

		''' <summary>
		''' File holding the lock, shared by every DetectUsing of the process. It stays open for the
		''' life of the process: closing it would free the lock for another instance.
		''' </summary>
		Private Shared _lockStream As FileStream = Nothing
		Private Shared ReadOnly _lockSync As New Object

		Public Sub New()
		End Sub

		''' <summary>
		''' Lock file of the program: "[temp folder]/[entry assembly name]-[user name].lock".
		''' </summary>
		Private Shared Function LockFilePath() As String
			Dim programName As String = Nothing
			Dim entryAssembly As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
			If entryAssembly IsNot Nothing Then programName = entryAssembly.GetName().Name
			If Len(programName) = 0 Then programName = Process.GetCurrentProcess().ProcessName
			Dim fileName As String = programName & "-" & Environment.UserName & ".lock"
			For Each badChar As Char In Path.GetInvalidFileNameChars()
				fileName = fileName.Replace(badChar, "_"c)
			Next
			Return Path.Combine(Path.GetTempPath(), fileName)
		End Function

		''' <summary>
		''' Checks whether another instance of this program already runs.
		''' </summary>
		''' <returns>True when another process of the same program holds the lock; False for the
		''' first instance (on every call) and when the check itself cannot be made</returns>
		Public Function CheckUsing() As Boolean
			Dim theAnswer As Boolean = False
			Try
				SyncLock _lockSync
					If _lockStream Is Nothing Then
						' The file is opened with FileShare.ReadWrite so that opening never fails
						' because of the other instance: only the lock below tells.
						Dim theStream As New FileStream(LockFilePath(), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
						Try
							theStream.Lock(0, 1)
							_lockStream = theStream
						Catch ex As IOException
							' The byte is locked by another process of the same program.
							theStream.Dispose()
							theAnswer = True
						End Try
					End If
				End SyncLock
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- checking program instances operation failed.|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
			End Try
			Return theAnswer
		End Function

	End Class

	''' <summary>
	''' MD5 fingerprint of a file.
	''' </summary>
	Public Class HashChecking

		Private Const InfoLabel As String = "HashChecking"

		Public Sub New()
		End Sub

		''' <summary>
		''' Computes the MD5 hash of a file.
		''' </summary>
		''' <param name="theFile">full path of the file</param>
		''' <returns>the hash as 32 lower-case hexadecimal digits, or Nothing when the file cannot be read</returns>
		Public Function GetMD5HashFromFile(ByVal theFile As String) As String
			Dim theAnswer As String = Nothing
			Try
				Using theMD5 As MD5 = MD5.Create(), theStream As FileStream = File.OpenRead(theFile)
					Dim theHash As Byte() = theMD5.ComputeHash(theStream)
					Dim theText As New StringBuilder(theHash.Length * 2)
					For Each theByte As Byte In theHash
						theText.Append(theByte.ToString("x2"))
					Next
					theAnswer = theText.ToString
				End Using
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- computing MD5 hash of file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
			End Try
			Return theAnswer
		End Function

	End Class

	''' <summary>
	''' Writes entries to the system event log (Windows Events Journal) under one source.
	''' Where the event log is missing or refused (no right to create the source, a system
	''' without an event log) the writing answers False and nothing else happens. Mono accepts
	''' the calls and keeps nothing.
	''' </summary>
	Public Class WindowsEventLog
		Implements IDisposable

		Private _eventLog As EventLog = Nothing
		Private ReadOnly _source As String
		Private ReadOnly _logName As String

		''' <param name="theSource">event source name, e.g. the program name</param>
		''' <param name="theLogName">log the source belongs to when it must be created</param>
		Public Sub New(ByVal theSource As String, ByVal theLogName As String)
			_source = theSource
			_logName = theLogName
		End Sub

		''' <summary>
		''' Writes one entry, "[category]: [message]", to the event log.
		''' </summary>
		''' <returns>True when the entry was handed to the event log</returns>
		Public Function WriteToEventLog(ByVal theCategory As String, ByVal theMessage As String, ByVal theType As EventLogEntryType) As Boolean
			Dim theAnswer As Boolean = False
			Try
				If Len(_source) = 0 Then Exit Try
				If _eventLog Is Nothing Then
					If Not EventLog.SourceExists(_source) Then EventLog.CreateEventSource(_source, If(Len(_logName) > 0, _logName, "Application"))
					_eventLog = New EventLog With {.Source = _source}
				End If
				Dim theText As String = If(Len(theCategory) > 0, theCategory & ": ", "") & theMessage
				_eventLog.WriteEntry(theText, theType)
				theAnswer = True
			Catch ex As Exception
				' The log-writing code calls this class while it logs, so the failure is not sent
				' back through AddError (that would loop): the False result tells the caller.
				theAnswer = False
			End Try
			Return theAnswer
		End Function

		Public Sub Dispose() Implements IDisposable.Dispose
			Try
				If _eventLog IsNot Nothing Then _eventLog.Dispose()
			Catch ex As Exception
			Finally
				_eventLog = Nothing
			End Try
		End Sub

	End Class

End Namespace
