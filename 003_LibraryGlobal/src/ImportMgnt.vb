' Lets a user import delimited text files (a typed separator or tab) through modal dialogs into a
' DataGridView or a DataTable. DialogImportCSVtoGrid passes the options chosen in
' ImportOptionDialog to DGVimport. ImportOptionMgnt uses that same dialog only to choose a file
' and a format, then parses the file itself into theDataResult. ImportCSVMgnt keeps a map of field
' keys to destination names and an optional mandatory-field list, loads both into ImportCSVDialog,
' and after OK copies the dialog's result grid into theDataResult or into a caller's grid. Each
' display call builds a fresh dialog and disposes it in Finally, and exceptions are logged through
' AddError, so callers see only a False result.
#Region "Imports"
Imports LibraryGlobal.LogEventManagement
Imports System.Windows.Forms
Imports System.Text

#End Region

Public Module ImportMgnt

    ''' <summary>
    ''' cPIPE separates the log message from the exception text in the AddError calls of this
    ''' module.
    ''' </summary>
    Public Const cPIPE As String = "|"
    Public Const cPIPE_SPACES As String = " | "
    Private Const InfoLabel As String = "ImportMgnt"


    ''' <summary>
    ''' Returns True only when the user confirms the dialog and DGVimport reports success. Cancel,
    ''' or any exception (logged through AddError), leaves the result False. The dialog is built
    ''' with its second argument False, unlike LoadFormLabels, which passes True.
    ''' </summary>
    Public Function DialogImportCSVtoGrid(ByRef theGrid As DataGridView, Optional logActivity As Boolean = False) As Boolean
        Dim res As Boolean = False
        Dim dialog As ImportOptionDialog = Nothing
        Try

            '' Import the table from file
            dialog = New ImportOptionDialog(logActivity, False)

            If dialog IsNot Nothing Then
                If dialog.ShowDialog = DialogResult.OK Then
                    ' The separator is the text typed in TextCSVvalue when the CSV radio button is
                    ' checked, and a tab otherwise. For example, CSV with ";" typed splits on ";",
                    ' while TSV always splits on vbTab. The header and multi-line choices are
                    ' passed through as ticked.
                    res = DGVimport(theGrid, dialog.TextSourceFile.Text,
                                       If(dialog.RadioButtonCSV.Checked, dialog.TextCSVvalue.Text, Microsoft.VisualBasic.vbTab),
                                        dialog.CheckBoxHeader.Checked, dialog.CheckBoxMultiLine.Checked, True, True, False)
                End If
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- importing data to table operation failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

        Finally
            ' Disposing in Finally releases the modal form whether the user confirmed, cancelled
            ' or an exception was raised.
            If dialog IsNot Nothing Then
                dialog.Dispose()
            End If
            dialog = Nothing

        End Try
        Return res
    End Function

    ''' <summary>
    ''' Shows ImportOptionDialog for the file and format choices, then reads the chosen file line by
    ''' line into theDataResult, with theFile keeping the path last imported. logActivity, InfoLabel
    ''' and logIt come from ClassLogIt.
    ''' </summary>
    Public Class ImportOptionMgnt : Inherits ClassLogIt

#Region "Public attributes"
        ''' <summary>
        ''' Replaced on every confirmed Display that gets past the file check, and Nothing until
        ''' then.
        ''' </summary>
        Public Property theDataResult As DataTable = Nothing
        Public Property theFile As String = Nothing
#End Region


