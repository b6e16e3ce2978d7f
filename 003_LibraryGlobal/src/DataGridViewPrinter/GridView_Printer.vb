Imports System.Drawing.Printing

Namespace DataGridViewPrinter

	''' <summary>
	''' Prints or previews a DataGridView in pages, with the settings chosen in
	''' GridViewPrinterOptionsDialog (title and its font, data font, columns, rows, centring, row
	''' colours). The pages are drawn on the dialog's ThePrintDocument: its PrintPage handler calls
	''' GridViewMgnt.MyDataGridViewPrinter.DrawDataGridView, so that field must hold this printer
	''' while Print or PrintPreview runs (GridViewMgnt.PrintTheGrid and PrintPreviewTheGrid do so).
	''' </summary>
	Public Class GridView_Printer

		Private Const InfoLabel As String = "DataGridPrinter"
		''' <summary>Space between the text and the cell border, in hundredths of an inch.</summary>
		Private Const cCellPadding As Single = 4
		''' <summary>Page margins used when the printer's own settings cannot be read.</summary>
		Private Const cDefaultMargin As Single = 50

		Public Property logActivity As Boolean = False

		' settings read from the options dialog by setupThePrinting
		Private theDialog As GridViewPrinterOptionsDialog = Nothing
		Private WithEvents thePrintDocument As PrintDocument = Nothing
		Private theGrid As DataGridView = Nothing
		Private printTitle As String = Nothing
		Private titleFont As Font = Nothing
		Private titleColor As Color = Color.Black
		Private dataFont As Font = Nothing
		Private headerFont As Font = Nothing
		Private dataColor As Color = Color.Black
		Private centerOnPage As Boolean = True
		Private printRowColors As Boolean = True
		Private ReadOnly printedColumns As New List(Of DataGridViewColumn)
		Private ReadOnly printedRows As New List(Of DataGridViewRow)

		' position in the print job, set back to the start by BeginPrint
		Private nextRowIndex As Integer = 0
		Private pageNumber As Integer = 0

		Public Sub New(ByVal traceActivity As Boolean)
			logActivity = traceActivity
		End Sub

		Private Sub logIt(ByVal theInformation As String)
			Try
				If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
			Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Sub

		''' <summary>
		''' Shows the options dialog for the grid and keeps the chosen settings.
		''' </summary>
		''' <param name="grid">grid to print</param>
		''' <param name="title">title proposed in the dialog</param>
		''' <param name="exportUnvisible">also offer the hidden columns and print the hidden rows</param>
		''' <returns>False when the dialog is cancelled, no column is chosen or the grid is missing</returns>
		Public Function setupThePrinting(ByVal grid As DataGridView, ByVal title As String, ByVal exportUnvisible As Boolean) As Boolean
			Dim theAnswer As Boolean = False
			Try
				If grid Is Nothing Then Exit Try
				ReleaseDialog()
				theGrid = grid

				' Columns offered in the dialog, in their display order; the dialog lists their
				' header texts in the same order, so a checked index is an index in this list.
				Dim candidateColumns As New List(Of DataGridViewColumn)
				For Each theColumn As DataGridViewColumn In grid.Columns
					If theColumn.Visible OrElse exportUnvisible Then candidateColumns.Add(theColumn)
				Next
				candidateColumns.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
				Dim columnNames As New List(Of String)
				For Each theColumn As DataGridViewColumn In candidateColumns
					columnNames.Add(If(Len(theColumn.HeaderText) > 0, theColumn.HeaderText, theColumn.Name))
				Next

				theDialog = New GridViewPrinterOptionsDialog(title, columnNames, True, logActivity)
				If theDialog.ShowDialog() <> DialogResult.OK Then
					logIt("Printing cancelled: " & title)
					Exit Try
				End If

				printedColumns.Clear()
				For Each checkedIndex As Integer In theDialog.chklst.CheckedIndices
					printedColumns.Add(candidateColumns(checkedIndex))
				Next
				If printedColumns.Count = 0 Then Exit Try

				printedRows.Clear()
				If theDialog.PrintAllRows Then
					For Each theRow As DataGridViewRow In grid.Rows
						If Not theRow.IsNewRow AndAlso (theRow.Visible OrElse exportUnvisible) Then printedRows.Add(theRow)
					Next
				Else
					' A row counts as selected when it is selected itself or holds a selected cell.
					For Each theRow As DataGridViewRow In grid.SelectedRows
						If Not theRow.IsNewRow AndAlso Not printedRows.Contains(theRow) Then printedRows.Add(theRow)
					Next
					For Each theCell As DataGridViewCell In grid.SelectedCells
						Dim theRow As DataGridViewRow = theCell.OwningRow
						If theRow IsNot Nothing AndAlso Not theRow.IsNewRow AndAlso Not printedRows.Contains(theRow) Then printedRows.Add(theRow)
					Next
					printedRows.Sort(Function(a, b) a.Index.CompareTo(b.Index))
				End If

				' The fonts are copied: the dialog releases its own when it is disposed.
				printTitle = theDialog.PrintTitle
				titleFont = CType(theDialog.PrintTitleFont.Clone(), Font)
				titleColor = theDialog.PrintTitleFontColor
				dataFont = CType(theDialog.PrintFont.Clone(), Font)
				headerFont = New Font(dataFont, FontStyle.Bold)
				dataColor = theDialog.PrintFontColor
				centerOnPage = theDialog.PrintCenterReportOnPage
				printRowColors = theDialog.PrintRowColors

				thePrintDocument = theDialog.ThePrintDocument
				thePrintDocument.DocumentName = If(Len(printTitle) > 0, printTitle, title)
				logIt("Printing set up: " & printedColumns.Count & " columns, " & printedRows.Count & " rows")
				theAnswer = True

			Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- setting up the printing operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
			Return theAnswer
		End Function

		''' <summary>
		''' Lets the user choose the printer, then prints the grid.
		''' </summary>
		''' <returns>True when the document was sent to the printer</returns>
		Public Function Print() As Boolean
			Dim theAnswer As Boolean = False
			Try
				Using thePrintDialog As New PrintDialog
					thePrintDialog.Document = thePrintDocument
					thePrintDialog.UseEXDialog = True
					If thePrintDialog.ShowDialog() <> DialogResult.OK Then Exit Try
				End Using
				thePrintDocument.Print()
				theAnswer = True
			Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- printing operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
			Finally
				ReleaseDialog()
			End Try
			Return theAnswer
		End Function

		''' <summary>
		''' Shows the pages in a print preview window, from which they can also be printed.
		''' </summary>
		''' <returns>True when the preview was shown</returns>
		Public Function PrintPreview() As Boolean
			Dim theAnswer As Boolean = False
			Try
				Using thePreview As New PrintPreviewDialog
					thePreview.Document = thePrintDocument
					thePreview.UseAntiAlias = True
					thePreview.Text = thePrintDocument.DocumentName
					thePreview.ShowDialog()
				End Using
				theAnswer = True
			Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- print preview operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
			Finally
				ReleaseDialog()
			End Try
			Return theAnswer
		End Function

		''' <summary>
		''' Disposes the options dialog (its document stays usable: it is not one of the dialog's
		''' components, and the dialog object lives on through the PrintPage handler).
		''' </summary>
		Private Sub ReleaseDialog()
			Try
				If theDialog IsNot Nothing Then
					theDialog.Dispose()
					DirectCast(theDialog, Form).Dispose()
				End If
			Catch ex As Exception
				logIt("Unable to release the printing options dialog: " & ex.Message)
			Finally
				theDialog = Nothing
			End Try
		End Sub

		''' <summary>
		''' Each print job (the preview, then printing from it) starts again from the first row.
		''' </summary>
		Private Sub thePrintDocument_BeginPrint(sender As Object, e As PrintEventArgs) Handles thePrintDocument.BeginPrint
			nextRowIndex = 0
			pageNumber = 0
		End Sub

		''' <summary>
		''' Area of the page inside the margins, in the page units of the printing Graphics
		''' (hundredths of an inch).
		''' </summary>
		Private Function PageArea(ByVal g As Graphics) As RectangleF
			Try
				Dim thePage As PageSettings = thePrintDocument.DefaultPageSettings
				Dim theBounds As Rectangle = thePage.Bounds
				Dim theMargins As Margins = thePage.Margins
				If theBounds.Width > 0 AndAlso theBounds.Height > 0 Then
					Return New RectangleF(theMargins.Left, theMargins.Top,
										  theBounds.Width - theMargins.Left - theMargins.Right,
										  theBounds.Height - theMargins.Top - theMargins.Bottom)
				End If
			Catch ex As Exception
				logIt("Page settings unavailable, default margins used: " & ex.Message)
			End Try
			Dim theClip As RectangleF = g.VisibleClipBounds
			Return RectangleF.Inflate(theClip, -cDefaultMargin, -cDefaultMargin)
		End Function

		''' <summary>
		''' Text shown in a cell, or Nothing for an image.
		''' </summary>
		Private Shared Function CellText(ByVal theCell As DataGridViewCell) As String
			Dim theValue As Object
			Try
				theValue = theCell.FormattedValue
			Catch ex As Exception
				theValue = theCell.Value
			End Try
			If theValue Is Nothing OrElse TypeOf theValue Is Image Then Return Nothing
			Return Convert.ToString(theValue)
		End Function

		Private Shared Function CellFormat(ByVal theAlignment As DataGridViewContentAlignment) As StringFormat
			Dim theFormat As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip) With {.Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center}
			Select Case theAlignment
				Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
					theFormat.Alignment = StringAlignment.Center
				Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
					theFormat.Alignment = StringAlignment.Far
				Case Else
					theFormat.Alignment = StringAlignment.Near
			End Select
			Return theFormat
		End Function

		''' <summary>
		''' Draws the next page: the title (first page only), the column headers, as many rows as
		''' the page holds and the page number. The columns keep the proportions of the grid and
		''' are narrowed together when they are wider than the page.
		''' </summary>
		''' <param name="g">Graphics of the page being printed</param>
		''' <returns>True while rows remain for another page</returns>
		Public Function DrawDataGridView(ByVal g As Graphics) As Boolean
			Dim morePages As Boolean = False
			Try
				If g Is Nothing OrElse printedColumns.Count = 0 Then Exit Try
				Dim thePage As RectangleF = PageArea(g)
				pageNumber += 1

				' Column widths: grid pixels (96 per inch) to hundredths of an inch, scaled down to
				' the page width when needed.
				Dim widths(printedColumns.Count - 1) As Single
				Dim tableWidth As Single = 0
				For i As Integer = 0 To printedColumns.Count - 1
					widths(i) = Math.Max(printedColumns(i).Width, 10) * 100.0F / 96.0F
					tableWidth += widths(i)
				Next
				If tableWidth > thePage.Width Then
					Dim theScale As Single = thePage.Width / tableWidth
					For i As Integer = 0 To widths.Length - 1
						widths(i) *= theScale
					Next
					tableWidth = thePage.Width
				End If
				Dim tableLeft As Single = thePage.Left
				If centerOnPage Then tableLeft += (thePage.Width - tableWidth) / 2

				Dim footerHeight As Single = dataFont.GetHeight(g) + cCellPadding
				Dim pageBottom As Single = thePage.Bottom - footerHeight
				Dim y As Single = thePage.Top

				Using gridPen As New Pen(Color.Gray, 1), dataBrush As New SolidBrush(dataColor)
					' title, on the first page only
					If pageNumber = 1 AndAlso Len(printTitle) > 0 Then
						Using titleBrush As New SolidBrush(titleColor), titleFormat As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Center}
							Dim titleSize As SizeF = g.MeasureString(printTitle, titleFont, CInt(thePage.Width), titleFormat)
							g.DrawString(printTitle, titleFont, titleBrush, New RectangleF(thePage.Left, y, thePage.Width, titleSize.Height), titleFormat)
							y += titleSize.Height + titleFont.GetHeight(g) / 2
						End Using
					End If

					' column headers, on every page
					Dim headerHeight As Single = headerFont.GetHeight(g) + 2 * cCellPadding
					Dim x As Single = tableLeft
					For i As Integer = 0 To printedColumns.Count - 1
						Dim theCell As New RectangleF(x, y, widths(i), headerHeight)
						g.FillRectangle(Brushes.LightGray, theCell)
						g.DrawRectangle(gridPen, theCell.X, theCell.Y, theCell.Width, theCell.Height)
						Dim theHeader As String = If(Len(printedColumns(i).HeaderText) > 0, printedColumns(i).HeaderText, printedColumns(i).Name)
						Using theFormat As StringFormat = CellFormat(DataGridViewContentAlignment.MiddleCenter)
							g.DrawString(theHeader, headerFont, dataBrush, RectangleF.Inflate(theCell, -cCellPadding, 0), theFormat)
						End Using
						x += widths(i)
					Next
					y += headerHeight

					' rows; a page always takes at least one row so that printing moves on
					Dim rowHeight As Single = dataFont.GetHeight(g) + 2 * cCellPadding
					Dim rowsOnPage As Integer = 0
					While nextRowIndex < printedRows.Count
						If y + rowHeight > pageBottom AndAlso rowsOnPage > 0 Then Exit While
						Dim theRow As DataGridViewRow = printedRows(nextRowIndex)
						x = tableLeft
						For i As Integer = 0 To printedColumns.Count - 1
							Dim theBox As New RectangleF(x, y, widths(i), rowHeight)
							Dim theGridCell As DataGridViewCell = theRow.Cells(printedColumns(i).Index)
							Dim theStyle As DataGridViewCellStyle = theGridCell.InheritedStyle
							If printRowColors AndAlso Not theStyle.BackColor.IsEmpty AndAlso theStyle.BackColor.ToArgb <> Color.White.ToArgb Then
								Using backBrush As New SolidBrush(theStyle.BackColor)
									g.FillRectangle(backBrush, theBox)
								End Using
							End If
							g.DrawRectangle(gridPen, theBox.X, theBox.Y, theBox.Width, theBox.Height)
							Dim theText As String = CellText(theGridCell)
							If Len(theText) > 0 Then
								Using theFormat As StringFormat = CellFormat(theStyle.Alignment)
									g.DrawString(theText, dataFont, dataBrush, RectangleF.Inflate(theBox, -cCellPadding, 0), theFormat)
								End Using
							End If
							x += widths(i)
						Next
						y += rowHeight
						rowsOnPage += 1
						nextRowIndex += 1
					End While

					' page number
					Using footerFormat As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Center}
						g.DrawString(CStr(pageNumber), dataFont, dataBrush, New RectangleF(thePage.Left, thePage.Bottom - footerHeight, thePage.Width, footerHeight), footerFormat)
					End Using
				End Using

				morePages = nextRowIndex < printedRows.Count
			Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- drawing grid page operation failed: " & pageNumber & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
			Return morePages
		End Function

	End Class

End Namespace
