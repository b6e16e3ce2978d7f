' Runs a week-view calendar form with a row of day buttons dated around a chosen date, a
' scrollable grid of hour rows with seven day cells each, and a month calendar that drives which
' week is shown. Double-clicking a day cell adds a draggable activity panel with a text box and a
' delete button. When a drag is released, the panel snaps to the nearest cell edge stored in
' GridCalendarPoint, which BuildGridLocation refills whenever a row is built, resized or scrolled.
' Settings live in control Tags: day buttons carry "weekendStart]|[weekendEnd]|[dayOfWeek",
' TableWeekDay carries the weekend's start and end columns, and menu items carry work hours and
' colours. Load sets those Tags before SetBackColorWeekEnd, SetWeekDayDate and BuildHourView read
' them, and every hour-view rebuild disposes all children of PanelCalendarWeek, activity panels
' included.
Imports System.ComponentModel
Imports System.Diagnostics.EventLog

Public Class CalendarDialog

#Region " Dialog Properties "

    ' *******************************************************************
    '           Dialog window properties
    '           WeekCal.vb
    ' *******************************************************************

#Region " Log Option Activity "
    '       Enables/disables logging of Process task
    '       Can Enable/Disable with Global Variable

    Private _logActivity As Boolean = True
    ''' <summary>
    ''' Gates logIt. The constructor overwrites it from traceActivity, so the True default only
    ''' lasts until construction ends.
    ''' </summary>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal Value As Boolean)
            _logActivity = Value
        End Set
    End Property

#End Region

