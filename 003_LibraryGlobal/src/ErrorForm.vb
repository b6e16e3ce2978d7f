' A Windows Forms dialog that lists errors in a grid, keeps a running row count, links to a file,
' and lets the user preview, print or export the grid before closing with an OK or Cancel result.
' Construction runs the designer setup, stores the logging flag, and optionally forces label
' loading; the overload that takes a file also fills the link and reads labels. Load restores the
' saved window size and styles the grid, and closing saves the size again. Every handler catches
' its own exceptions and hands them to AddError, so failures are recorded rather than thrown to
' the caller. Informational messages go through logIt, which writes only while logActivity is
' True.
Imports LibraryGlobal.GlobalCst
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.ErrorListMgnt
Imports System.Windows.Forms
Imports ControlTabLess
Imports Microsoft.VisualBasic

Public Class ErrorForm
    ''' <summary>
    ''' Source label attached to every entry written by logIt, so the dialog's log lines can be told
    ''' apart from other callers'.
    ''' </summary>
    Private Const InfoLabel As String = "ErrDialog"
    ''' <summary>
    ''' False by default, so logIt writes nothing unless a constructor was given traceActivity =
    ''' True.
    ''' </summary>
    Private _logActivity As Boolean = False
    Public Property logActivity As Boolean
        Get
            Return Me._logActivity
        End Get
        Set(value As Boolean)
            Me._logActivity = value
        End Set
    End Property

    Private Sub logIt(ByVal theInformation As String)
        ' If writing the log throws, the message is not lost: it is recorded through AddError with
        ' the exception text appended after a "|".
        Try
            If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ' Unable to log here: record the error
            AddError("ErrDialog- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    '
    'Constructor without file
    '       traceActivity as Boolean = optional information to add to the standard log file
    '       forceLabels as Boolean = optional parameter to determine is labels are forced to be loaded (by default False)
    '               if True, Labels are read and forces Labels' text...
    '
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' Any failure while building the form is recorded and swallowed, so the caller still gets
        ' a form object even if label loading fails.
        Try
            '
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call.
            '
            ' Update the actvity loging
            Me.logActivity = traceActivity
            '
            ' Manage Langage
            If forceLabels Then
                ' Log the intention
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A False result is only logged, and the form keeps the text set by the designer.
                If Not GetObjectForm(Me, Me.components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
        Catch ex As Exception
            AddError("ErrDialog- loading main error dialog operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try

    End Sub
    '
    'Constructor with the original file
    '
    Public Sub New(ByVal theOriginalFile As String, Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            '
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call.
            '
            ' Update the actvity loging
            Me.logActivity = traceActivity
            '
            ' Update the file's link
            LinkErrorFile.Text = theOriginalFile
            ' Manage Langage
            If forceLabels Then
                ' Log the intention
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, Me.components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            ' Unlike the constructor without a file, this one always reads labels, even when
            ' forceLabels is False.
            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read labels' Error dialog")
        Catch ex As Exception
            AddError("ErrDialog- loading main error dialog operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Clear_Button sets an OK result; for a form shown with ShowDialog, setting DialogResult
    ''' closes it and returns this value.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear_Button.Click
        Try
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            AddError("ErrDialog- validating selection operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Close_Button sets a Cancel result, which closes a modal form the same way.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Close_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            AddError("ErrDialog- cancelling selection operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonPreviewMessage_Click(sender As Object, e As EventArgs) Handles ButtonPreviewError.Click
        Try
            ' The text of ToolLabelError is used as the heading, so preview and print share the
            ' same title.
            PrintPreviewTheGrid(DataGridError, ToolLabelError.Text)
        Catch ex As Exception
            AddError("ErrDialog- previewing table operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonPrintError_Click(sender As Object, e As EventArgs) Handles ButtonPrintError.Click
        Try
            PrintTheGrid(DataGridError, ToolLabelError.Text, False)
        Catch ex As Exception
            AddError("ErrDialog- printing table operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportError_Click(sender As Object, e As EventArgs) Handles ButtonExportError.Click
        Try
            ' "ErrorExport" is passed with the grid, and the CSV is built from the grid's current
            ' rows.
            ExportGridToCSV(DataGridError, "ErrorExport", True, False)
        Catch ex As Exception
            AddError("ErrDialog- exporting table operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, including closes triggered by the two result buttons, so the size is
    ''' always saved.
    ''' </summary>
    Private Sub ErrorForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Save geometry
            SaveFormSizePrefs(Me)
        Catch ex As Exception
            AddError("ErrDialog- closing Log window operation failed: " & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub errorForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release is passed on; a False result is only logged.
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            AddError("ErrDialog- opening language window operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            ' Placed in Finally so NotBusy runs whether the language check succeeded, returned
            ' False or threw.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ErrorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadFormSizePrefs(Me)
            SetGridViewStyle(DataGridError)
        Catch ex As Exception
            AddError("ErrDialog- loading window operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub LinkErrorFile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkErrorFile.LinkClicked
        Try
            ' The link text is handed to the shell to open; any launch failure, such as empty
            ' text, goes to AddError.
            System.Diagnostics.Process.Start(LinkErrorFile.Text)
        Catch ex As Exception
            AddError("ErrDialog- loading window operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridError_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridError.RowsAdded
        Try
            ' RowCount is read after the insert, so the label shows the grid's total, not the size
            ' of the batch: adding 2 rows to 3 shows "5".
            CountErrorLabel.Text = DataGridError.RowCount.ToString
        Catch ex As Exception
            AddError("ErrDialog- adding row operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridError_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridError.RowsRemoved
        Try
            ' Same total is refreshed on removal, so the count stays correct in both directions:
            ' removing 1 of 5 shows "4".
            CountErrorLabel.Text = DataGridError.RowCount.ToString
        Catch ex As Exception
            AddError("ErrDialog- removing row operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

End Class
