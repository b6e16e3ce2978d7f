' Shows a print-options dialog for a grid, where the user picks columns from a checked list, a
' title and fonts for the title and body, all rows or only selected rows, centering and row
' colors. Either constructor loads the window's localized labels; the second one, or a later call
' to InitializeIt, fills the column list and the starting title and row choice. On Load every
' column is checked and the list is locked until the select-all box is cleared. OK copies the
' control values into private fields that the read-only properties expose. Setup and handler
' errors go to ErrorListMgnt.AddError and are not rethrown.
Imports System.Drawing.Printing

Namespace DataGridViewPrinter
''' <summary>
''' Cette class va permettre d'afficher legt dialogue d'impression pour la
''' GridView selectionnée. Elle contient les informations genre caractères, affichage couleur, lignes a afficher sur etc...
''' </summary>
Public Class GridViewPrinterOptionsDialog
    Implements IDisposable

    ''' <summary>
    ''' This constructor leaves the column list empty, so InitializeIt must be called before the
    ''' dialog is shown; until then PrintTitle stays Nothing and PrintAllRows keeps its default of
    ''' True.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Set straight after InitializeComponent so the logIt calls below already follow the
            ' caller's tracing choice.
            logActivity = traceActivity
            ' Forced label loading runs before the normal ReadLabelWindow pass; a failure of
            ' either is only logged and never stops construction.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            'Add any initialization after the InitializeComponent() call.
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
        Catch ex As Exception
            ' The exception is recorded rather than rethrown, so the caller still gets a dialog
            ' object even when setup stopped partway.
            ErrorListMgnt.AddError("DataGridPrintDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    'attributes
    Private Const InfoLabel As String = "DataGridPrintDlg"
    Public Property logActivity As Boolean = False
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written unless logActivity is True, and a failure in the log writer is
            ' itself sent to the error list instead of escaping.
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    ''' <summary>
    ''' Does the same setup as the first constructor, without the forced label option, then fills
    ''' the dialog through InitializeIt; the Boolean result of that call is ignored here.
    ''' </summary>
    Public Sub New(ByVal PrintTitle As String, _
                   ByVal availableFields As List(Of String), _
                   ByVal PrintAllRows As Boolean, _
                   Optional ByVal traceActivity As Boolean = False)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            logActivity = traceActivity
            'Add any initialization after the InitializeComponent() call.
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
            InitializeIt(PrintTitle, availableFields, PrintAllRows)
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Field names are appended rather than replaced, so a second call adds them again. Returns
    ''' True only if every step completes; a Nothing list throws in the loop, is reported, and gives
    ''' False.
    ''' </summary>
    Public Function InitializeIt(ByVal PrintTitle As String, _
                                 ByVal availableFields As List(Of String), _
                                 ByVal PrintAllRows As Boolean) As Boolean
        '= variables d'initialisation
        Dim theAnswer As Boolean = False
        Try
            For Each F As String In availableFields
                ' The unchecked state is brief, because the Load handler checks every item before
                ' the dialog appears.
                chklst.Items.Add(F, CheckState.Unchecked)
            Next
            m_PrintTitle = PrintTitle
            m_PrintAllRows = PrintAllRows

            ' With all rows requested, the selected-rows option is disabled so the user cannot
            ' switch to it; Load then checks rdoAllRows from m_PrintAllRows.
            If PrintAllRows Then
                rdoSelectedRows.Enabled = False
            End If
            Me.txtTitle.Text = PrintTitle
            ' CBool maps a length of 0 to False and any positive length, such as 5, to True, so
            ' the clear button is enabled only when there is text.
            Me.ButtonClearTitle.Enabled = CBool(Me.txtTitle.TextLength)
            theAnswer = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- new form failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theAnswer
    End Function

    ''' <summary>
    ''' gets triggered when a specific character combination is pressed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GridPrintOptions_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' The language check runs on every key release, and the Finally block calls NotBusy
            ' each time, whether or not a language key was pressed.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub PrintOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Uses the value passed to InitializeIt, or the field default True if it never ran, so
            ' the two radio buttons always start opposite.
            rdoAllRows.Checked = m_PrintAllRows
            rdoSelectedRows.Checked = Not rdoAllRows.Checked

            ' Setting Checked raises CheckedChanged only when the state actually changes, so the
            ' explicit CheckAllItems call covers a box that was already checked.
            CheckBoxSelectColumns.CheckState = CheckState.Checked
            CheckAllItems()

        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- loading window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        '= variables d'initialisation
        Try
            ' The Using block disposes the font dialog once the choice has been read.
            Using theFontDialog As New FontDialog()

            ' Initialize the font dialog
            theFontDialog.ShowColor = True
            ' By now CheckAllItems has read PrintFont and PrintFontColor during Load, so these
            ' fields hold the defaults rather than Nothing.
            theFontDialog.Font = m_Font
            theFontDialog.Color = m_FontColor

            ' Display the dialog box and get the response
            If theFontDialog.ShowDialog() = DialogResult.OK Then
                ' The chosen font is stored at once rather than on OK, so it stays set even if the
                ' dialog is later closed with Cancel.
                m_Font = theFontDialog.Font
                m_FontColor = theFontDialog.Color

                Me.chklst.Font = m_Font
                Me.chklst.ForeColor = m_FontColor
            End If
            End Using
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- button font failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the title given to InitializeIt until OK replaces it with the text box contents.
    ''' </summary>
    Private m_PrintTitle As String = Nothing
    Public ReadOnly Property PrintTitle() As String
        Get
            Return m_PrintTitle
        End Get
    End Property

    Private m_TitleFont As Font = Nothing
    Public ReadOnly Property PrintTitleFont() As Font
        Get
            ' Created on first read and cached, which gives Verdana 9 point bold unless the title
            ' font dialog has already set a font.
            If m_TitleFont Is Nothing Then m_TitleFont = New Font("Verdana", 9, FontStyle.Bold, GraphicsUnit.Point)
            Return m_TitleFont
        End Get
    End Property

    ''' <summary>
    ''' A Color initialized to Nothing is Color.Empty, which the getter below replaces with black on
    ''' first read.
    ''' </summary>
    Private m_TitleFontColor As Color = Nothing
    Public ReadOnly Property PrintTitleFontColor() As Color
        Get
            If m_TitleFontColor = Nothing Then m_TitleFontColor = Color.Black
            Return m_TitleFontColor
        End Get
    End Property

    Private m_PrintAllRows As Boolean = True
    Public ReadOnly Property PrintAllRows() As Boolean
        Get
            Return m_PrintAllRows
        End Get
    End Property

    Private m_Font As Font = Nothing
    Public ReadOnly Property PrintFont() As Font
        Get
            ' Created on first read and cached, which gives Verdana 8 point regular unless the
            ' body font dialog has already set a font.
            If m_Font Is Nothing Then m_Font = New Font("Verdana", 8, FontStyle.Regular, GraphicsUnit.Point)
            Return m_Font
        End Get
    End Property

    Private m_FontColor As Color = Nothing
    Public ReadOnly Property PrintFontColor() As Color
        Get
            If m_FontColor = Nothing Then m_FontColor = Color.Black
            Return m_FontColor
        End Get
    End Property

    ''' <summary>
    ''' Centering and row colors default to True and only change when OK copies the two check boxes.
    ''' </summary>
    Private m_CenterReportOnPage As Boolean = True
    Public ReadOnly Property PrintCenterReportOnPage() As Boolean
        Get
            Return m_CenterReportOnPage
        End Get
    End Property

    Private m_PrintRowColors As Boolean = True
    Public ReadOnly Property PrintRowColors() As Boolean
        Get
            Return m_PrintRowColors
        End Get
    End Property


    ''' <summary>
    ''' Clearing the select-all box only unlocks the list and the clear button; the items stay
    ''' checked until the user changes them.
    ''' </summary>
    Private Sub CheckBoxSelectColumns_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSelectColumns.CheckedChanged
        Try
            If CheckBoxSelectColumns.CheckState = CheckState.Checked Then
                CheckAllItems()
            Else
                Me.chklst.Enabled = True
                ButtonClearAll.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- check box failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Reading the font properties here also creates the default fonts and colors, which the font
    ''' dialogs later start from.
    ''' </summary>
    Private Sub CheckAllItems()
        Try
            For i As Integer = 0 To Me.chklst.Items.Count - 1
                Me.chklst.SetItemCheckState(i, CheckState.Checked)
            Next
            Me.chklst.Enabled = False
            ButtonClearAll.Enabled = False
            Ok_Button.Enabled = True
            Me.chklst.Font = Me.PrintFont
            Me.chklst.ForeColor = Me.PrintFontColor
            Me.txtTitle.Font = Me.PrintTitleFont
            Me.txtTitle.ForeColor = Me.PrintTitleFontColor
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- check all failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' With an empty list the loop body never runs, so the button states stay as they were;
    ''' otherwise OK stays disabled until a column is checked again.
    ''' </summary>
    Private Sub UnCheckAllItems()
        Dim i As Integer
        Try
            For i = 0 To Me.chklst.Items.Count - 1
                Me.chklst.SetItemCheckState(i, CheckState.Unchecked)
                ButtonClearAll.Enabled = True
                Ok_Button.Enabled = False
            Next i
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- uncheck all failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' ORs the state of every item, so the result is True if at least one column is checked and
    ''' False for an empty list.
    ''' </summary>
    Private Function IsItemChecked_() As Boolean
        Dim i As Integer
        Dim theAnswer As Boolean = False
        Dim bolChecked As Boolean
        '= variables d'initialisation
        Try
            bolChecked = False
            For i = 0 To Me.chklst.Items.Count - 1
                bolChecked = bolChecked Or (Me.chklst.GetItemCheckState(i) = CheckState.Checked)
            Next i
            theAnswer = bolChecked
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- check operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theAnswer
    End Function

    ''' <summary>
    ''' OK follows whether any column is checked, but ButtonClearAll is only ever enabled here and
    ''' never disabled.
    ''' </summary>
    Private Sub chklst_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst.SelectedValueChanged
        Try
            If Me.chklst.CheckedItems.Count > 0 Then
                ButtonClearAll.Enabled = True
                Ok_Button.Enabled = True
            Else
                Ok_Button.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- check selected value failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClearAll.Click
        Try
            UnCheckAllItems()
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- clear all button failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Close_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        Try
            ' Setting DialogResult on a modal form closes it without copying the options, though
            ' fonts already picked stay in their fields.
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub Ok_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ok_Button.Click
        Try
            ' The title, row choice, centering and row colors are captured only here, so the
            ' properties reflect the dialog only after OK.
            m_PrintTitle = txtTitle.Text
            m_PrintAllRows = rdoAllRows.Checked
            m_CenterReportOnPage = CheckBoxCenterReportOnPage.Checked
            m_PrintRowColors = CheckBoxPrintRowColors.Checked
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- Ok button failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ThePrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ThePrintDocument.PrintPage
        Try
            ' DrawDataGridView returns True while rows remain, and HasMorePages makes the print
            ' document raise PrintPage again for the next page. The shared printer in GridViewMgnt
            ' must be set up before printing starts.
            If GridViewMgnt.MyDataGridViewPrinter.DrawDataGridView(e.Graphics) Then e.HasMorePages = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- printing page operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub btnTitleFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTitleFont.Click
        '= variables d'initialisation
        Try
            Using theFontDialog As New FontDialog()

            ' Initialize the font dialog
            theFontDialog.ShowColor = True
            ' As with the body font, Load has already filled these fields through PrintTitleFont
            ' and PrintTitleFontColor.
            theFontDialog.Font = m_TitleFont
            theFontDialog.Color = m_TitleFontColor

            ' Display the dialog box and get the response
            If theFontDialog.ShowDialog() = DialogResult.OK Then
                m_TitleFont = theFontDialog.Font
                m_TitleFontColor = theFontDialog.Color

                Me.txtTitle.Font = m_TitleFont
                Me.txtTitle.ForeColor = m_TitleFontColor
            End If
            End Using
        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- button title font operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonClearTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClearTitle.Click
        Try
            ' Emptying the text raises TextChanged, which disables this button again.
            Me.txtTitle.Text = Nothing

        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- clearing title value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        Try
            ' Same rule as at setup: any text enables the clear button, and no text disables it.
            Me.ButtonClearTitle.Enabled = CBool(Me.txtTitle.TextLength)

        Catch ex As Exception
            ErrorListMgnt.AddError("DataGridPrintDlg- changing title value content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

End Class
End Namespace