#Region " Add Title Info "
    '       Adds Window's Tag and Label names to Title with Help window
    '       Can Enable/Disable with Global Variable

    ' Control if title's Window context info is printed when ?? key is pressed
    Private _addTitleInfo As Boolean = False

    ''' <summary>
    ''' Passed to CheckDisplayLanguageKeyPress on every key release of the form.
    ''' </summary>
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal Value As Boolean)
            _addTitleInfo = Value
        End Set
    End Property

#End Region

#End Region

    ''' <summary>
    ''' Label passed with each entry that logIt writes.
    ''' </summary>
    Private Const InfoLabel As String = "WeekDlg"

    ' *******************************************************************
    '         Subroutine to log information.
    '         toolbox.vb
    ' *******************************************************************

    Private Sub logIt(ByVal theInformation As String)
        ' Writes only while logActivity is True. A failure inside WriteTheLog is reported through
        ' AddError with the text appended, and is not raised to the caller.
        Try
            If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)

        Catch ex As Exception
            AddError("WeekDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' *******************************************************************
    '         Dialog constructor class.
    '         WeekCal.vb
    ' *******************************************************************

    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' This call is required by the Window Form
        Try
            InitializeComponent()
            ' Replaces the field's True default, so logging stays off unless the caller passes
            ' traceActivity.
            logActivity = traceActivity
            ' GetObjectForm runs only when forceLabels is set. Its failure is logged rather than
            ' raised, and ReadLabelWindow still runs afterwards.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' This call is required by the System.ComponentModel  necessary for the IContainer interface
                '       Load specific Windows information
                If Not GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            ' Runs on every construction, whether or not the forced load succeeded.
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

        Catch ex As Exception
            ' Any exception from InitializeComponent or label loading is reported and swallowed,
            ' so the form object is still returned, possibly half set up.
            AddError("WeekDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    ''' <summary>
    ''' Day button that opened the day context menu. It is set when the menu opens, read by the
    ''' first-day and weekend menu handlers, and stays set after the menu closes.
    ''' </summary>
    Private tmpButtonDay As Button = Nothing

    ' *******************************************************************
    '           Subroutine Dialog initialization values.
    '           WeekCal.vb
    ' *******************************************************************

    Private defaultColor As Color = Color.Transparent

    ''' <summary>
    ''' Snap grid. Row r is hour row r; column 0 is that row panel's top-left, and columns 1 onward
    ''' hold the x of each day column's right edge at the row's top. BuildHourView sizes it,
    ''' BuildGridLocation fills one row, and NearMagneticValue reads it.
    ''' </summary>
    Private GridCalendarPoint(,) As Point
    ''' <summary>
    ''' Day label last double-clicked.
    ''' </summary>
    Private TmpLabel As Label = Nothing

    ''' <summary>
    ''' Activity text box that currently has focus; it is cleared when focus leaves or Escape is
    ''' pressed.
    ''' </summary>
    Private TmpTxt As TextBox = Nothing

    ''' <summary>
    ''' Hour-row layout panel that holds the last double-clicked day label.
    ''' </summary>
    Private TmpPanel As TableLayoutPanel = Nothing

#Region " Window Management Controls Events "

    ''' <summary>
    ''' Matches by exact type name, so only TableLayoutPanel children (the hour rows) are refreshed;
    ''' hour labels and activity panels are skipped.
    ''' </summary>
    Private Sub SetGridLocation()
        Try
            ' Make init
            For Each theChildControl As Control In PanelCalendarWeek.Controls
                Select Case theChildControl.GetType.ToString
                    Case "System.Windows.Forms.TableLayoutPanel"
                        BuildGridLocation(theChildControl)
                End Select
            Next

        Catch ex As Exception
            AddError("WeekDlg- setting Layout grid location operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' The panel's Tag, its hour as set by BuildHourView, is used directly as the grid row. Each
    ''' column edge adds that column's percent share of the panel width to a running x. Example:
    ''' Left 50, Width 700 and 14.29% columns give CInt(100.03) = 100 per column, so the points are
    ''' x 50, 150, 250 and so on, all at the panel's Top.
    ''' </summary>
    Private Sub BuildGridLocation(ByVal thePanel As TableLayoutPanel)
        Dim li As Integer = 0
        Try
            If thePanel Is Nothing Then Exit Sub
            Dim iWidth As Integer = thePanel.Left
            ' A Tag outside the array's first dimension throws, and the failure is reported with
            ' the row number.
            li = CType(thePanel.Tag, Integer)
            GridCalendarPoint(li, 0) = New Point(thePanel.Left, thePanel.Top)
            For i As Integer = 0 To thePanel.ColumnCount - 1
                iWidth += CInt(thePanel.Width * (thePanel.ColumnStyles(i).Width / 100))
                GridCalendarPoint(li, i + 1) = New Point(iWidth, thePanel.Top)
            Next

        Catch ex As Exception
            AddError("WeekDlg- building Layout grid location operation failed: " & li & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' Snaps a point to the grid: X to a day-column edge read from row 1, Y to a row top read from
    ''' column 0. For each axis it walks the edges in order and stops at the first edge beyond the
    ''' value. It takes the previous edge instead when the value lies no more than half the gap past
    ''' that edge.
    ''' </summary>
    Private Function NearMagneticValue(ByVal xValue As Integer, ByVal yValue As Integer) As Point
        ' Preset to the input point. If the grid is not built yet and the bounds lookup throws,
        ' the caller gets its own point back.
        NearMagneticValue = New Point(xValue, yValue)
        Try
            Dim iStart As Integer = -1
            For i As Integer = GridCalendarPoint.GetLowerBound(1) To GridCalendarPoint.GetUpperBound(1)
                NearMagneticValue.X = GridCalendarPoint(1, i).X
                If xValue < GridCalendarPoint(1, i).X Then
                    ' Example with edges 50, 150 and 250. An x of 190 stops at 250, and since 190
                    ' <= 150 + Int(100 / 2) = 200, X becomes 150. An x of 210 keeps 250. An x of
                    ' 30 keeps 50 because there is no previous edge. An x past 250 ends on the
                    ' last edge, 250.
                    If iStart <> -1 AndAlso xValue <= iStart + Int((NearMagneticValue.X - iStart) / 2) Then
                        NearMagneticValue.X = iStart
                    End If
                    Exit For
                End If
                iStart = NearMagneticValue.X
            Next

            iStart = -1
            ' Same walk over the row tops, using column 0 of every row.
            For i As Integer = GridCalendarPoint.GetLowerBound(0) To GridCalendarPoint.GetUpperBound(0)
                NearMagneticValue.Y = GridCalendarPoint(i, 0).Y
                If yValue < GridCalendarPoint(i, 0).Y Then
                    If iStart <> -1 AndAlso yValue <= iStart + Int((NearMagneticValue.Y - iStart) / 2) Then
                        NearMagneticValue.Y = iStart
                    End If
                    Exit For
                End If
                iStart = NearMagneticValue.Y
            Next

        Catch ex As Exception
            AddError("WeekDlg- setting magnetic location mouse move operation failed: (" & xValue & "," & yValue & ")|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Together with the GotFocus handler, this keeps TmpTxt pointing only at the activity text box
    ''' that has focus right now.
    ''' </summary>
    Private Sub TmpTxt_LostFocusManager(ByVal sender As Object, ByVal e As EventArgs)
        Try
            TmpTxt = Nothing

        Catch ex As Exception
            AddError("WeekDlg- txt lost focus event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpTxt_GotFocusManager(ByVal sender As Object, ByVal e As EventArgs)
        Try
            TmpTxt = CType(sender, TextBox)

        Catch ex As Exception
            AddError("WeekDlg- txt got focus event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpTxt_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Shows the text box's current text in a message box.
            MsgBox("Double click" & vbCrLf & CType(sender, TextBox).Text)

        Catch ex As Exception
            AddError("WeekDlg- txt mouse double click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpTxt_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' Escape only forgets the tracked box; focus and the text stay as they are.
            If e.KeyCode = Keys.Escape Then TmpTxt = Nothing

        Catch ex As Exception
            AddError("WeekDlg- txt keydown event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' The grab point, relative to the panel, is kept in the panel's own Tag. A press with any
    ''' other button clears it, so MouseMove will not drag.
    ''' </summary>
    Private Sub TmpPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            CType(sender, Panel).Tag = Nothing

            ' Check which mouse button is pressed?
            If e.Button = MouseButtons.Left Then
                ' Set the coordinates of the cursor.
                CType(sender, Panel).Tag = e.Location
            End If

        Catch ex As Exception
            AddError("WeekDlg- panel mouse down click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Set the Cursor to the original shape.
            Dim sPanel As Panel = CType(sender, Panel)
            ' Check if left mouse button is clicked.
            If e.Button = MouseButtons.Left Then
                sPanel.Cursor = Cursors.Default
                ' The snap is applied to the panel's top-left corner. The Tag keeps its grab
                ' point, but MouseMove also requires the left button, so moving without it does
                ' not drag.
                sPanel.Location = NearMagneticValue(sPanel.Location.X, sPanel.Location.Y)

            End If

        Catch ex As Exception
            AddError("WeekDlg- panel mouse up click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim sPanel As Panel = CType(sender, Panel)
            ' If the Tag is different to null then the mousedown event has fired 
            ' previously and this subroutine will move the panel.
            If sPanel.Tag IsNot Nothing Then
                Dim iPoint As Point = CType(sPanel.Tag, Point)

                ' check which mouse button is pressed
                If e.Button = MouseButtons.Left Then
                    sPanel.Cursor = Cursors.NoMove2D

                    ' Mouse coordinates are relative to the panel, so adding the pointer's offset
                    ' from the grab point keeps the same spot under the cursor. Example: grab at
                    ' (10,5), panel at (200,100) and pointer now at (25,5) move the panel to
                    ' (215,100).
                    sPanel.Left = sPanel.Location.X + e.X - iPoint.X
                    sPanel.Top = sPanel.Location.Y + e.Y - iPoint.Y
                    ' Keeps the panel from going left of the first row's content, which starts
                    ' right of the hour labels. Top has no such bound.
                    If sPanel.Left < GridCalendarPoint(0, 0).X Then sPanel.Left = GridCalendarPoint(0, 0).X

                End If
            End If

        Catch ex As Exception
            AddError("WeekDlg- panel mouse move click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TmpPanel_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            MsgBox("Double click Panel")

        Catch ex As Exception
            AddError("WeekDlg- panel mouse double click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub TmpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Remove Deleting button panel
            Dim iPnl As Panel = CType(CType(sender, Button).Parent, Panel)
            If DialogTrueFalse("Confirmez-vous la suppression ?", Nothing) Then iPnl.Dispose()

        Catch ex As Exception
            AddError("WeekDlg- button click event operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub HourContent_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Row panels are anchored left and right, so resizing PanelCalendarWeek resizes them;
            ' this keeps their grid row current.
            BuildGridLocation(CType(sender, TableLayoutPanel))

        Catch ex As Exception
            AddError("WeekDlg- resizing Layout operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub theDay_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Builds an activity over the double-clicked cell. The row's grid is rebuilt first so
            ' the snap uses current positions. The new panel then gets drag handlers, a delete
            ' button and a text box that takes focus.
            TmpLabel = CType(sender, Label)
            ' Rebuild grid to display the grid location
            TmpPanel = CType(TmpLabel.Parent, TableLayoutPanel)
            BuildGridLocation(TmpPanel)

            Dim iPanel As New Panel
            iPanel.BackColor = Color.Blue
            iPanel.BorderStyle = BorderStyle.FixedSingle
            ' The label's Left is relative to its row panel, so the row's Left is added to get a
            ' position inside PanelCalendarWeek before snapping.
            iPanel.Location = NearMagneticValue(TmpLabel.Left + TmpLabel.Parent.Left, TmpLabel.Parent.Top)
            iPanel.Size = New Size(TmpLabel.Width, TmpLabel.Height)
            ' Added to PanelCalendarWeek rather than to the row, so it can be dragged across rows.
            ' BuildHourView disposes it with everything else on a rebuild.
            PanelCalendarWeek.Controls.Add(iPanel)
            AddHandler iPanel.MouseDown, AddressOf TmpPanel_MouseDown
            AddHandler iPanel.MouseUp, AddressOf TmpPanel_MouseUp
            AddHandler iPanel.MouseMove, AddressOf TmpPanel_MouseMove
            AddHandler iPanel.MouseDoubleClick, AddressOf TmpPanel_MouseDoubleClick

            Dim cmdPanel As New Button
            If cmdPanel IsNot Nothing Then
                ' Banner button
                iPanel.Controls.Add(cmdPanel)
                cmdPanel.Text = ""
                cmdPanel.BackColor = Color.Red
                cmdPanel.FlatStyle = FlatStyle.Popup
                cmdPanel.Cursor = Cursors.Hand
                cmdPanel.Width = 10
                cmdPanel.Height = 5
                cmdPanel.Top = 0
                ' Placed at the top-right corner; the right/top anchor keeps it there if the panel
                ' is resized.
                cmdPanel.Left = iPanel.Width - cmdPanel.Width
                cmdPanel.Anchor = AnchorStyles.Right Or AnchorStyles.Top
                ToolTipLanguage.SetToolTip(cmdPanel, "Supprime l'activité")
                AddHandler cmdPanel.Click, AddressOf TmpButton_Click

            End If

            Dim txtPanel As New TextBox
            If txtPanel IsNot Nothing Then
                ' Activity text box
                iPanel.Controls.Add(txtPanel)
                ' set font size
                txtPanel.Font = New Font(txtPanel.Font.Name, 7)
                ' Configure multiline textbox
                txtPanel.Multiline = True
                txtPanel.ScrollBars = ScrollBars.Vertical
                txtPanel.BorderStyle = BorderStyle.None
                ' Starts just below the 5-pixel-high delete button and fills the rest of the
                ' panel; the four-side anchor keeps it filling the panel.
                txtPanel.Top = 5
                txtPanel.Left = 0
                txtPanel.Width = iPanel.Width
                txtPanel.Height = iPanel.Height - txtPanel.Top
                txtPanel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

                iPanel.Show()
                ' Brings the panel in front of the row panels, which were added to the same
                ' container earlier.
                iPanel.BringToFront()
                txtPanel.Focus()
                txtPanel.SelectAll()

                AddHandler txtPanel.PreviewKeyDown, AddressOf TmpTxt_PreviewKeyDown
                AddHandler txtPanel.MouseDoubleClick, AddressOf TmpTxt_MouseDoubleClick
                AddHandler txtPanel.LostFocus, AddressOf TmpTxt_LostFocusManager
                AddHandler txtPanel.GotFocus, AddressOf TmpTxt_GotFocusManager

            End If

        Catch ex As Exception
            AddError("WeekDlg- clicking label content to edit it operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

#End Region

#Region " Calendar Management Method "

    ''' <summary>
    ''' Dates the day buttons around one date. It finds the column whose button has the date's
    ''' DayOfWeek in its third Tag field, gives that column the date, later columns the following
    ''' days and earlier columns the preceding ones. Dates are kept as each button's tooltip text,
    ''' which later code parses back as the week's dates.
    ''' </summary>
    Private Sub SetWeekDayDate(ByVal theDayDate As Date)
        Try
            Dim iDayDate As Date = theDayDate
            Dim iBtn As Button = Nothing
            Dim iPos As Integer = 0
            Dim iNeg As Integer = 0
            LabelWeekInfo.Tag = iDayDate
            ' Used only when no button's Tag matches. In that case iNeg also ends at the last
            ' column index.
            Dim iNewPos As Integer = theDayDate.DayOfWeek

            ' Find day
            For i As Integer = 0 To TableWeekDay.ColumnCount - 1
                iNeg = i
                iBtn = CType(TableWeekDay.GetControlFromPosition(i, 0), Button)
                If iBtn IsNot Nothing Then
                    ' The button's Tag must have three "]|["-separated parts, with the third a
                    ' DayOfWeek number.
                    If theDayDate.DayOfWeek = CType(Split(iBtn.Tag.ToString, "]|[")(2), Integer) Then
                        iNewPos = i
                        Exit For
                    End If
                End If
            Next

            ' Set All
            For i As Integer = 0 To TableWeekDay.ColumnCount - 1
                iBtn = CType(TableWeekDay.GetControlFromPosition(i, 0), Button)
                iBtn.FlatAppearance.BorderSize = 0

                ' Example with columns ordered Monday to Sunday and a Wednesday date: Wednesday is
                ' column 2, so iNeg starts at 2. Column 0 gets the date minus 2 (Monday), column 1
                ' the date minus 1, and columns 3 to 6 get plus 1 to plus 4.
                Select Case i
                    Case iNewPos
                        iDayDate = theDayDate

                    Case Is > iNewPos
                        iPos = iPos + 1
                        iDayDate = theDayDate.AddDays(iPos)

                    Case Is < iNewPos
                        iDayDate = theDayDate.AddDays(-iNeg)
                        iNeg = iNeg - 1
                End Select

                ToolTipLanguage.SetToolTip(iBtn, iDayDate.ToLongDateString)
                ' Only today's button gets a 1-pixel border; every border was reset to 0 just
                ' above.
                If iDayDate.ToShortDateString() = Now.ToShortDateString Then iBtn.FlatAppearance.BorderSize = 1
            Next

            ' The first and last dates are read back from the tooltips just written.
            Dim iFirstDate As Date = CType(ToolTipLanguage.GetToolTip(CType(TableWeekDay.GetControlFromPosition(0, 0), Button)), Date)
            Dim iLastDate As Date = CType(ToolTipLanguage.GetToolTip(CType(TableWeekDay.GetControlFromPosition(TableWeekDay.ColumnCount - 1, 0), Button)), Date)

            ' Shows the first day number, then the last date's month-day pattern and year. A week
            ' spanning two months therefore names only the later month.
            LabelWeekInfo.Text = iFirstDate.Day & " - " & iLastDate.ToString("m") & " " & iLastDate.Year

            ' Going back 7 days and then forward 14 gives the previous-week and next-week ranges
            ' shown as the arrow buttons' tooltips.
            iFirstDate = iFirstDate.AddDays(-7)
            iLastDate = iLastDate.AddDays(-7)

            ToolTipLanguage.SetToolTip(ButtonWeekPrevious, iFirstDate.Day & " - " & iLastDate.ToString("m") & " " & iLastDate.Year)

            iFirstDate = iFirstDate.AddDays(14)
            iLastDate = iLastDate.AddDays(14)

            ToolTipLanguage.SetToolTip(ButtonWeekNext, iFirstDate.Day & " - " & iLastDate.ToString("m") & " " & iLastDate.Year)

        Catch ex As Exception
            AddError("WeekDlg- setting weekday date operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' Colours the weekend day buttons. TableWeekDay.Tag holds the start and end column indices;
    ''' columns from start through end get newColor and the rest get defaultColor. The colour is
    ''' also stored in MenuDayColorWeekEnd.Tag. Returns True unless an exception was reported.
    ''' </summary>
    Private Function SetBackColorWeekEnd(ByVal newColor As Color) As Boolean
        SetBackColorWeekEnd = False
        Try
            Dim iState As Boolean = False
            MenuDayColorWeekEnd.Tag = newColor

            ' Defaults to start 6 and end 0, a weekend that wraps past the last column.
            If TableWeekDay.Tag Is Nothing Then TableWeekDay.Tag = "6]|[0"
            ' Look week End Start and End
            For i As Integer = 0 To TableWeekDay.ColumnCount - 1
                Dim iBtn As Control = TableWeekDay.GetControlFromPosition(i, 0)
                If iBtn IsNot Nothing Then
                    ' iState turns on at the start column and turns off only after the end column
                    ' has been coloured.
                    If i = CType(Split(TableWeekDay.Tag.ToString, "]|[")(0), Integer) Then iState = True

                    If iState Then
                        iBtn.BackColor = newColor
                    Else
                        iBtn.BackColor = defaultColor
                    End If
                    If CType(Split(TableWeekDay.Tag.ToString, "]|[")(1), Integer) = i Then iState = False
                End If
            Next

            ' If iState is still on after the last column, the range wraps, and colouring resumes
            ' from column 0 through the end column. Example with "6]|[0": column 6 is coloured in
            ' the first pass and column 0 in this one.
            If iState Then
                ' Set First days of Week as Week-End
                For i As Integer = 0 To CType(Split(TableWeekDay.Tag.ToString, "]|[")(1), Integer)

                    Dim iBtn As Control = TableWeekDay.GetControlFromPosition(i, 0)
                    If iBtn IsNot Nothing Then
                        iBtn.BackColor = newColor
                        If CType(Split(TableWeekDay.Tag.ToString, "]|[")(0), Integer) = i Then Exit For
                    End If
                Next
            End If

            SetBackColorWeekEnd = True

        Catch ex As Exception
            AddError("WeekDlg- setting background weekend color operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Function

    ''' <summary>
    ''' Recolours hour labels and row panels by their Tag: inside the inclusive range startWork to
    ''' endWork, or outside it when workOut is True. Activity panels fail the type-name filter and
    ''' are left alone. Labels carry their row index and panels their hour; these agree because
    ''' every hour view here starts at hour 0. Returns False when PanelCalendarWeek has no children.
    ''' </summary>
    Private Function SetActivityColor(ByVal theColor As Color, ByVal startWork As Integer, ByVal endWork As Integer, Optional ByVal workOut As Boolean = False) As Boolean
        SetActivityColor = False
        Try
            If PanelCalendarWeek.Controls.Count > 0 Then
                For Each theChildControl As Control In PanelCalendarWeek.Controls
                    If theChildControl.Tag IsNot Nothing Then
                        Select Case theChildControl.GetType.ToString
                            Case "System.Windows.Forms.Label", "System.Windows.Forms.TableLayoutPanel"
                                If Not workOut Then
                                    ' Work Hour Content ---
                                    If CType(theChildControl.Tag, Integer) >= startWork And CType(theChildControl.Tag, Integer) <= endWork Then
                                        theChildControl.BackColor = theColor
                                    End If

                                Else
                                    ' Out of Work Hour Content ---
                                    If CType(theChildControl.Tag, Integer) < startWork Or CType(theChildControl.Tag, Integer) > endWork Then
                                        theChildControl.BackColor = theColor
                                    End If
                                End If

                        End Select
                    End If
                Next
                SetActivityColor = True

            End If

        Catch ex As Exception
            AddError("WeekDlg- setting activity color operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the hour grid from scratch. It creates one hour label and one seven-column row
    ''' panel per hour from startDay to endDay. Each row is two heightHour tall and coloured by
    ''' whether its hour falls within startWork to endWork. Returns True only when every row was
    ''' built without an exception.
    ''' </summary>
    Private Function BuildHourView(Optional ByVal startWork As Integer = 7, Optional ByVal endWork As Integer = 19, Optional ByVal startDay As Integer = 0, Optional ByVal endDay As Integer = 23, Optional ByVal widthHour As Integer = 50, Optional ByVal heightHour As Integer = 25) As Boolean
        BuildHourView = False
        Dim posHour As Control = Nothing
        Try
            ' set start/end day
            If startDay > endDay Then
                endDay = startDay
                startDay = endDay
            ElseIf startDay = endDay Then
                ' When start and end are equal, the range widens to three hours; for example, 5 to
                ' 5 becomes 5 to 7.
                endDay = endDay + 2
            End If

            ' clean up if any controls exist
            For iCtl As Integer = PanelCalendarWeek.Controls.Count - 1 To 0 Step -1
                ' Disposing removes a control from the collection, hence the backward walk.
                ' Existing activity panels are disposed here too, so any rebuild drops them.
                PanelCalendarWeek.Controls(iCtl).Dispose()
            Next
            ' Hidden while the rows are added; the Finally block shows it again even after a
            ' failure.
            PanelCalendarWeek.Visible = False
            Dim topPos As Integer = 0
            Dim gridLi As Integer = 0

            ' Rows run 0 to endDay - startDay and columns 0 to TableWeekDay.ColumnCount. Each row
            ' panel writes columns 1 to 7, so TableWeekDay needs at least seven columns.
            ReDim GridCalendarPoint(endDay - startDay, TableWeekDay.ColumnCount)

            ' draw only needed hour
            For i As Integer = startDay To endDay
                ' create hour label
                Dim cHour As New Label
                If cHour IsNot Nothing Then
                    ' init
                    cHour.ContextMenuStrip = MenuContextHour
                    ' Row index that SetActivityColor compares against the work hours.
                    cHour.Tag = gridLi
                    cHour.BorderStyle = BorderStyle.FixedSingle
                    cHour.Font = New Font(cHour.Font.Name, 9, FontStyle.Bold)

                    ' set hour text
                    cHour.Text = Format(i, "00") & ":00"
                    cHour.TextAlign = ContentAlignment.MiddleCenter

                    ' Add hour container to view
                    PanelCalendarWeek.Controls.Add(cHour)
                    ' Define container hour location/size
                    cHour.Location = New Point(0, topPos)
                    ' Each row is twice heightHour high: 50 pixels with the default 25.
                    cHour.Size = New Size(widthHour, heightHour * 2)

                    ' Set hour color
                    Select Case i
                        Case Is < startWork ' Out of work hour
                            cHour.BackColor = MenuHourColorOut.Tag
                        Case Is > endWork  ' Out of work hour
                            cHour.BackColor = MenuHourColorOut.Tag
                        Case Else ' In work hour
                            ' The row scrolled into view afterwards is the one whose hour equals
                            ' endWork - startWork, and only if that hour is a work hour. With 7
                            ' and 19 that is 12:00; with 10 and 14 the value is 4, so no row is
                            ' chosen.
                            If i = endWork - startWork Then posHour = cHour
                            cHour.BackColor = MenuHourColorIn.Tag
                    End Select

                    ' Create childcontrol to welcome Day activity
                    Dim cContent As New TableLayoutPanel
                    If cContent IsNot Nothing Then
                        ' The hour is the Tag, read as the grid row by BuildGridLocation and as
                        ' the hour by SetActivityColor.
                        cContent.Tag = i
                        cContent.BackColor = cHour.BackColor
                        cContent.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
                        cContent.ColumnCount = 7
                        cContent.RowCount = 1

                        ' Set Vertical Layout only on row 0
                        cContent.RowStyles.Add(New RowStyle())
                        cContent.RowStyles(0).SizeType = SizeType.Percent
                        cContent.RowStyles(0).Height = 100

                        cContent.Location = New Point(cHour.Width, cHour.Top)
                        ' Fills the width right of the hour label. With the left/right anchor its
                        ' width follows PanelCalendarWeek, and SizeChanged then rebuilds its grid
                        ' row.
                        cContent.Size = New Size(PanelCalendarWeek.Width - cHour.Width, cHour.Height)
                        PanelCalendarWeek.Controls.Add(cContent)
                        cContent.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
                        AddHandler cContent.SizeChanged, AddressOf HourContent_SizeChanged

                        ' Draw only 7 days
                        For ii As Integer = 0 To cContent.ColumnCount - 1
                            Dim cDay As New Label
                            If cDay IsNot Nothing Then
                                AddHandler cDay.MouseDoubleClick, AddressOf theDay_MouseDoubleClick
                                ' Configure only for multiple rows
                                Dim iStyle As Integer = cContent.ColumnStyles.Add(New ColumnStyle())
                                If iStyle >= 0 Then
                                    cContent.ColumnStyles(iStyle).SizeType = SizeType.Percent
                                    ' About one seventh of the width per column; BuildGridLocation
                                    ' derives the column edges from these percentages.
                                    cContent.ColumnStyles(iStyle).Width = 14.29
                                End If

                                cContent.Controls.Add(cDay)
                                cDay.Dock = DockStyle.Fill
                                cDay.TextAlign = ContentAlignment.TopLeft
                                ' Transparent so the row colour shows through, including after
                                ' SetActivityColor changes it.
                                cDay.BackColor = Color.Transparent
                                ' Set the Grid Location
                                GridCalendarPoint(gridLi, ii + 1) = New Point(cDay.Left, cDay.Width)
                            End If
                        Next
                        ' Computes this row's grid from the final percentage layout, replacing the
                        ' entries written inside the loop.
                        BuildGridLocation(cContent)

                        ' The next row starts right under this one, since each row is exactly one
                        ' hour label high.
                        topPos = topPos + cHour.Height
                        gridLi = gridLi + 1

                    End If
                End If
            Next

            BuildHourView = True

        Catch ex As Exception
            AddError("WeekDlg- building hour view operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            PanelCalendarWeek.Visible = True
            ' posHour stays Nothing when no row matched, and then no scrolling happens.
            If posHour IsNot Nothing Then PanelCalendarWeek.ScrollControlIntoView(posHour)

        End Try
    End Function

#End Region

#Region " Window Form Management Controls Events "

    Private Sub CalendarDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub CalendarDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            ' Call global subroutine to verify and read language save in LabelGlobal
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
            Exit Sub

        Catch ex As Exception
            AddError("WeekDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Sub
        Finally
            ' Runs on both exits, including the Exit Sub inside the Try block, so NotBusy is
            ' always called.
            NotBusy(False, False)

        End Try
    End Sub

    Private Sub CalendarDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' The month calendar starts on today, matching the week set below.
            theMonthCalendar.SetDate(Now)

            ' Set Week Day Month Start Operation ---
            ButtonDay1.Tag = "0]|[0]|[0"
            ' Day button Tags hold a weekend-start flag, a weekend-end flag and a DayOfWeek
            ' number, split on "]|[". ButtonDay6 carries the start flag and ButtonDay7 the end
            ' flag.
            ButtonDay2.Tag = "0]|[0]|[1"
            ButtonDay3.Tag = "0]|[0]|[2"
            ButtonDay4.Tag = "0]|[0]|[3"
            ButtonDay5.Tag = "0]|[0]|[4"
            ButtonDay6.Tag = "1]|[0]|[5"
            ButtonDay7.Tag = "0]|[1]|[6"
            ' Weekend start and end column indices, read by SetBackColorWeekEnd and updated by the
            ' weekend menu items.
            TableWeekDay.Tag = "5]|[6"

            ' Set Work Start Hour
            MenuHourWorkStart.Tag = "7"
            ' Set Work End Hour
            MenuHourWorkEnd.Tag = "19"

            ' Set Week end color
            MenuDayColorWeekEnd.Tag = ButtonDay6.BackColor

            ' Set work hour color
            MenuHourColorIn.Tag = PanelCalendarWeek.BackColor
            ' Set out of  work hour color
            MenuHourColorOut.Tag = ButtonDay6.BackColor

            ' Order matters: all Tags above, including the colour Tags BuildHourView paints rows
            ' with, must be set before these calls read them. SetGridLocation then refreshes the
            ' grid once all rows exist.
            SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
            SetWeekDayDate(Now)
            BuildHourView(7, 19, 0, 23, 50, 25)
            SetGridLocation()

        Catch ex As Exception
            AddError("WeekDlg- loading weekday calendar operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub ContextMenuDay_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MenuContextDay.Opening
        Try
            Dim iMenu As ContextMenuStrip = CType(sender, ContextMenuStrip)
            ' Remembers which day button opened the menu; the menu item handlers act on this
            ' button.
            tmpButtonDay = CType(iMenu.SourceControl, Button)
            ' First day is checked only when the button already sits in column 0.
            If tmpButtonDay.Equals(TableWeekDay.GetControlFromPosition(0, 0)) Then
                MenuDayFirst.Checked = True
            Else
                MenuDayFirst.Checked = False
            End If

            ' Reset checked Days
            MenuDayStartWeekEnd.Checked = False
            MenuDayEndWeekEnd.Checked = False

            ' Get current settings
            If tmpButtonDay.Tag IsNot Nothing Then
                ' Weekend flags are the first two Tag fields, where "1" means set.
                Dim iArray() As String = Split(tmpButtonDay.Tag.ToString, "]|[")
                If iArray(0) = "1" Then MenuDayStartWeekEnd.Checked = True
                If iArray(1) = "1" Then MenuDayEndWeekEnd.Checked = True
            End If

        Catch ex As Exception
            AddError("WeekDlg- opening context menu day operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuDayFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDayFirst.Click
        Try
            ' Rotates the day buttons so the chosen one is in column 0 and the rest keep their
            ' cyclic order. It then re-dates the week, rebuilds the hour view and sets the month
            ' calendar's first day from the button's third Tag field.
            If Not MenuDayFirst.Checked And tmpButtonDay IsNot Nothing Then
                Dim iLow As Integer

                'Get the position of the cell
                Dim pos As TableLayoutPanelCellPosition = TableWeekDay.GetCellPosition(tmpButtonDay)
                iLow = 0

                ' Each pass bubbles the control at iUp leftward, by adjacent swaps, into column
                ' iLow. Example: choosing column 2 of A B C D E F G gives C A B D E F G, then C D
                ' A B E F G, and finally C D E F G A B.
                For iUp As Integer = pos.Column To TableWeekDay.ColumnCount - 1
                    Dim iPos As Integer = iUp - 1
                    Dim iCtrl As Control = TableWeekDay.GetControlFromPosition(iUp, 0)

                    ' Move Lower position
                    While iPos >= iLow
                        Dim jCtrl As Control = TableWeekDay.GetControlFromPosition(iPos, 0)
                        TableWeekDay.SetColumn(iCtrl, iPos)
                        TableWeekDay.SetColumn(jCtrl, iPos + 1)
                        iPos = iPos - 1
                    End While
                    iLow = iLow + 1
                Next
                ' The chosen button keeps its tooltip date and becomes the week's first day; the
                ' buttons moved to the end receive the following days.
                SetWeekDayDate(CType(ToolTipLanguage.GetToolTip(TableWeekDay.GetControlFromPosition(0, 0)), Date))
                BuildHourView(CType(MenuHourWorkStart.Tag, Integer), CType(MenuHourWorkEnd.Tag, Integer), 0, 23, 50, 25)

                ' Set Day number in calendar
                theMonthCalendar.FirstDayOfWeek = CType(CType(Split(tmpButtonDay.Tag.ToString, "]|[")(2), Integer), Windows.Forms.Day)
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting first day week operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub MenuDayStartWeekEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDayStartWeekEnd.Click
        Try
            If tmpButtonDay IsNot Nothing Then
                ' Sets the start flag on the chosen button and keeps its other two fields.
                tmpButtonDay.Tag = "1]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(1) & "]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(2)
                If TableWeekDay.Tag IsNot Nothing Then
                    ' The button at the previous start column loses its start flag.
                    ' TableWeekDay.Tag then records the chosen button's column as the new start,
                    ' and the buttons are repainted, with Indigo used if no colour is stored.
                    Dim jButtonDay As Button = CType(TableWeekDay.GetControlFromPosition(CType(Split(TableWeekDay.Tag.ToString, "]|[")(0), Integer), 0), Button)
                    jButtonDay.Tag = "0]|[" & Split(jButtonDay.Tag.ToString, "]|[")(1) & "]|[" & Split(jButtonDay.Tag.ToString, "]|[")(2)
                    TableWeekDay.Tag = TableWeekDay.GetCellPosition(tmpButtonDay).Column & "]|[" & Split(TableWeekDay.Tag.ToString, "]|[")(1)
                    If MenuDayColorWeekEnd.Tag Is Nothing Then MenuDayColorWeekEnd.Tag = Color.Indigo
                    SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
                End If
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting start day weekend operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuDayEndWeekEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDayEndWeekEnd.Click
        Try
            If tmpButtonDay IsNot Nothing Then
                ' Sets the end flag on the chosen button and keeps its other two fields.
                tmpButtonDay.Tag = Split(tmpButtonDay.Tag.ToString, "]|[")(0) & "]|[1]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(2)
                If TableWeekDay.Tag IsNot Nothing Then
                    ' Mirror of the start handler for the end: the previous end column's button
                    ' loses its flag and the Tag's second field takes the chosen column.
                    Dim jButtonDay As Button = CType(TableWeekDay.GetControlFromPosition(CType(Split(TableWeekDay.Tag.ToString, "]|[")(1), Integer), 0), Button)
                    jButtonDay.Tag = Split(jButtonDay.Tag.ToString, "]|[")(0) & "]|[0]|[" & Split(jButtonDay.Tag.ToString, "]|[")(2)
                    TableWeekDay.Tag = Split(TableWeekDay.Tag.ToString, "]|[")(0) & "]|[" & TableWeekDay.GetCellPosition(tmpButtonDay).Column
                    If MenuDayColorWeekEnd.Tag Is Nothing Then MenuDayColorWeekEnd.Tag = Color.Indigo
                    SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
                End If
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting end day weekend operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuDayColorWeekEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDayColorWeekEnd.Click
        Try
            If MenuDayColorWeekEnd.Tag Is Nothing Then MenuDayColorWeekEnd.Tag = Color.Indigo
            Dim iColor As Color = CType(MenuDayColorWeekEnd.Tag, Color)
            ' The colour in iColor after DialogColorSelection returns True is applied;
            ' SetBackColorWeekEnd also stores it in the Tag.
            If DialogColorSelection(iColor, False) Then SetBackColorWeekEnd(iColor)

        Catch ex As Exception
            AddError("WeekDlg- setting weekend color operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuDayFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDayFontTitle.Click
        Try
            ' Starts from the first button's font and applies the chosen one to every day button.
            Dim iFont As Font = CType(TableWeekDay.GetControlFromPosition(0, 0), Button).Font
            If DialogFontSelection(iFont) Then
                ' Apply font to every day title
                For iCol As Integer = 0 To TableWeekDay.ColumnCount - 1
                    CType(TableWeekDay.GetControlFromPosition(iCol, 0), Button).Font = iFont
                Next
            End If
        Catch ex As Exception
            AddError("WeekDlg- setting weekend font operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuHourWorkStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHourWorkStart.Click
        Try
            If MenuHourWorkStart.Tag Is Nothing Then MenuHourWorkStart.Tag = "7"
            If MenuHourWorkEnd.Tag Is Nothing Then MenuHourWorkEnd.Tag = "19"
            Dim iHour As Integer = CType(MenuHourWorkStart.Tag, Integer)
            ' The allowed range is 0 to one below the end hour, so the start stays before the end.
            ' The view is then rebuilt, which repaints rows and drops activities.
            If DialogValue(iHour, Nothing, Nothing, iHour, 0, CType(MenuHourWorkEnd.Tag, Integer) - 1) Then
                MenuHourWorkStart.Tag = iHour.ToString
                ' Rebuild Hour view container
                BuildHourView(CType(MenuHourWorkStart.Tag, Integer), CType(MenuHourWorkEnd.Tag, Integer), 0, 23, 50, 25)
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting work start hour operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuHourWorkEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHourWorkEnd.Click
        Try
            If MenuHourWorkStart.Tag Is Nothing Then MenuHourWorkStart.Tag = "7"
            If MenuHourWorkEnd.Tag Is Nothing Then MenuHourWorkEnd.Tag = "19"
            Dim iHour As Integer = CType(MenuHourWorkEnd.Tag, Integer)
            ' The allowed range is one above the start hour to 23.
            If DialogValue(iHour, Nothing, Nothing, iHour, CType(MenuHourWorkStart.Tag, Integer) + 1, 23) Then
                MenuHourWorkEnd.Tag = iHour.ToString
                ' Rebuild Hour view container
                BuildHourView(CType(MenuHourWorkStart.Tag, Integer), CType(MenuHourWorkEnd.Tag, Integer), 0, 23, 50, 25)
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting work end hour operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuHourColorIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHourColorIn.Click
        Try
            If MenuHourColorIn.Tag Is Nothing Then MenuHourColorIn.Tag = Color.White
            Dim iColor As Color = CType(MenuHourColorIn.Tag, Color)
            ' Only recolours existing rows through SetActivityColor, so activity panels survive,
            ' unlike after a work-hour change.
            If DialogColorSelection(iColor, False) Then
                MenuHourColorIn.Tag = iColor
                SetActivityColor(iColor, CType(MenuHourWorkStart.Tag, Integer), CType(MenuHourWorkEnd.Tag, Integer), False)
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting high work color period operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuHourColorOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHourColorOut.Click
        Try
            If MenuHourColorOut.Tag Is Nothing Then MenuHourColorOut.Tag = Color.LightBlue
            Dim iColor As Color = CType(MenuHourColorOut.Tag, Color)
            ' Same as the in-hours colour, but applied to the rows outside the work range.
            If DialogColorSelection(iColor, False) Then
                MenuHourColorOut.Tag = iColor
                SetActivityColor(iColor, CType(MenuHourWorkStart.Tag, Integer), CType(MenuHourWorkEnd.Tag, Integer), True)
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting low work color period operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub MenuHourFontTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHourFontTitle.Click
        Try
            Dim iFont As Font = Nothing
            Dim bPro As Boolean = False
            ' Only labels directly inside PanelCalendarWeek match, which are the hour labels; day
            ' labels sit inside the row panels. The font is asked for once, at the first label;
            ' cancelling leaves the loop without any change.
            For Each theChildControl As Control In PanelCalendarWeek.Controls
                Select Case theChildControl.GetType.ToString
                    Case "System.Windows.Forms.Label"
                        If Not bPro Then
                            bPro = True
                            iFont = theChildControl.Font
                            ' Ask for the font once
                            If Not DialogFontSelection(iFont) Then Exit For
                        End If
                        If bPro Then theChildControl.Font = iFont

                End Select
            Next

        Catch ex As Exception
            AddError("WeekDlg- setting font hour list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub ButtonWeekPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWeekPrevious.Click
        Try
            ' Set first date of the week minus one day
            Dim iDate As Date = CType(ToolTipLanguage.GetToolTip(TableWeekDay.GetControlFromPosition(0, 0)), Date)
            SetWeekDayDate(iDate.AddDays(-1))
            theMonthCalendar.SetDate(iDate.AddDays(-1))

        Catch ex As Exception
            AddError("WeekDlg- moving to previous week operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub ButtonWeekNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonWeekNext.Click
        Try
            ' Set last date of the week plus one day
            Dim iDate As Date = CType(ToolTipLanguage.GetToolTip(TableWeekDay.GetControlFromPosition(TableWeekDay.ColumnCount - 1, 0)), Date)
            SetWeekDayDate(iDate.AddDays(1))
            theMonthCalendar.SetDate(iDate.AddDays(1))

        Catch ex As Exception
            AddError("WeekDlg- moving to next week operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub ButtonCollapseExpandCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCollapseExpandCalendar.Click
        Try
            ' Collapse or expand calandar
            If SplitCalendar.SplitterDistance = 255 Then
                ButtonCollapseExpandCalendar.ImageKey = "SplitRight"
                SplitCalendar.SplitterDistance = ButtonCollapseExpandCalendar.Width
                theMonthCalendar.Visible = False
            Else
                ButtonCollapseExpandCalendar.ImageKey = "SplitLeft"
                SplitCalendar.SplitterDistance = 255
                theMonthCalendar.Visible = True
            End If

        Catch ex As Exception
            AddError("WeekDlg- setting month calendar view operation failed: " & ButtonCollapseExpandCalendar.ImageKey & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub theMonthCalendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles theMonthCalendar.DateSelected
        Try
            ' Only the start of the selected range sets the week.
            SetWeekDayDate(e.Start)

        Catch ex As Exception
            AddError("WeekDlg- selecting calendar month operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub PanelCalendarWeek_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles PanelCalendarWeek.Scroll
        Try
            ' Scrolling shifts the children's Top and Left, so the grid is rebuilt to keep
            ' snapping aligned with what is on screen.
            SetGridLocation()

        Catch ex As Exception
            AddError("WeekDlg- scrolling week view operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub


#End Region


End Class