#Region "Public Constructors"
        Public Sub New(Optional traceActivity As Boolean = False)
            Try
                ' Storing logActivity first means the dialogs created later by LoadFormLabels and
                ' Display receive the caller's tracing choice.
                logActivity = traceActivity
                InfoLabel = "ImportOptMgnt"

            Catch ex As Exception
                AddError(InfoLabel & "- building new import object failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

#End Region


#Region "Labels & Tooltips loading"
        ''' <summary>
        ''' Builds an ImportOptionDialog with its second argument True and disposes it at once, so
        ''' the result only says that construction succeeded. A failure is logged with AddError's
        ''' second flag True, unlike the other handlers in this class.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            Dim res As Boolean = False
            Dim dialog As ImportOptionDialog = Nothing

            Try
                dialog = New ImportOptionDialog(logActivity, True)

                If dialog IsNot Nothing Then
                    res = True

                End If

            Catch ex As Exception
                AddError(InfoLabel & "- force loading Labels & Tips operation failed." & cPIPE & ex.Message, True, False, True, True, TypeOfLog.LogError)

            Finally
                If dialog IsNot Nothing Then
                    dialog.Dispose()
                    dialog = Nothing
                End If

            End Try

            Return res
        End Function

#End Region


#Region "Displaying and Processing"

        ''' <summary>
        ''' Returns True only after the whole file has been read. Cancel, a missing file, an empty
        ''' file or any exception gives False. A missing file leaves the previous theDataResult and
        ''' theFile untouched, while an empty file or an exception can leave a new, empty or partly
        ''' filled table.
        ''' </summary>
        Public Function Display(Optional theTitle As String = Nothing, Optional allowTSVimport As Boolean = True,
                                Optional allowHeaderOption As Boolean = True,
                                Optional allowMultilineOption As Boolean = True) As Boolean
            Dim res As Boolean = False
            Dim dialog As ImportOptionDialog = Nothing
            Dim theSourceStream As IO.Stream = Nothing
            Dim theReader As IO.StreamReader = Nothing

            Try
                dialog = New ImportOptionDialog(logActivity, False)

                If dialog Is Nothing Then
                    logIt("Unable to allocate the Import option dialog.", False, False, EventLogEntryType.Information)
                    Exit Try
                End If

                With dialog
                    ' Len returns 0 for Nothing, so a title of Nothing or an empty string keeps
                    ' the dialog's own caption.
                    If Len(theTitle) > 0 Then .Text = theTitle

                    ' Disabling TSV also unchecks it. The separator below still becomes a tab
                    ' whenever RadioButtonCSV is not checked.
                    If Not allowTSVimport Then
                        .RadioButtonTSV.Checked = False
                        .RadioButtonTSV.Enabled = False
                    End If

                    ' A disabled header option is forced off, so the first line is then loaded as
                    ' a data row under the names Col#0, Col#1 and so on.
                    .CheckBoxHeader.Enabled = allowHeaderOption
                    If Not .CheckBoxHeader.Enabled Then .CheckBoxHeader.Checked = False

                    ' With multi-line forced off, each physical line is one record, even when a
                    ' quoted field continues on the next line.
                    .CheckBoxMultiLine.Enabled = allowMultilineOption
                    If Not .CheckBoxMultiLine.Enabled Then .CheckBoxMultiLine.Checked = False

                    If .ShowDialog() = DialogResult.OK Then
                        Dim sep As String = If(.RadioButtonCSV.Checked, .TextCSVvalue.Text, Microsoft.VisualBasic.vbTab)

                        ' This check runs before theDataResult is touched, so a missing file keeps
                        ' the previously imported table.
                        If Not IO.File.Exists(.TextSourceFile.Text) Then
                            logIt("Unable to import data, file does not exist: " & .TextSourceFile.Text, False, False, EventLogEntryType.Information)
                            Exit Try
                        End If

                        theFile = .TextSourceFile.Text

                        ' The old table is emptied before it is dropped, so any other holder of
                        ' that same DataTable reference sees it cleared too.
                        If theDataResult IsNot Nothing Then
                            theDataResult.Rows.Clear()
                            theDataResult.Columns.Clear()
                            theDataResult = Nothing
                        End If

                        theDataResult = New DataTable
                        If theDataResult Is Nothing Then
                            logIt("Unable to allocate table to import data from file: " & theFile, False, False, EventLogEntryType.Information)
                            Exit Try
                        End If

                        theSourceStream = IO.File.OpenRead(theFile)
                        If theSourceStream Is Nothing Then
                            logIt("Unable to open the file: " & theFile, False, False, EventLogEntryType.Information)
                            Exit Try
                        End If

                        ' Bytes are decoded with Encoding.Default, the platform's default
                        ' encoding.
                        theReader = New IO.StreamReader(theSourceStream, Encoding.Default)
                        If theReader Is Nothing Then
                            logIt("Unable to build stream reader on file: " & theFile, False, False, EventLogEntryType.Information)
                            Exit Try
                        End If

                        ''rewind
                        theReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)

                        ''set main columns from headers in the first line
                        Dim theValues() As String
                        Dim line As String = Nothing

                        ' The first line fixes the starting column count, and ReadLine returns
                        ' Nothing on an empty file, which ends the import with False. With headers
                        ' on, the line Id;Name;City with separator ";" gives columns Id, Name and
                        ' City. With headers off it gives Col#0, Col#1 and Col#2, and the same
                        ' values become the first row. Two equal header names make Columns.Add
                        ' throw, which ends the import through the Catch.
                        line = theReader.ReadLine
                        theValues = RemoveQuotes(Split(line, sep))
                        If line Is Nothing OrElse theValues.Length <= 0 Then
                            logIt("Unable to continue import process, file is empty: " & theFile, False, False, EventLogEntryType.Information)
                            Exit Try
                        End If

                        For i As Integer = 0 To theValues.Length - 1
                            theDataResult.Columns.Add(If(.CheckBoxHeader.Checked, theValues(i), "Col#" & i))
                        Next

                        ''without headers the first line holds data
                        If Not .CheckBoxHeader.Checked Then
                            theDataResult.Rows.Add(theValues)
                        End If

                        ''read others
                        While theReader.Peek > -1
                            line = theReader.ReadLine
                            If .CheckBoxMultiLine.Checked Then
                                ' An odd count of double quotes means a quoted field is still
                                ' open, so following lines are appended with a line break until
                                ' the count is even or the file ends. For example, 1,"abc has one
                                ' quote; appending the next line def",2 brings the total to two,
                                ' and the joined text becomes one record.
                                While (line.Length - line.Replace("""", "").Length) Mod 2 = 1 AndAlso theReader.Peek > -1
                                    line &= Environment.NewLine & theReader.ReadLine
                                End While
                            End If
                            If Not line.Contains(sep) Then
                                Continue While
                            End If
                            theValues = RemoveQuotes(Split(line, sep))
                            If theValues.Length = 0 Then
                                Continue While
                            End If
                            ' Rows wider than the table add columns named by position. A 3-column
                            ' table meeting a 5-value row gains Col#3 and Col#4, and earlier rows
                            ' hold DBNull there. Shorter rows fill only the leading columns.
                            If theDataResult.Columns.Count < theValues.Length Then
                                Dim first As Integer = theDataResult.Columns.Count
                                For i As Integer = first To theValues.Length - 1
                                    theDataResult.Columns.Add("Col#" & i)
                                Next
                            End If

                            theDataResult.Rows.Add(theValues)
                        End While

                        ' Set only after the loop has consumed the whole file.
                        res = True
                    End If
                End With

            Catch ex As Exception
                AddError(InfoLabel & "- display and processing imported data failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            Finally
                ' Both the stream and the reader wrapping it are closed here, so the file handle
                ' is released whether parsing finished, exited early or threw.
                If theSourceStream IsNot Nothing Then
                    theSourceStream.Close()
                End If
                theSourceStream = Nothing

                If theReader IsNot Nothing Then
                    theReader.Close()
                End If
                theReader = Nothing

                If dialog IsNot Nothing Then
                    dialog.Dispose()
                End If
                dialog = Nothing

            End Try

            Return res
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Drives ImportCSVDialog, where file columns are matched to named destination fields.
    ''' theHeadersList maps keys to the destination names, mandatoryFields is handed to the dialog,
    ''' and the confirmed result grid is copied into theDataResult or into a caller's grid. theFile
    ''' carries the path between calls, so the next dialog opens on it.
    ''' </summary>
    Public Class ImportCSVMgnt : Inherits ClassLogIt

        ''' <summary>
        ''' Keys are either the caller's own strings or ColumnN with N counted from 1. Values are
        ''' the destination names, listed in the dialog in the dictionary's enumeration order.
        ''' </summary>
        Private Property theHeadersList As Dictionary(Of String, String) = Nothing


#Region "Public attributes"
        Public Property theDataResult As DataTable = Nothing
        ''' <summary>
        ''' Keyed by the field name itself, so each name appears at most once. It stays Nothing
        ''' until a non-empty list is given.
        ''' </summary>
        Private Property mandatoryFields As Collection = Nothing
        Public Property theFile As String = Nothing
#End Region


#Region "Constructors"

        ''' <summary>
        ''' This constructor leaves theHeadersList and theDataResult Nothing. The Display overload
        ''' taking a Dictionary(Of Integer, String) allocates both on demand, while the other
        ''' overloads use them as they are.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = InfoLabel

            Catch ex As Exception
                AddError(InfoLabel & "- unable to create new basic object." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

        ''' <summary>
        ''' Allocates an empty header map and result table, then copies each non-empty name under
        ''' its own key. Passing Nothing leaves the map empty but allocated.
        ''' </summary>
        Public Sub New(Optional theHeaders As Dictionary(Of String, String) = Nothing,
                       Optional traceActivity As Boolean = False)

            Try
                logActivity = traceActivity
                InfoLabel = InfoLabel

                theHeadersList = New Dictionary(Of String, String)
                If theHeadersList Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new headers list.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                theDataResult = New DataTable
                If theDataResult Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new destination table.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                SetHeaderList(theHeaders, Nothing)

            Catch ex As Exception
                AddError(InfoLabel & "- unable to create new object with sorted string list." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

        ''' <summary>
        ''' Allocates the same way as above, but names are stored under Column1, Column2 and so on
        ''' in enumeration order, as the integer-keyed SetHeaderList does.
        ''' </summary>
        Public Sub New(Optional theHeaders As Dictionary(Of Integer, String) = Nothing,
                       Optional traceActivity As Boolean = False)

            Try
                logActivity = traceActivity
                InfoLabel = InfoLabel

                theHeadersList = New Dictionary(Of String, String)
                If theHeadersList Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new headers list.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                theDataResult = New DataTable
                If theDataResult Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new destination table.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                SetHeaderList(theHeaders, Nothing)

            Catch ex As Exception
                AddError(InfoLabel & "- unable to create new object with sorted list." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

        ''' <summary>
        ''' theHeaders is required here, and its items are keyed Column1 upward by position in the
        ''' 1-based Collection.
        ''' </summary>
        Public Sub New(theHeaders As Collection, Optional traceActivity As Boolean = False)

            Try
                logActivity = traceActivity
                InfoLabel = InfoLabel

                theHeadersList = New Dictionary(Of String, String)
                If theHeadersList Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new headers list.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                theDataResult = New DataTable
                If theDataResult Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new destination table.|Object", False, False, True, True, TypeOfLog.LogError)
                End If

                SetHeaderList(theHeaders, Nothing)

            Catch ex As Exception
                AddError(InfoLabel & "- unable to create new object with collection." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

#End Region


#Region "Mandatory fields"
        ' Mandatory fields
        Public Sub SetMandatoryList(theMandatory As Collection)

            ' Nothing or an empty collection keeps the current mandatory list unchanged. Otherwise
            ' the list is cleared and refilled. Each name is also its own key, so a repeated name
            ' makes Collection.Add throw; the Catch logs it, and only the names before the repeat
            ' are kept.
            Try
                If theMandatory Is Nothing Then
                    Exit Try
                End If

                If theMandatory.Count <= 0 Then
                    Exit Try
                End If

                If mandatoryFields Is Nothing Then
                    mandatoryFields = New Collection
                End If
                If mandatoryFields Is Nothing Then
                    Exit Try
                End If

                mandatoryFields.Clear()
                For Each item As String In theMandatory
                    mandatoryFields.Add(item, item)
                Next

            Catch ex As Exception
                AddError(InfoLabel & "- setting mandatory fields operation failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

#End Region


#Region "Headers"

        ''' <summary>
        ''' Stores names under the caller's keys with Add, skipping empty names. A key already
        ''' present makes Add throw, so the method logs the error and returns False, keeping the
        ''' entries added before it. It also returns False when theHeaders or the map is Nothing.
        ''' theMandatory is applied first, and only when it is non-empty.
        ''' </summary>
        Public Function SetHeaderList(theHeaders As Dictionary(Of String, String),
                                      Optional theMandatory As Collection = Nothing) As Boolean
            Dim res As Boolean = False

            Try
                SetMandatoryList(theMandatory)

                If theHeaders IsNot Nothing And theHeadersList IsNot Nothing Then
                    For Each key As String In theHeaders.Keys
                        If Len(theHeaders(key)) > 0 Then
                            theHeadersList.Add(key, theHeaders(key))
                        End If
                    Next
                    res = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to set headers from sorted string list." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try

            Return res
        End Function

        ''' <summary>
        ''' Returns True whenever both dictionaries exist, even if every name is empty and nothing
        ''' is stored.
        ''' </summary>
        Public Function SetHeaderList(theHeaders As Dictionary(Of Integer, String),
                                      Optional theMandatory As Collection = Nothing) As Boolean
            Dim res As Boolean = False
            Dim Index As Integer

            Try
                SetMandatoryList(theMandatory)

                If theHeaders IsNot Nothing And theHeadersList IsNot Nothing Then
                    ' The Integer keys are ignored: entries are renumbered in enumeration order
                    ' from Column1, and an empty name still uses up its number, e.g. values
                    ' "A","","C" give Column1=A and Column3=C. A ColumnN already set (headers
                    ' given again) takes the new name.
                    Index = 0
                    For Each item As String In theHeaders.Values
                        Index += 1
                        If Len(item) > 0 Then
                            theHeadersList("Column" & Index.ToString) = item
                        End If
                    Next
                    res = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to set headers from sorted list." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try

            Return res
        End Function

        ''' <summary>
        ''' Collection indexes run from 1 to Count and give the ColumnN numbers directly, so items
        ''' Id, "" and Qty produce Column1=Id and Column3=Qty. Because Add is used, headers given a
        ''' second time to the same object collide on Column1 and the Catch returns False. An item
        ''' that is Nothing makes ToString throw, which also ends in False.
        ''' </summary>
        Public Function SetHeaderList(theHeaders As Collection,
                                      Optional theMandatory As Collection = Nothing) As Boolean
            Dim res As Boolean = False

            Try
                SetMandatoryList(theMandatory)

                If theHeaders IsNot Nothing And theHeadersList IsNot Nothing Then

                    For i As Integer = 1 To theHeaders.Count
                        If Len(theHeaders(i).ToString) > 0 Then
                            theHeadersList.Add("Column" & i.ToString, theHeaders(i).ToString)
                        End If
                    Next
                    res = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to set headers from collection." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try

            Return res
        End Function

#End Region


#Region "Labels & Tooltips loading"
        ''' <summary>
        ''' Constructs ImportCSVDialog with its second argument True and disposes it at once; res
        ''' becomes True as soon as that construction succeeds. A failure is reported through
        ''' AddError with its second flag True.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            Dim res As Boolean = False

            Try
                Dim dialog As ImportCSVDialog = New ImportCSVDialog(logActivity, True)

                If dialog IsNot Nothing Then
                    dialog.Dispose()
                    dialog = Nothing
                    res = True
                    Exit Try
                End If

                Dim optionDialog As ImportOptionDialog = New ImportOptionDialog(logActivity, True)

                If optionDialog IsNot Nothing Then
                    optionDialog.Dispose()
                    optionDialog = Nothing
                    res = True

                End If

            Catch ex As Exception
                AddError(InfoLabel & "- forcing the Labels & Tips loading operation failed." & cPIPE & ex.Message, True, False, True, True, TypeOfLog.LogError)

            End Try

            Return res
        End Function

#End Region


#Region "Displaying and Processing"

        ''' <summary>
        ''' Uses the headers and mandatory list already set on this object. On OK the chosen path is
        ''' kept in theFile and DGVexport moves the dialog's result grid into theDataResult. Cancel
        ''' returns False and leaves both untouched.
        ''' </summary>
        Public Function Display(Optional theHelpUrl As String = Nothing,
                                Optional addToTitle As String = Nothing) As Boolean
            Dim res As Boolean = False
            Dim dialog As ImportCSVDialog = Nothing

            Try
                dialog = New ImportCSVDialog(logActivity, False)
                If dialog Is Nothing Then
                    logIt("Unable to allocate the Import dialog.", False, False, EventLogEntryType.Information)
                    Exit Try
                End If

                ' The help address travels in the button's Tag, and the button is made visible
                ' only for a non-empty address.
                If Len(theHelpUrl) > 0 Then
                    dialog.ButtonHelp.Tag = theHelpUrl
                    dialog.ButtonHelp.Visible = True
                End If

                ''set headers to destination list
                Dim field As String
                ' Destination names are listed in the map's enumeration order, and AddColumns
                ' builds the result grid's columns from the same map, so the list and the grid
                ' describe the same fields.
                If theHeadersList IsNot Nothing Then
                    For Each field In theHeadersList.Values
                        dialog.ListFieldDestination.Items.Add(field)
                    Next
                End If
                With dialog
                    AddColumns(.DataGridResult, theHeadersList, False, False, True)
                End With

                If mandatoryFields IsNot Nothing Then
                    dialog.mandatoryFields = mandatoryFields
                End If

                If Len(addToTitle) > 0 Then dialog.Text &= " - " & addToTitle

                ' The previous path is offered again only if that file still exists.
                ' IO.File.Exists returns False for Nothing, so on a first call the box keeps what
                ' the dialog set.
                If IO.File.Exists(theFile) Then
                    dialog.TextSourceFile.Text = theFile
                End If

                If dialog.ShowDialog() = DialogResult.OK Then
                    ' theFile is updated before the export, so it keeps the chosen path even when
                    ' DGVexport returns False.
                    theFile = dialog.TextSourceFile.Text

                    res = DGVexport(dialog.DataGridResult, theDataResult, True, False)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display and processing imported data operation failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            Finally
                If dialog IsNot Nothing Then
                    dialog.Dispose()
                End If
                dialog = Nothing

            End Try

            Return res
        End Function

        ''' <summary>
        ''' Turns the string array into an unkeyed Collection and defers to the Collection overload.
        ''' Nothing or an empty array passes Nothing, which keeps any mandatory list set earlier.
        ''' SetMandatoryList later keys each name, so a repeated name is logged there and cuts the
        ''' list short.
        ''' </summary>
        Public Function Display(theHeaders As Dictionary(Of Integer, String), theMandatory() As String,
                                Optional theHelpUrl As String = Nothing,
                                Optional addToTitle As String = Nothing,
                                Optional headersExist As Boolean = True,
                                Optional allowTSVimport As Boolean = True,
                                Optional allowMultilineOption As Boolean = True) As Boolean
            Dim res As Boolean = False

            Try
                Dim theList As Microsoft.VisualBasic.Collection = Nothing
                If theMandatory IsNot Nothing AndAlso theMandatory.Length > 0 Then
                    theList = New Collection
                    If theList IsNot Nothing Then
                        For Each item As String In theMandatory
                            theList.Add(item)
                        Next
                    End If
                End If

                res = Display(theHeaders, theList, theHelpUrl, addToTitle, headersExist, allowTSVimport, allowMultilineOption)

            Catch ex As Exception
                AddError(InfoLabel & "- display and processing imported data with list operation failed: " & addToTitle & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try

            Return res
        End Function

        ''' <summary>
        ''' Merges theHeaders into the headers already held, applies the options, and on OK fills
        ''' theDataResult through DGVexport. It allocates the map and the table when the
        ''' parameterless constructor left them Nothing. headersExist only sets the check box's
        ''' starting value. The two allow flags only enable or disable their controls without
        ''' unchecking them.
        ''' </summary>
        Public Function Display(theHeaders As Dictionary(Of Integer, String),
                                Optional theMandatory As Collection = Nothing,
                                Optional theHelpUrl As String = Nothing,
                                Optional addToTitle As String = Nothing,
                                Optional headersExist As Boolean = True,
                                Optional allowTSVimport As Boolean = True,
                                Optional allowMultilineOption As Boolean = True) As Boolean
            Dim res As Boolean = False
            Dim dialog As ImportCSVDialog = Nothing

            '' Import the table from file
            Try
                dialog = New ImportCSVDialog(logActivity, False)
                If dialog Is Nothing Then
                    AddError(InfoLabel & "Unable to allocate the Import dialog.|" & addToTitle, False, False, True, True, TypeOfLog.LogError)
                    Exit Try
                End If

                If Len(theHelpUrl) > 0 Then
                    dialog.ButtonHelp.Tag = theHelpUrl
                    dialog.ButtonHelp.Visible = True
                End If

                If theHeadersList Is Nothing Then
                    theHeadersList = New Dictionary(Of String, String)
                End If
                If theHeadersList Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate new headers list.|Display Object", False, False, True, True, TypeOfLog.LogError)
                End If

                ' Headers accumulate: a ColumnN key already in theHeadersList takes the new name.
                If Not SetHeaderList(theHeaders, theMandatory) Then
                    ' Reached when theHeaders is Nothing or an exception was logged inside
                    ' SetHeaderList. An empty dictionary still lets the dialog open.
                    AddError(InfoLabel & "Unable to set Headers to the Import dialog.|" & addToTitle, False, False, True, True, TypeOfLog.LogError)
                    Exit Try
                End If

                ''set headers to destination list
                Dim field As String
                If theHeadersList IsNot Nothing Then
                    For Each field In theHeadersList.Values
                        dialog.ListFieldDestination.Items.Add(field)
                    Next
                End If
                With dialog
                    AddColumns(.DataGridResult, theHeadersList, False, False, True)
                End With

                If mandatoryFields IsNot Nothing Then
                    dialog.mandatoryFields = mandatoryFields
                End If

                If Len(addToTitle) > 0 Then dialog.Text &= " - " & addToTitle

                dialog.CheckBoxHeader.Checked = headersExist

                dialog.RadioButtonTSV.Enabled = allowTSVimport

                dialog.CheckBoxMultiLine.Enabled = allowMultilineOption

                If IO.File.Exists(theFile) Then
                    dialog.TextSourceFile.Text = theFile
                End If

                If dialog.ShowDialog() = DialogResult.OK Then
                    theFile = dialog.TextSourceFile.Text

                    ' The table is allocated only after OK, so a cancelled dialog leaves
                    ' theDataResult as it was.
                    If theDataResult Is Nothing Then
                        theDataResult = New DataTable
                    End If
                    If theDataResult Is Nothing Then
                        AddError(InfoLabel & "- unable to allocate new destination table.|Display Object", False, False, True, True, TypeOfLog.LogError)
                    End If

                    res = DGVexport(dialog.DataGridResult, theDataResult, True, False)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display and processing imported data operation failed: " & addToTitle & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            Finally
                If dialog IsNot Nothing Then
                    dialog.Dispose()
                End If
                dialog = Nothing

            End Try

            Return res
        End Function

        ''' <summary>
        ''' Fills the caller's grid instead of theDataResult: after OK, DGVcopy copies the dialog's
        ''' result grid into theGrid. The return value of SetHeaderList is ignored, so with
        ''' theHeaders Nothing the dialog opens with whatever headers the object already holds.
        ''' </summary>
        Public Function Display(ByRef theGrid As DataGridView, Optional theHeaders As Dictionary(Of Integer, String) = Nothing,
                                Optional theMandatory As Collection = Nothing,
                                Optional theHelpUrl As String = Nothing, Optional addToTitle As String = Nothing) As Boolean
            Dim res As Boolean = False
            Dim dialog As ImportCSVDialog = Nothing

            Try
                dialog = New ImportCSVDialog(logActivity, False)
                If dialog Is Nothing Then
                    logIt("Unable to allocate the Import dialog.", False, False, EventLogEntryType.Information)
                    Exit Try
                End If

                If Len(theHelpUrl) > 0 Then
                    dialog.ButtonHelp.Tag = theHelpUrl
                    dialog.ButtonHelp.Visible = True
                End If

                SetHeaderList(theHeaders, theMandatory)

                ''set headers to destination list
                Dim field As String
                If theHeadersList IsNot Nothing Then
                    For Each field In theHeadersList.Values
                        dialog.ListFieldDestination.Items.Add(field)
                    Next
                End If
                With dialog
                    AddColumns(.DataGridResult, theHeadersList, False, False, True)
                End With

                If mandatoryFields IsNot Nothing Then
                    dialog.mandatoryFields = mandatoryFields
                End If

                If Len(addToTitle) > 0 Then dialog.Text &= " - " & addToTitle

                If IO.File.Exists(theFile) Then
                    dialog.TextSourceFile.Text = theFile
                End If

                If dialog.ShowDialog() = DialogResult.OK Then
                    theFile = dialog.TextSourceFile.Text

                    ' theFile is updated before the copy, so it keeps the chosen path even when
                    ' DGVcopy returns False.
                    res = DGVcopy(dialog.DataGridResult, theGrid)
                End If


            Catch ex As Exception
                AddError(InfoLabel & "- processing imported data operation failed." & cPIPE & ex.Message, False, False, True, True, TypeOfLog.LogError)

            Finally
                If dialog IsNot Nothing Then
                    dialog.Dispose()
                End If
                dialog = Nothing

            End Try

            Return res
        End Function

#End Region

    End Class

End Module
