' Creates and immediately disposes a calendar dialog to force-load its labels and tips, reporting
' any failure to the shared error list; a private helper logs information under a fixed label.
Imports LibraryTool.ErrorListMgnt
Imports LibraryTool.LogEventManagement

Public Module CalendarMgnt
#Region "CalMgt to log"
    Private Const InfoLabel As String = "CalMgt"
    ''' <summary>
    ''' If writing the log throws, the message is kept by adding it to the error list instead.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String, Optional displayIt As Boolean = False)
        Try
            WriteTheLog(theInformation, InfoLabel, displayIt, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            AddError("CalMgt- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
#End Region

    Public Function LoadFormLabelsCalendar(Optional traceActivity As Boolean = False) As Boolean
        Dim isLoaded As Boolean = False
        Dim frm As Form = Nothing
        Try
            ' The dialog is built only for its constructor's effects; isLoaded stays False if this
            ' throws.
            frm = New CalendarDialog(traceActivity, True)
            If frm IsNot Nothing Then frm.Dispose()
            frm = Nothing
            isLoaded = True
        Catch ex As Exception
            AddError("CalMgt- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
        Return isLoaded
    End Function

End Module
