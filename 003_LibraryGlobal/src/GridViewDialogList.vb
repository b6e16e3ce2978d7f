' A modal dialog that shows a list in the DataGridView DataGridListInfo, with OK and Cancel
' buttons. The constructor loads the form's language labels, optionally forcing them from the form
' first. Load applies the shared grid style, and grid data errors are handed to GridViewMgnt.
' Every handler catches its own exceptions and records them in ErrorListMgnt instead of throwing.
' Log lines are written only when logActivity is True or the call forces them.
Option Explicit On
Option Strict On

Public Class GridViewDialogList
    ''' <summary>
    ''' Passed as the category tag with every line this dialog writes through
    ''' LogEventManagement.WriteTheLog.
    ''' </summary>
    Private Const InfoLabel As String = "LstGridDlg"
    '
    ' -- Properties Forms --
    Public Property logActivity As Boolean = False
    ''' <summary>
    ''' Passed unchanged to LanguageMgnt on every key-up, so set it before showing the dialog to
    ''' change that behaviour.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False
    ' *******************************************************************
    ' ** Constructor
    ' ********************************************************************
    Public Sub New(Optional activateLog As Boolean = False,
                   Optional forceLabels As Boolean = False)
        ' Appel requis par le concepteur.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            ' -- Need to log Information -- 
            logActivity = activateLog
            ' -- Load Language --
            If forceLabels Then
                ' The forced load runs before ReadLabelWindow below; if it fails, construction
                ' still goes on to the normal label read.
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' A False result is only logged, and only when logActivity is True, so the dialog
            ' still opens.
            If Not LanguageMgnt.ReadLabelWindow(Me, components) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ' Exceptions from InitializeComponent or the label calls stop here, so New returns
            ' even if the form is only partly set up.
            ErrorListMgnt.AddError("LstGridDlg- unable to create new dialog.|" & ex.Message, , , True)
        End Try
    End Sub

    ' **************************************************************************
    ' ** Log the information
    ' **************************************************************************
    Private Sub logIt(theInformation As String, Optional forceIt As Boolean = False)
        Try
            ' Example: logActivity False and forceIt False write nothing; no caller in this class
            ' passes forceIt True.
            If logActivity Or forceIt Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel)
            End If
        Catch ex As Exception
            ' A logging failure is recorded as an error rather than thrown, so callers of logIt
            ' never see an exception from it.
            ErrorListMgnt.AddError("LstGridDlg- unable to log information: " & theInformation & "|" & ex.Message, , , True)
        End Try
    End Sub

    ' *************************************************************************************
    ' ** Key Pressed management for DialogList
    ' *************************************************************************************
    Private Sub DialogListGrid_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LstGridDlg- opening language window operation failed.|" & ex.Message, , , True)
        Finally
            ' Runs in Finally, so the busy state is cleared after every key-up, whether the
            ' language call succeeds, fails or throws.
            BusyMgnt.NotBusy()
        End Try
    End Sub
    ' **************************************************************************
    ' * Set the style of the list grid
    ' **************************************************************************
    Private Sub DialogListGrid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Styling happens on Load, after the constructor, so the grid is styled before it is
            ' first displayed.
            GridViewMgnt.SetGridViewStyle(DataGridListInfo)
        Catch ex As Exception
            ErrorListMgnt.AddError("LstGridDlg- loading list grid window operation failed.|" & ex.Message, , , True)
        End Try
    End Sub
    ' **************************************************************************
    ' * Ok button pressed
    ' **************************************************************************
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a modal form closes it and makes ShowDialog return OK.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("LstGridDlg- Ok button operation failed.|" & ex.Message, True, , True)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Closes the modal form, and ShowDialog returns Cancel.
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("LstGridDlg- Cancel button operation failed.|" & ex.Message, True, , True)
        End Try
    End Sub
    ' ********************************************************************
    ' ** Grid events
    ' ********************************************************************

    Private Sub DataGridListInfo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridListInfo.CellContentClick
    End Sub

    ' *******************************************************************************
    ' ** Error on datagrid
    ' *******************************************************************************
    Private Sub DataGridListInfo_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridListInfo.DataError
        Try
            ' The handler is wired only to DataGridListInfo, so sender always casts to a
            ' DataGridView here.
            GridViewMgnt.DataErrorDGV(CType(sender, DataGridView), e)
        Catch ex As Exception
            ErrorListMgnt.AddError("LstGridDlg- dialog list table operation failed.|" & ex.Message, , , True)
        End Try
    End Sub

End Class
