' Shows the export options dialog and keeps the user's choices for a later export: separator or
' tab mode, header line, auto-open, destination file and the categories to include. A caller
' creates an ExportDailogChoice, calls Display with the available categories, and relies on the
' properties only when Display returns True. LoadFormLabels builds the dialog and disposes of it
' without showing it. Errors are logged through AddError rather than thrown.
Imports System.Windows.Forms
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.AppMgnt

Public Module ExportMgnt

    Private Const InfoLabel As String = "ExportMgnt"

    Public Class ExportDailogChoice
        Inherits ClassLogIt
        Public Property CSVexport As String = ";"
        Public Property TSVexport As Boolean = False
        Public Property addHeader As Boolean = True
        Public Property FileExport As String = ""
        ''' <summary>
        ''' Stays Nothing until the first accepted Display, which then creates it or clears it.
        ''' </summary>
        Public Property CategoriesList As List(Of String) = Nothing
        Public Property autoOpen As Boolean = False
        Public Sub New(Optional traceActivity As Boolean = False)
            MyBase.New
            Try
                Me.logActivity = traceActivity
                ' Copies the module label into the inherited InfoLabel, which prefixes this
                ' object's error messages.
                InfoLabel = ExportMgnt.InfoLabel

            Catch ex As Exception
                AddError($"{InfoLabel}- building new export object failed.|{ex.Message}", False, False, True)

            End Try

        End Sub

        ''' <summary>
        ''' Returns True when the dialog could be constructed with its second argument True. A
        ''' failure is logged with the first AddError flag set.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            LoadFormLabels = False

            Dim oExportForm As ExportOptionDialog = Nothing

            Try
                oExportForm = New ExportOptionDialog(MyBase.logActivity, True)
                If oExportForm IsNot Nothing Then
                    LoadFormLabels = True

                End If

            Catch ex As Exception
                AddError($"{InfoLabel}- force loading Labels & Tips operation failed.|{ex.Message}", True, False, True)

            Finally
                If oExportForm IsNot Nothing Then
                    oExportForm.Dispose()
                    oExportForm = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' True only when the user clicks OK, chose tab output or a non-empty separator, and left a
        ''' destination file.
        ''' </summary>
        Public Overloads Function Display(CategoryList As List(Of String), Optional theTitle As String = Nothing, Optional helpLink As String = Nothing) As Boolean
            Display = False

            Dim oExportForm As ExportOptionDialog = Nothing

            Try
                oExportForm = New ExportOptionDialog(MyBase.logActivity, False)
                If oExportForm IsNot Nothing Then
                    If Len(helpLink) > 0 Then
                        oExportForm.ButtonHelp.Visible = True
                        oExportForm.ButtonHelp.Tag = helpLink
                    End If

                    If CategoryList IsNot Nothing Then
                        For Each strCategory As String In CategoryList
                            ' Each category starts checked, so the user unticks the ones to leave
                            ' out.
                            oExportForm.ListCategories.Items.Add(strCategory, True)
                        Next
                    End If

                    If Len(theTitle) > 0 Then
                        oExportForm.Text += " - " + theTitle
                        ' A title also proposes a file name: the title Sales gives ExportSales.csv
                        ' under the documents path.
                        oExportForm.TextDestinationFile.Text = $"{GetDocumentsPath(False, False)}Export{theTitle}.csv"
                    End If

                    If (oExportForm.ShowDialog() = DialogResult.OK) Then
                        ' These two are stored even when a later check fails and Display returns
                        ' False.
                        CSVexport = oExportForm.TextCSVvalue.Text
                        TSVexport = oExportForm.RadioButtonTSV.Checked

                        If TSVexport Or Len(CSVexport) > 0 Then
                            addHeader = oExportForm.CheckBoxHeader.Checked
                            autoOpen = oExportForm.CheckAutoOpen.Checked
                            FileExport = oExportForm.TextDestinationFile.Text

                            If Len(FileExport) > 0 Then
                                ' Reset on each accepted call, so the list holds only this
                                ' dialog's checked items, possibly none.
                                If CategoriesList IsNot Nothing Then
                                    CategoriesList.Clear()
                                Else
                                    CategoriesList = New List(Of String)
                                End If

                                If CategoriesList IsNot Nothing And oExportForm.ListCategories.CheckedItems.Count > 0 Then
                                    For Each oItem As Object In oExportForm.ListCategories.CheckedItems
                                        CategoriesList.Add(oItem.ToString())
                                    Next
                                End If

                                Display = True
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError($"{InfoLabel}- displaying export option operation failed.|{ex.Message}", False, False, True)

            Finally
                ' Runs on every path, including after an exception.
                If oExportForm IsNot Nothing Then
                    oExportForm.Dispose()
                End If
                oExportForm = Nothing

            End Try

        End Function

    End Class

End Module
