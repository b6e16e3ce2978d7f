' Shows an About dialog with product details, a description that ends with system information, a
' licence label, and tabs that list the app domain setup, every loaded assembly and the attributes
' of one chosen assembly. On load it stores the entry, executing and calling assembly names first,
' then fills the assembly summary list and combo box, then the application list, which also holds
' hash digests of the application file. Each assembly's attributes are read by reflection into a
' name/value collection whose keys feed both the summary columns and the detail list. Picking an
' assembly in the combo box refills the detail list, whether the pick comes from the user, a
' double-click on the summary or the initial selection made at load. Nearly every method catches
' and reports its own exceptions, so a failing step leaves its part of the dialog partly filled
' rather than stopping the dialog.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports LibraryGlobal

Public NotInheritable Class AboutSoftwareDialog

#Region "Definitions"

    ' class implements System.Collections.IComparer
    Class ListViewItemComparer
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Zero-based index into SubItems, where 0 is the item text itself.
        ''' </summary>
        Private _intCol As Integer
        Private _IsAscending As Boolean = True

        Public Sub New()
            Try
                _intCol = 0
                _IsAscending = True
            Catch
            End Try

        End Sub

        ''' <summary>
        ''' The sign of column picks the direction and overrides ascending. For example, -2 gives
        ''' index 1 sorted descending, and 3 gives index 2 in the direction of ascending.
        ''' </summary>
        Public Sub New(column As Integer, Optional ascending As Boolean = True)
            Try
                If column < 0 Then
                    _IsAscending = False
                Else
                    _IsAscending = ascending
                End If
                _intCol = Math.Abs(column) - 1
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Any failure, such as a row with fewer sub-items than the column index, is swallowed and
        ''' returns 0, so those rows count as equal instead of stopping the sort.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim intSign As Integer = 0
            Try
                Dim intCompare As Integer = String.Compare(CType(x, ListViewItem).SubItems(_intCol).Text, CType(y, ListViewItem).SubItems(_intCol).Text)
                If _IsAscending Then
                    intSign = intCompare
                Else
                    ' Negating the ordinal-culture comparison result reverses the order without a
                    ' second comparer.
                    intSign = -intCompare
                End If
            Catch
            End Try
            Return intSign
        End Function
    End Class


    ''' <summary>
    ''' Passed as the label of every log entry written by logIt.
    ''' </summary>
    Private Const InfoLabel As String = "AboutMsgEdit"
    ''' <summary>
    ''' Stays False unless the tracing constructor sets it. logIt writes nothing while it is False.
    ''' </summary>
    Private Property logActivity As Boolean = False

    Private _EntryAssemblyName As String
    Private _CallingAssemblyName As String
    Private _ExecutingAssemblyName As String
    Private _EntryAssembly As System.Reflection.Assembly
    ''' <summary>
    ''' Read by EntryAssemblyAttrib. A missing key there yields a placeholder declaration instead of
    ''' a value.
    ''' </summary>
    Private _EntryAssemblyAttribCollection As NameValueCollection

    ''' <summary>
    ''' If InitializeComponent throws, the error is reported and construction still returns, which
    ''' can leave the form without its controls.
    ''' </summary>
    Public Sub New(traceActivity As Boolean)

        MyBase.New()

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- unable to build new dialog: " & traceActivity & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Public Sub New()

        MyBase.New()

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = False

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- unable to build new dialog.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Information entries go to the event log only while tracing is on. A logging failure goes to
    ''' the error list instead of reaching the caller.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try

            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Date.MaxValue is the failure marker that AssemblyAttribs turns into "(unknown)", for example
    ''' when an in-memory assembly has no file location.
    ''' </summary>
    Private Shared Function AssemblyLastWriteTime(a As Assembly) As Date
        Try

            Return File.GetLastWriteTime(a.Location)

        Catch ex As Exception
            Return Date.MaxValue
        End Try
    End Function

    ''' <summary>
    ''' With ForceFileDate the file time is returned at once. Otherwise the date is rebuilt from the
    ''' version numbers and falls back to the file time when that result looks unusable.
    ''' </summary>
    Private Shared Function AssemblyBuildDate(a As Assembly, Optional ForceFileDate As Boolean = False) As Date
        Dim dReturn As Date = Nothing

        Try
            Dim v As Version = a.GetName().Version

            If ForceFileDate Then
                dReturn = AssemblyLastWriteTime(a)
                Return dReturn
            End If

            ' compute and return the assembly build date by adding our
            ' assembly Build (days) and Revision (seconds) numbers to the hardcoded
            ' begin date/time of 2000/1/1 00:00:00

            dReturn = CDate("01/01/2000")
            ' Build counts whole days and Revision counts two-second units. For example, Build
            ' 7000 with Revision 1800 adds 7000 days and 3600 seconds, one hour.
            dReturn = dReturn.AddDays(v.Build)
            dReturn = dReturn.AddSeconds(v.Revision * 2)
            ' Adds an hour when the computed moment falls inside the current zone's daylight
            ' period for that year.
            If TimeZone.IsDaylightSavingTime(dReturn, TimeZone.CurrentTimeZone.GetDaylightChanges(dReturn.Year)) Then
                dReturn = dReturn.AddHours(1)
            End If

            ' A date in the future, a Build below 730 or a zero Revision means the numbers were
            ' not set this way, so the file's last write time is used instead.
            If dReturn > DateTime.Now Or v.Build < 730 Or v.Revision = 0 Then
                dReturn = AssemblyLastWriteTime(a)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- building date assembly operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return dReturn
    End Function

    ''' <summary>
    ''' Returns Nothing if the walk fails as a whole. Callers then throw on their lookups and report
    ''' it through their own handlers.
    ''' </summary>
    Private Function AssemblyAttribs(a As Assembly) As System.Collections.Specialized.NameValueCollection
        Dim coAttributes As NameValueCollection = Nothing

        Try

            Dim strInstrName As String, strKey As String, strValue As String
            Dim nvCollection As NameValueCollection = New NameValueCollection
            ' Takes the part between the last dot, or ".Assembly", and the trailing "Attribute".
            ' For example, System.Reflection.AssemblyTitleAttribute gives Title and
            ' System.CLSCompliantAttribute gives CLSCompliant.
            Dim reAttribName As Regex = New Regex("(\.Assembly|\.)(?<Name>[^.]*)Attribute$", RegexOptions.IgnoreCase)

            For Each ThisAttrib As Object In a.GetCustomAttributes(False)
                strInstrName = ThisAttrib.GetType.ToString
                ' These short names become the collection keys. NameValueCollection compares keys
                ' without regard to case, so later lookups such as "version" match "Version".
                strKey = reAttribName.Match(strInstrName).Groups("Name").ToString
                strValue = ""

                Select Case strInstrName
                    Case "System.CLSCompliantAttribute"
                        strValue = CType(ThisAttrib, CLSCompliantAttribute).IsCompliant.ToString
                    Case "System.Diagnostics.DebuggableAttribute"
                        strValue = CType(ThisAttrib, Diagnostics.DebuggableAttribute).IsJITTrackingEnabled.ToString

                    Case "System.Reflection.AssemblyCompanyAttribute"
                        strValue = CType(ThisAttrib, AssemblyCompanyAttribute).Company.ToString
                    Case "System.Reflection.AssemblyConfigurationAttribute"
                        strValue = CType(ThisAttrib, AssemblyConfigurationAttribute).Configuration.ToString
                    Case "System.Reflection.AssemblyCopyrightAttribute"
                        strValue = CType(ThisAttrib, AssemblyCopyrightAttribute).Copyright.ToString
                    Case "System.Reflection.AssemblyDefaultAliasAttribute"
                        strValue = CType(ThisAttrib, AssemblyDefaultAliasAttribute).DefaultAlias.ToString
                    Case "System.Reflection.AssemblyDelaySignAttribute"
                        strValue = CType(ThisAttrib, AssemblyDelaySignAttribute).DelaySign.ToString
                    Case "System.Reflection.AssemblyDescriptionAttribute"
                        strValue = CType(ThisAttrib, AssemblyDescriptionAttribute).Description.ToString
                    Case "System.Reflection.AssemblyInformationalVersionAttribute"
                        strValue = CType(ThisAttrib, AssemblyInformationalVersionAttribute).InformationalVersion.ToString
                    Case "System.Reflection.AssemblyKeyFileAttribute"
                        strValue = CType(ThisAttrib, AssemblyKeyFileAttribute).KeyFile.ToString
                    Case "System.Reflection.AssemblyProductAttribute"
                        strValue = CType(ThisAttrib, AssemblyProductAttribute).Product.ToString
                    Case "System.Reflection.AssemblyTrademarkAttribute"
                        strValue = CType(ThisAttrib, AssemblyTrademarkAttribute).Trademark.ToString
                    Case "System.Reflection.AssemblyTitleAttribute"
                        strValue = CType(ThisAttrib, AssemblyTitleAttribute).Title.ToString

                    Case "System.Resources.NeutralResourcesLanguageAttribute"
                        strValue = CType(ThisAttrib, Global.System.Resources.NeutralResourcesLanguageAttribute).CultureName.ToString
                    Case "System.Resources.SatelliteContractVersionAttribute"
                        strValue = CType(ThisAttrib, Global.System.Resources.SatelliteContractVersionAttribute).Version.ToString

                    Case "System.Runtime.InteropServices.ComCompatibleVersionAttribute"
                        With CType(ThisAttrib, Runtime.InteropServices.ComCompatibleVersionAttribute)
                            strValue = .MajorVersion & "." & .MinorVersion & "." & .BuildNumber & "." & .RevisionNumber
                        End With
                    Case "System.Runtime.InteropServices.ComVisibleAttribute"
                        strValue = CType(ThisAttrib, Runtime.InteropServices.ComVisibleAttribute).Value.ToString
                    Case "System.Runtime.InteropServices.GuidAttribute"
                        strValue = CType(ThisAttrib, Runtime.InteropServices.GuidAttribute).Value.ToString
                    Case "System.Runtime.InteropServices.TypeLibVersionAttribute"
                        With CType(ThisAttrib, Runtime.InteropServices.TypeLibVersionAttribute)
                            strValue = .MajorVersion & "." & .MinorVersion
                        End With

                    Case "System.Security.AllowPartiallyTrustedCallersAttribute"
                        strValue = "(Present)"

                    ' Any type not listed here is still shown, with its full type name as the
                    ' value.
                    Case Else
                        ' unhandled attribute!!
                        strValue = strInstrName
                End Select

                ' A key that already holds a value is not overwritten, so the first attribute with
                ' that short name wins.
                If nvCollection(strKey) = "" Then nvCollection.Add(strKey, strValue)
            Next ThisAttrib

            With nvCollection
                Try
                    ' The URI prefix is stripped to leave a plain path. Dynamic assemblies throw
                    ' NotSupportedException here and show a marker instead.
                    .Add("CodeBase", a.CodeBase().Replace("file:///", ""))
                Catch noSupport As NotSupportedException
                    .Add("CodeBase", "(not supported)")
                End Try

                Dim dateBuild As Date
                dateBuild = AssemblyBuildDate(a)
                If dateBuild = Date.MaxValue Then
                    .Add("BuildDate", "(unknown)")
                Else
                    ' Uses a 12-hour clock with an AM/PM suffix, for example 2-digit hour, minute
                    ' and "PM".
                    .Add("BuildDate", dateBuild.ToString("yyyy-MM-dd hh:mm tt"))
                End If

                Try
                    .Add("Location", a.Location)
                Catch noSupport As NotSupportedException
                    .Add("Location", "(not supported)")
                End Try

                Try
                    ' A version of 0.0 is treated as unset and shown as unknown rather than as
                    ' 0.0.0.0.
                    If a.GetName.Version.Major = 0 And a.GetName.Version.Minor = 0 Then
                        .Add("Version", "(unknown)")
                    Else
                        .Add("Version", a.GetName.Version.ToString)
                    End If
                Catch
                    .Add("Version", "(unknown)")
                End Try
                .Add("FullName", a.FullName)
            End With

            coAttributes = nvCollection

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- getting assembly attributes operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return coAttributes
    End Function

    ''' <summary>
    ''' Opens the key read-only. A missing key makes OpenSubKey return Nothing, and the resulting
    ''' exception is only logged when tracing is on, so the caller gets Nothing. A missing value
    ''' yields an empty string.
    ''' </summary>
    Private Function RegistryHklmValue(KeyName As String, SubKeyRef As String) As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim strValue As String = Nothing

        Try

            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            strValue = CStr(regKey.GetValue(SubKeyRef, ""))

        Catch ex As Exception
            logIt("Reading HKLM Registry key value operation failed. " & ex.Message)
        End Try

        Return strValue
    End Function

    ''' <summary>
    ''' Empty and Nothing values add no row, because Nothing equals "" in Visual Basic. That is why
    ''' spacer rows use a single space instead.
    ''' </summary>
    Private Sub Populate(lvw As ListView, Key As String, Value As String)
        Try

            If Value = "" Then Exit Sub
            Dim lvi As ListViewItem = New ListViewItem
            If lvi Is Nothing Then Exit Sub

            lvi.Text = Key
            lvi.SubItems.Add(Value)
            lvw.Items.Add(lvi)

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- adding values to listview operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub PopulateAppInfo()

        Try

            With AppDomain.CurrentDomain
                ' The application file path is the normalized application base plus the
                ' application name. The four hash rows below are computed from this path.
                Dim strAppExe As String = FileSystemLib.CheckPath(.SetupInformation.ApplicationBase, False, Nothing) & .SetupInformation.ApplicationName

                Populate(AppInfoListView, "Application Name", .SetupInformation.ApplicationName)
                Populate(AppInfoListView, "Application Base", .SetupInformation.ApplicationBase)
                Populate(AppInfoListView, "Cache Path", .SetupInformation.CachePath)
                Populate(AppInfoListView, "Configuration File", .SetupInformation.ConfigurationFile)
                Populate(AppInfoListView, "Dynamic Base", .SetupInformation.DynamicBase)
                Populate(AppInfoListView, "Friendly Name", .FriendlyName)
                Populate(AppInfoListView, "License File", .SetupInformation.LicenseFile)
                Populate(AppInfoListView, "Private Bin Path", .SetupInformation.PrivateBinPath)
                ' Setup fields that are not set produce no row, because Populate skips empty
                ' values.
                Populate(AppInfoListView, "Shadow Copy Directories", .SetupInformation.ShadowCopyDirectories)

                Populate(AppInfoListView, " ", " ")

                ' These names must already be set by AboutBox_Load, otherwise the three rows are
                ' skipped as empty.
                Populate(AppInfoListView, "Entry Assembly", _EntryAssemblyName)
                Populate(AppInfoListView, "Executing Assembly", _ExecutingAssemblyName)
                Populate(AppInfoListView, "Calling Assembly", _CallingAssemblyName)

                Populate(AppInfoListView, " ", " ")

                Populate(AppInfoListView, "MD5", CryptMgnt.GetHashFileMD5(strAppExe))
                Populate(AppInfoListView, "SHA256", CryptMgnt.GetHashFileSHA256(strAppExe))
                Populate(AppInfoListView, "SHA512", CryptMgnt.GetHashFileSHA512(strAppExe))
                Populate(AppInfoListView, "RIPMED160", CryptMgnt.GetHashFileRIPEMD160(strAppExe))
            End With


        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- adding application information operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Sub PopulateAssemblies()
        Dim ass As System.Reflection.Assembly

        Try

            ' Each loaded assembly adds one summary row and one combo box entry, in the order the
            ' domain returns them.
            For Each ass In AppDomain.CurrentDomain.GetAssemblies
                PopulateAssemblySummary(ass)
            Next

            ' Setting SelectedIndex raises SelectedIndexChanged, which fills the detail tab for
            ' the entry assembly. If no entry matches, FindStringExact returns -1 and the
            ' selection is cleared.
            AssemblyNamesComboBox.SelectedIndex = AssemblyNamesComboBox.FindStringExact(_EntryAssemblyName)

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- adding assembly information operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Sub PopulateAssemblySummary(a As Assembly)

        Try

            Dim attrib As NameValueCollection
            Dim strName As String
            Dim lvi As ListViewItem

            attrib = AssemblyAttribs(a)

            strName = a.GetName.Name
            lvi = New ListViewItem
            If lvi Is Nothing Then Exit Sub

            With lvi
                .Text = strName
                ' Tag keeps the bare name because Text may gain suffixes. The double-click handler
                ' looks up the combo box entry by this Tag.
                .Tag = strName
                ' One assembly can collect several suffixes, for example " (executing) (entry)"
                ' when both names match.
                If strName = _CallingAssemblyName Then .Text &= " (calling)"
                If strName = _ExecutingAssemblyName Then .Text &= " (executing)"
                If strName = _EntryAssemblyName Then .Text &= " (entry)"

                ' The sub-item order gives columns 1 to 3, which the column-click comparer sorts
                ' by index.
                .SubItems.Add(attrib.Item("version"))
                .SubItems.Add(attrib.Item("builddate"))
                .SubItems.Add(attrib.Item("codebase"))
            End With

            AssemblyInfoListView.Items.Add(lvi)
            AssemblyNamesComboBox.Items.Add(strName)

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- adding assembly summary operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Function EntryAssemblyAttrib(strName As String) As String
        Dim strValue As String = Nothing

        Try

            ' For a missing key it builds an empty declaration text. For example, "Title" gives
            ' <Assembly: AssemblyTitle("")>.
            If _EntryAssemblyAttribCollection(strName) = "" Then
                strValue = "<Assembly: Assembly" & strName & "(""" & """)>"
            Else
                Return _EntryAssemblyAttribCollection(strName).ToString
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- retrieving assembly value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return strValue
    End Function

    Private Sub PopulateAssemblyDetails(a As Assembly, lvw As ListView)
        Try

            Dim attrib As NameValueCollection
            Dim i As Object

            ' The list is cleared first so that changing the selection replaces the rows. If a is
            ' Nothing, the next line throws after the clear, so the list is left empty.
            lvw.Items.Clear()

            Populate(lvw, "Image Runtime Version", a.ImageRuntimeVersion)
            Populate(lvw, "Loaded from GAC", a.GlobalAssemblyCache.ToString)

            attrib = AssemblyAttribs(a)

            ' The loop runs over keys in insertion order: attributes first, then CodeBase,
            ' BuildDate, Location, Version and FullName.
            For Each i In attrib
                Dim strItem As String = CStr(i)
                Populate(lvw, strItem, attrib(strItem))
            Next i

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- adding assembly details operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first loaded assembly whose simple name matches, or Nothing when none does.
    ''' </summary>
    Private Function MatchAssemblyByName(AssemblyName As String) As Assembly
        Dim assReturn As Assembly = Nothing

        Try

            For Each ass As Assembly In AppDomain.CurrentDomain.GetAssemblies
                If ass.GetName.Name = AssemblyName Then
                    assReturn = ass
                    Exit For
                End If
            Next ass

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- matching assembly name operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return assReturn
    End Function

    Private Sub AssemblyInfoListView_DoubleClick(sender As Object, e As EventArgs) Handles AssemblyInfoListView.DoubleClick
        Try

            Dim strTag As String = Nothing

            If AssemblyInfoListView.SelectedItems.Count > 0 Then
                ' The Tag holds the plain name without suffixes, so the exact combo box lookup can
                ' succeed. The tab switch then shows the details filled by the resulting selection
                ' change.
                strTag = Convert.ToString(AssemblyInfoListView.SelectedItems(0).Tag)
                AssemblyNamesComboBox.SelectedIndex = AssemblyNamesComboBox.FindStringExact(strTag)
                TabPanelDetails.SelectedTab = TabPageAssemblyDetails
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- double clicking on list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Sub AssemblyNamesComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AssemblyNamesComboBox.SelectedIndexChanged
        Try

            Dim strName As String = Convert.ToString(AssemblyNamesComboBox.SelectedItem)
            ' A name with no loaded assembly passes Nothing on, which empties the detail list.
            PopulateAssemblyDetails(MatchAssemblyByName(strName), AssemblyDetailsListView)

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- selecting list item operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub AssemblyInfoListView_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles AssemblyInfoListView.ColumnClick
        Try

            ' The value is shifted to 1-based so that column 0 can also be stored with a negative
            ' sign.
            Dim intSortCol As Integer = e.Column + 1

            ' if clicked same column twice, toggle sort order
            If AssemblyInfoListView.Tag IsNot Nothing Then
                ' The list's Tag holds the signed column of the last sort. Clicking the same
                ' column flips the sign: 2 becomes -2 (descending), and a further click gives 2
                ' again.
                If Math.Abs(Convert.ToInt32(AssemblyInfoListView.Tag)) = intSortCol Then
                    intSortCol = -Convert.ToInt32(AssemblyInfoListView.Tag)
                End If
            End If

            ' Assigning a new sorter makes the ListView re-sort at once.
            AssemblyInfoListView.Tag = CObj(intSortCol)

            ' http://support.microsoft.com/?kbid=319401
            Me.AssemblyInfoListView.ListViewItemSorter = New ListViewItemComparer(intSortCol)

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- clicking column list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Sub TabPanelDetails_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabPanelDetails.SelectedIndexChanged
        Try

            ' Moving focus to the combo box lets the keyboard change the selected assembly as soon
            ' as the details tab opens.
            If TabPanelDetails.SelectedTab Is TabPageAssemblyDetails Then
                AssemblyNamesComboBox.Focus()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- selecting index tab operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub AboutBox_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try

        Finally
            ' Runs on every key release in the dialog, whatever the key.
            BusyMgnt.NotBusy(False, False)
        End Try

    End Sub

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Dim thisTitle As String

            ' An empty title falls back to the assembly name without its extension.
            If My.Application.Info.Title <> "" Then
                thisTitle = My.Application.Info.Title
            Else
                thisTitle = Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            ' Initialize the AboutBox to display the product information from the assembly information.
            ' Change assembly information settings for your application through either:
            ' - Project->Properties->Application->Assembly Information
            ' - AssemblyInfo.vb

            Me.Text = LanguageMgnt.GetMessage(ENUM_MSG.M0072_ABOUT, Nothing) & " " & thisTitle
            Me.LabelProductName.Text = My.Application.Info.ProductName

            Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
            Me.LabelCopyright.Text = My.Application.Info.Copyright

            Me.LabelCompanyName.Text = My.Application.Info.CompanyName
            Me.TextBoxDescription.Text = My.Application.Info.Description
            With TextBoxDescription
                .Text &= Environment.NewLine & Environment.NewLine & _
                    StringMgnt.StringChar("-", 90) & Environment.NewLine & _
                    "Credits:" & Environment.NewLine & _
                    " * Assembly information - John Sample, www.sample-blog.example" & Environment.NewLine & _
                    " * TabLess - Jan Example, Code Project Open License" & Environment.NewLine & _
                    StringMgnt.StringChar("-", 90) & Environment.NewLine & _
                    Environment.NewLine
            End With
            TextBoxDescription.Text &= AppMgnt.GetSystemInformation()

            ' A positive beta edition number replaces the licence lines with the beta label
            ' followed by that number. Otherwise two preference lines are shown, and the second
            ' defaults to "Freeware".
            If LicenceKeyManagement.BetaEdition > 0 Then
                LabelInfo.Text = LicenceKeyManagement.cBETA & LicenceKeyManagement.BetaEdition
            Else
                LabelInfo.Text = PreferencesMgnt.GetPreferences("Label" & 1, vbNullString, "Licence")
                LabelInfo.Text &= Environment.NewLine & PreferencesMgnt.GetPreferences("Label" & 2, "Freeware", "Licence")
            End If

            OKButton.Text = LanguageMgnt.GetMessage(ENUM_MSG.M0033_OK, Nothing)

            ' GetEntryAssembly returns Nothing when no managed entry point exists, so the
            ' executing assembly is used instead.
            If _EntryAssembly Is Nothing Then _EntryAssembly = Assembly.GetEntryAssembly()
            If _EntryAssembly Is Nothing Then _EntryAssembly = Assembly.GetExecutingAssembly()
            _ExecutingAssemblyName = Assembly.GetExecutingAssembly().GetName().Name
            ' GetCallingAssembly returns the assembly of the method that invoked this Load
            ' handler, which is the code raising the event.
            _CallingAssemblyName = Assembly.GetCallingAssembly().GetName().Name
            Try
                ' With no entry assembly this throws, and the error is ignored. The name then
                ' stays Nothing, so the entry row and the "(entry)" suffix are absent.
                _EntryAssemblyName = Assembly.GetEntryAssembly().GetName().Name
            Catch ex As Exception
            End Try

            ' Must run after the names above are set, since the summary suffixes and the initial
            ' combo box selection compare against them.
            PopulateAssemblies()
            PopulateAppInfo()

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- loading about window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Try

            ' Setting DialogResult closes a dialog shown with ShowDialog. Cancel is returned even
            ' for OK.
            DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.AddError("AboutMsgEdit- closing about window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

#End Region

End Class
