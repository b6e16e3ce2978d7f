Imports System.Collections.Generic
Imports System.IO
Imports System.Data
Imports System.Windows.Forms

''' <summary>Fenêtre dialogue de imports des données à partir de valeurs caractères CSV ou TSV</summary>
''' <remarks>Le fichier texte est sélectionné depuis la fenêtre.
''' Les couleurs dans la liste des champs Source gèrent leur état d'association :
''' DarkBlue est une source associée, la couleur par défaut une source non associée.
''' Les boutons de commande d'association sont :
''' ➤ flèche verte : associe le champ Source sélectionné au champ Destination sélectionné
''' ➤ flèche verte double : ajoute le champ Source sélectionné au champ Destination sélectionné sans effacer l'association existante
''' ➤ flèche verte plus : associe tous les champs Source non associés aux champs Destination
''' ➤ bouton automatique : associe les champs Source aux champs Destination vides portant le même nom
''' ➤ flèche jaune : supprime l'association des champs Destination sélectionnés
''' ➤ flèche jaune plus : supprime toutes les associations des champs Destination
''' Le bouton Valider une fois actif retire les lignes non autorisées et valide l'import.
''' Les boutons Précédent et Suivant parcourent les étapes :
''' ➤ 1. Choix du fichier source et contrôle de la lecture
''' ➤ 2. Association des champs Source et Destination
''' ➤ 3. Contrôle et validation du résultat avant importation
''' </remarks>
Public Class ImportCSVDialog
    ''' <summary>Informations pour le log d'erreur</summary>
    ''' <remarks>Nom identifiant cette fenêtre dans le fichier log</remarks>
    Private Const InfoLabel As String = "ImportDlg"
    ''' <summary>Couleurs: orangé pour le non respect des champs obligatoires</summary>
    ''' <remarks>Champ avec valeur identifiés obligatoires vides; lors de l'import, les lignes concernées sont colorées pour indiquer au user
    ''' qu'il doit soit effacer ces lignes, soit les remplir.</remarks>
    Dim UnautorizedRowColor As Color = Color.OrangeRed
    ''' <summary>Couleur blanc pour la ligne de résultat autorisée</summary>
    Dim AutorizedRowColor As Color = Color.White
    ''' <summary>Affichage sur log des messages d'activité</summary>
    ''' <remarks>Par défaut, non affiché, doit être activé depuis le form parent</remarks>
    Private Property logActivity As Boolean = False
    ''' <summary>Liste des champs de la table ayant une valeur obligatoire et dont la valeur n'est donc pas nulle ou vide</summary>
    ''' <remarks>Les lignes présentant des valeurs vides sont colorées et retirées lors de la validation</remarks>
    Public Property mandatoryFields As Collection = Nothing

    ''' <summary>Exécute le log de message d'activité si l'option log activé</summary>
    ''' <param name="theInformation">Information à stocker dans le log</param>
    ''' <remarks>Saute le log si la propriété du log est à faux</remarks>
    Private Sub logIt(ByVal theInformation As String)
        ' Logging is opt-in through the constructor's traceActivity flag. A failure here goes to
        ' the error list and is never rethrown, so a broken log cannot stop the dialog.
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Initialisation de la fenêtre ainsi que des libellés associés </summary>
    ''' <remarks>Le libellé est lu de la langue appropriée depuis LanguageMgnt</remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            logActivity = traceActivity

            ' Forced loading runs before SetLocalMessage and ReadLabelWindow, so the form's labels
            ' are reloaded before the messages are registered and read.
            If forceLabels = True Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' Message 1 must be registered here, before any click, because
            ' ButtonAssociatedAll_Click fetches it by the same form name and index. The Boolean
            ' result is ignored.
            SetLocalMessage(forceLabels)

            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>Définit le message de confirmation de l'association de tous les champs Source avec les Destinations également inassociées</summary>
    Private Function SetLocalMessage(Optional ByVal updateMsg As Boolean = False) As Boolean
        Dim setMsg As Boolean = False
        Try
            'définition de la langue française: code "France": attention majuscule initiale
            Dim cultureCode As String = "France"
            'Effectue le paramétrage par défaut Français suivi anglais 
            If LanguageMgnt.currentLanguage Is Nothing Then
                logIt("Unable to set default labels of Import Dialog GUI: " & Me.Name)
                ' With no current language, message 1 stays unregistered and the confirmation in
                ' ButtonAssociatedAll_Click has no text to show.
                Exit Try
            End If
            ' Index 1 must stay equal to the index passed to GetFormMessage in
            ' ButtonAssociatedAll_Click. The French text is overwritten only when updateMsg is
            ' True.
            LanguageMgnt.currentLanguage.SetFormMessage(Me.Name, 1, "Confirmez-vous l'association de tous les valeurs Sources non associées avec les Destinations également non associées ?", cultureCode, True, updateMsg)
            cultureCode = "English"
            ' The English text is always written with update set to True, unlike the French one.
            LanguageMgnt.currentLanguage.SetFormMessage(Me.Name, 1, "Do you confirm all association between empty Source and Target?", cultureCode, True, True)

            setMsg = True
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- default message operation failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return setMsg
    End Function

    ''' <summary>Import des données vers le tableau résultat</summary>
    ''' <returns> True si traitement opéré sans erreur ou erreur(s) avec peu impact;</returns> 
    ''' <remarks>Parcourt ligne par ligne du tableau de données à transformer à partir des champs sources associés aux champs destinations</remarks> 
    Private Function ImportToResultGrid() As Boolean
        Dim isValided As Boolean = False
        Try
            ' Returning False here keeps ButtonOK disabled on the result step. Both operands of Or
            ' are evaluated.
            If DataGridImport.RowCount <= 0 Or ListFieldDestination.Items.Count <= 0 Then
                logIt("Unable to process data to table import.")
                Exit Try
            End If
            Dim rankRow As Integer = 0
            logIt("Start to process the data import: " & DataGridImport.RowCount)
            DataGridResult.Rows.Clear()
            'Travail sur les lignes
            For Each theDataRow As DataGridViewRow In DataGridImport.Rows
                rankRow += 1
                ' Progress is rounded with Math.Round's default to-even rule. Row 1 of 8 gives
                ' 12.5, shown as "12%". Row 3 of 8 gives 37.5, shown as "38%".
                BusyMgnt.Busy(Math.Round(rankRow / DataGridImport.Rows.Count * 100, 0) & "%...", False, False)
                ' The destination list index found below is used directly as a DataGridResult
                ' column index. Both must therefore list the destination fields in the same order.
                ' Slots that no source fills stay Nothing.
                Dim arrayOfValue(DataGridResult.ColumnCount - 1) As String
                Dim unAutorizedImport As Boolean = False
                'Travail sur les champs 
                For Each theDataCell As DataGridViewCell In theDataRow.Cells
                    'cherche la position dans la liste des champs destination à la valeur source du champ, retourne -1 si absent
                    Dim destinationIndex As Integer = ListViewMgnt.SearchListVPositionValue(ListFieldDestination, theDataCell.OwningColumn.HeaderText, 2, True, True, -1, "|", Nothing)
                    'remplis le tableau résultat
                    If destinationIndex >= 0 And destinationIndex <= DataGridResult.ColumnCount - 1 Then
                        Dim valueField As String = ""
                        ' This writes "" back into the source grid cell. The mandatory check below
                        ' then sees an empty string rather than Nothing. It happens only for
                        ' mapped columns.
                        If theDataCell.Value Is Nothing Then theDataCell.Value = valueField
                        valueField = theDataCell.Value.ToString

                        ' Several source columns can feed one destination. The current cell's
                        ' value is placed after the text already collected, with a space between,
                        ' and the result is trimmed. For example, A="John" then B="Smith" into the
                        ' same destination gives "John Smith".
                        If arrayOfValue(destinationIndex) IsNot Nothing Then
                            valueField = arrayOfValue(destinationIndex).ToString & " " & valueField
                            arrayOfValue.SetValue(Trim(valueField), destinationIndex)
                        Else
                            arrayOfValue.SetValue(valueField, destinationIndex)
                        End If
                    End If
                Next
                'contrôle de la présence des données obligatoires
                If mandatoryFields IsNot Nothing Then
                    ' Collection.Contains tests keys, so mandatoryFields must be keyed by
                    ' field name. Here the key is compared with the destination column header. A
                    ' row is flagged when any such destination value is Nothing or empty,
                    ' including a destination mapped to no source.
                    For columnIndex As Integer = 0 To DataGridResult.ColumnCount - 1
                        If mandatoryFields.Contains(DataGridResult.Columns(columnIndex).HeaderText) Then
                            If Len(arrayOfValue(columnIndex)) <= 0 Then unAutorizedImport = True
                        End If
                    Next
                End If
                'Insertion de la valeur dans le grid de résultat
                Dim newRow As Integer = GridViewMgnt.AddRow(DataGridResult, arrayOfValue, False)
                ' A failed AddRow only logs. The row is dropped from the result and the loop
                ' continues.
                If newRow < 0 Then
                    logIt("Unable to add row from imported result.")
                Else
                    If unAutorizedImport Then
                        ' The row's colour is kept before it is overwritten, so
                        ' DataGridResult_CellEndEdit can restore the same look once the row is
                        ' fixed. It is captured again on every flagged row.
                        AutorizedRowColor = DataGridResult.Rows(newRow).DefaultCellStyle.BackColor
                        DataGridResult.Rows(newRow).DefaultCellStyle.BackColor = UnautorizedRowColor
                    End If
                End If
            Next
            'Colore tout champ requis par rapport à la table de la destination
            GridViewMgnt.SetHeaderItalic(DataGridResult, mandatoryFields)
            ' Reached only when every row was processed without an exception. The caller uses this
            ' value to enable ButtonOK.
            isValided = True

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- importing to result grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return isValided
    End Function

    ''' <summary>Mise à jour du dialogue avec la source de données</summary>
    ''' <returns>True si le paramétrage du dialogue s'est effectué sans erreur</returns>
    Private Function UpdateWindowImport(ByVal theFile As String) As Boolean
        Dim isUpdated As Boolean = False
        Try
            'Mise à jour des valeurs d'affichage de la fenêtre
            TextSourceFile.Text = theFile
            LabelFileSize.Text = StringMgnt.FormatFileSize(FileSystemLib.GetFileSize(theFile), False, False)
            LabelFileSize.Visible = True
            ' The count is taken from the grid as just loaded, so UpdateWindowImport must run
            ' after the grid has been filled.
            LabelNbRecord.Text = DataGridImport.RowCount
            LabelNbRecord.Visible = True

            ' The source list is rebuilt from the grid headers in default colour, so every source
            ' reads as unassociated. The destination association texts are not touched here.
            ListHeaderSource.Items.Clear()
            For Each headerRow As DataGridViewColumn In DataGridImport.Columns
                ListHeaderSource.Items.Add(headerRow.HeaderText).Checked = True
            Next
            isUpdated = True
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unable to update dialog view from selected file: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return isUpdated
    End Function

    ''' <summary>Vérifie si une association est présente dans la liste des champs associés à une source</summary>
    ''' <returns>True si aucune association n'est trouvée ou une erreur est intervenue dans la vérification</returns>
    Private Function isAssociatedListEmpty() As Boolean
        Dim isEmpty As Boolean = True
        Dim itemFound As ListViewItem
        Try
            If ListFieldDestination.Items.Count <= 0 Then Exit Try
            'recherche d'une association renseignée dans la liste destination
            For Each itemFound In ListFieldDestination.Items
                ' A destination with no second subitem, or with an empty one, counts as
                ' unassociated.
                If itemFound.SubItems.Count <= 1 Then Continue For
                If Len(itemFound.SubItems(1).Text) <= 0 Then Continue For
                isEmpty = False
                Exit For
            Next itemFound
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- checking associated list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        ' True is also returned after an error, which keeps ButtonNext disabled.
        Return isEmpty
    End Function

    ''' <summary>Ouverture de la fenêtre d'aide</summary>
    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonHelp.Click
        Try
            ' The Tag holds what Process.Start opens. With no Tag, the first click disables the
            ' button. The designer starts it hidden.
            If ButtonHelp.Tag Is Nothing Then
                ButtonHelp.Enabled = False
            Else
                Process.Start(ButtonHelp.Tag.ToString)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- accessing to help window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Validation des choix et import des données vers la table de destination</summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            'Initialise la statusbar de traitement
            Dim rankRow As Integer = 0
            Dim rowCount As Integer = DataGridResult.Rows.Count
            'Parcours des lignes sur une copie de la collection, les lignes interdites étant retirées
            For Each theDataRow As DataGridViewRow In DataGridResult.Rows.Cast(Of DataGridViewRow)().ToList()
                'recherche de la présence de la ligne non autorisée ( au moins un champ obligatoire introuvable)
                If rowCount > 0 Then
                    rankRow += 1
                    BusyMgnt.Busy(Math.Round(rankRow / rowCount * 100, 0) & "% Test import...", False, False)
                End If
                ' A row's back colour is the only flag for removal, so any other code that changes
                ' a row's colour to UnautorizedRowColor also marks it for removal. Each removal
                ' raises RowsRemoved, which refreshes LabelNbResult.
                If theDataRow.DefaultCellStyle.BackColor = UnautorizedRowColor Then DataGridResult.Rows.Remove(theDataRow)
            Next
            ' On a modal form, setting DialogResult closes it. After an exception it is not set
            ' and the dialog stays open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- Ok window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Return on previous windo, do not accept anything</summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- Cancel window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Sélection du fichier à importer les données</summary>
    Private Sub ButtonSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        'Sélection du nom du fichier sur le disque
        Dim FileName As String
        Try
            logIt("Ask to select source file to import.")
            ' The file labels and the later steps are locked first. They are enabled again only
            ' when the import succeeds, so a cancelled or failed selection leaves step 2
            ' unreachable.
            LabelFileSize.Visible = False
            LabelNbRecord.Visible = False
            ButtonNext.Enabled = False
            ButtonReloadingFile.Enabled = False

            FileName = Nothing
            ' When no file has been chosen yet, FileName stays Nothing. Otherwise it is the
            ' previous file's folder.
            If Len(TextSourceFile.Text) > 0 Then FileName = Path.GetDirectoryName(TextSourceFile.Text)

            If GridViewMgnt.ImportCSVorTSV(DataGridImport, FileName, FileName, RadioButtonCSV.Checked, "Import", CheckBoxHeader.Checked, TextCSVvalue.Text, CheckBoxMultiLine.Checked, True) Then
                UpdateWindowImport(FileName)
                ButtonNext.Enabled = True
                ButtonReloadingFile.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- selecting source file opertaion failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The busy state is cleared even when the import throws.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    'Recharge du fichier sélectionné
    Private Sub ButtonReloadingFile_Click(sender As Object, e As EventArgs) Handles ButtonReloadingFile.Click
        logIt("Ask to reload source file content to import.")
        Try
            'Recharge dans le dataviewgrid la source, sans boite de dialogue, et teste si toutes les colonnes ont été lues
            If File.Exists(TextSourceFile.Text) Then
                ' TSV always uses a tab. CSV uses the text box as entered, which allows up to 5
                ' characters, so a multi-character separator such as "][" is passed as a whole.
                Dim separatedChar As String = vbTab
                If RadioButtonCSV.Checked Then separatedChar = TextCSVvalue.Text
                If GridViewMgnt.DGVimport(DataGridImport, TextSourceFile.Text, separatedChar, CheckBoxHeader.Checked, CheckBoxMultiLine.Checked, True, True, False) Then
                    'réaffichage des valeurs dans le dialogue de l'onglet 1
                    UpdateWindowImport(TextSourceFile.Text)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- reloading file content operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>Choix du séparateur TAB utilisé pour le fichier de données</summary>
    ''' <remarks>Devient le caractère de séparation, invisible pour le user les futurs calculs d'import</remarks>
    Private Sub RadioButtonTSV_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonTSV.CheckedChanged
        Try
            ' Only visibility changes here. Which separator is used is decided at read time from
            ' RadioButtonCSV.Checked.
            TextCSVvalue.Visible = False
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unable to set false the TSV text aera.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Choix du séparateur , ; | utilisé pour le fichier de données</summary>
    Private Sub RadioButtonCSV_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonCSV.CheckedChanged
        Try
            TextCSVvalue.Visible = True
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unable to set true the CSV text aera.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ImportDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Because KeyPreview is True in the designer, the form receives key presses before the
            ' focused control, on every step.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub
    ''' <summary>Paramétrage des propriétés de la fenêtre au Load</summary>
    Private Sub ImportDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Paramétrage du DatagridView
            GridViewMgnt.SetGridViewStyle(DataGridImport)
            GridViewMgnt.SetGridViewStyle(DataGridResult)

            'Onglet initial
            Me.TabControlImport.SelectedTab = TabPageSource
            'Paramétrage des images de repérage de l'étape
            PictureStepPrevious.Image = Me.ImageListTabPage.Images("stop")
            ' The step pictures are looked up by ImageListTabPage key, so the tab pages' ImageKey
            ' values must exist in that list.
            PictureStepNext.Image = Me.ImageListTabPage.Images(TabPageAssociation.ImageKey)
            LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageSource)

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- loading window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>Choix si multiligne ou non</summary>
    Private Sub CheckBoxMultiLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMultiLine.CheckedChanged
        Try
            'multiline actif, la ligne d'entête est forcé à vrai puisqu'un champ ne peut pas être un multiline en: titre.
            CheckBoxHeader.Enabled = Not (CheckBoxMultiLine.Checked)
            Dim headerChanged As Boolean = (CheckBoxHeader.Checked <> CheckBoxMultiLine.Checked)
            ' When this changes the value, CheckBoxHeader_CheckedChanged runs as well. That
            ' handler has its own reload prompt when a file and rows are present.
            CheckBoxHeader.Checked = CheckBoxMultiLine.Checked
            Dim selectedFile As String = TextSourceFile.Text.ToString

            If Not headerChanged AndAlso TextSourceFile.TextLength > 0 AndAlso DataGridImport.RowCount > 0 Then
                If DialogMgnt.DialogTrueFalse("Souhaitez-vous relancer la lecture des données ?", "Import") = True Then
                    If GridViewMgnt.ImportCSVorTSV(DataGridImport, selectedFile, selectedFile, RadioButtonCSV.Checked, "Import", CheckBoxHeader.Checked, TextCSVvalue.Text, CheckBoxMultiLine.Checked, False) Then
                        UpdateWindowImport(selectedFile)
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- setting multiline choice operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    'Choix si un header de nomenclature des colonnes est présent en et première des champs
    Private Sub CheckBoxHeader_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHeader.CheckedChanged
        Try
            ' A reload is offered only when a path is shown and rows were already read. Both
            ' operands of And are evaluated.
            If TextSourceFile.TextLength > 0 And DataGridImport.RowCount > 0 Then
                Dim selectedFile As String = TextSourceFile.Text.ToString
                If DialogMgnt.DialogTrueFalse("Souhaitez-vous relancer la lecture des données ?", "Import") = True Then
                    If GridViewMgnt.ImportCSVorTSV(DataGridImport, selectedFile, selectedFile, RadioButtonCSV.Checked, "Import", CheckBoxHeader.Checked, TextCSVvalue.Text, CheckBoxMultiLine.Checked, False) Then
                        UpdateWindowImport(selectedFile)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- validating import header configuration failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Initialise le champ d'association destination de la liste Association</summary>
    ''' <remarks>Efface la valeur de la colonne d'association, libère les champs de la liste "Source"</remarks>
    Private Sub InitAssociatedField()
        Dim itemSearch As ListViewItem
        Try
            ' With an empty destination list, the source colours are not reset either.
            If Not (ListFieldDestination.Items.Count > 0) Then Exit Try
            logIt("Initializing Destination field.")
            'efface l'association de chaque champ destination
            For Each itemSearch In ListFieldDestination.Items
                If itemSearch.SubItems.Count <= 1 Then
                    ' The second subitem is created so later code can always index SubItems(1).
                    itemSearch.SubItems.Add("")
                Else
                    itemSearch.SubItems(1).Text = ""
                End If
            Next itemSearch
            'valide les associables en enlevant l'accentuation
            For Each itemSearch In ListHeaderSource.Items
                itemSearch.ForeColor = Nothing
            Next itemSearch

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- initializing associated list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Association entre le champ Source et Destination</summary>
    Private Sub ButtonAssociatedIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAssociatedIt.Click
        Dim indexItemSelected As Integer
        Dim sourceItem As ListViewItem
        Dim destinationItem As ListViewItem

        Try
            If ListHeaderSource.SelectedItems Is Nothing Or ListFieldDestination.SelectedItems Is Nothing Then Exit Try
            logIt("Associate source value to destination field.")
            'Boucle les associations sources à travers les champs destinations
            indexItemSelected = 0
            destinationItem = Nothing
            For Each sourceItem In ListHeaderSource.SelectedItems
                ' The n-th selected source is paired with the n-th selected destination, and the
                ' loop stops when the destinations run out. With no destination selected, this
                ' index throws, and the Catch logs the error.
                destinationItem = ListFieldDestination.SelectedItems(indexItemSelected)
                If destinationItem.SubItems.Count <= 1 Then
                    destinationItem.SubItems.Add("")
                End If
                'Retire l'ancienne association: remet la couleur par défaut au champ libéré et vide le subitem associé
                If Len(destinationItem.SubItems(1).Text) > 0 Then
                    For Each itemSearch As ListViewItem In ListHeaderSource.Items
                        If itemSearch.Text = destinationItem.SubItems(1).Text And itemSearch.ForeColor = Color.DarkBlue Then
                            itemSearch.ForeColor = Nothing
                            destinationItem.SubItems(1).Text = Nothing
                            Exit For
                        End If
                    Next
                End If

                'Affecte la nouvelle Association de la source choisie
                If sourceItem.ForeColor <> Color.DarkBlue Then
                    destinationItem.SubItems(1).Text = sourceItem.Text
                    ListHeaderSource.SelectedItems(indexItemSelected).ForeColor = Color.DarkBlue
                End If

                indexItemSelected += 1
                If indexItemSelected >= ListFieldDestination.SelectedItems.Count Then Exit For
            Next 'boucle double sélection source et destination
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- setting Source field to Destination field operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>Association automatique de tous les champs Source à tous les champs Destinations</summary>
    Private Sub ButtonAssociatedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAssociatedAll.Click
        Dim indexItemSource As Integer
        Dim destinationItem As ListViewItem

        Try
            If ListHeaderSource.Items Is Nothing Or ListFieldDestination.Items Is Nothing Then Exit Try
            logIt("Associate all source values to destination fields.")

            ' Only Yes proceeds. No and Cancel from the YesNoCancel box both leave the
            ' associations unchanged.
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 1, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then

                'Boucle les associations sources à travers les champs destinations
                indexItemSource = 0
                destinationItem = Nothing
                For Each sourceItem As ListViewItem In ListHeaderSource.Items

                    ' Only sources not yet associated are counted. They go in order to the
                    ' destinations still empty, existing entries being kept. For example, sources
                    ' A (associated to X), B and C with destinations X, Y and Z give B to Y and C to Z.
                    If sourceItem.ForeColor = Color.DarkBlue Then Continue For
                    Do While indexItemSource < ListFieldDestination.Items.Count AndAlso ListFieldDestination.Items(indexItemSource).SubItems.Count > 1 AndAlso Len(ListFieldDestination.Items(indexItemSource).SubItems(1).Text) > 0
                        indexItemSource += 1
                    Loop
                    If indexItemSource >= ListFieldDestination.Items.Count Then Exit For
                    destinationItem = ListFieldDestination.Items(indexItemSource)
                    If destinationItem.SubItems.Count <= 1 Then
                        destinationItem.SubItems.Add("")
                    End If

                    destinationItem.SubItems(1).Text = sourceItem.Text
                    sourceItem.ForeColor = Color.DarkBlue
                    indexItemSource += 1
                    If indexItemSource >= ListFieldDestination.Items.Count Then Exit For
                Next sourceItem 'double boucle de sélection source et destination
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- setting all Source fiels to Destination fields operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>Ajoute une association au champs destination</summary>
    ''' <remarks>Pour remplir un champs destination par plusieurs champs sources</remarks>
    Private Sub ButtonAssociatedItMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAssociatedItMore.Click
        Dim indexItemSelected As Integer
        Dim sourceItem As ListViewItem
        Dim destinationItem As ListViewItem

        Try
            If ListHeaderSource.SelectedItems Is Nothing Or ListFieldDestination.SelectedItems Is Nothing Then Exit Try
            logIt("Upgrade destination field from source value.")

            'Boucle les associations sources à travers les champs destinations
            indexItemSelected = 0
            destinationItem = Nothing
            For Each sourceItem In ListHeaderSource.SelectedItems
                destinationItem = ListFieldDestination.SelectedItems(indexItemSelected)
                If destinationItem.SubItems.Count <= 1 Then
                    destinationItem.SubItems.Add("")
                End If
                ' Extra sources are appended with "|", for example "Name|First". The same
                ' character is the separator used by the import lookup, the removal code and the
                ' configuration reload, so a source header containing "|" cannot be told apart
                ' from two sources.
                destinationItem.SubItems(1).Text = If(Len(destinationItem.SubItems(1).Text) > 0, destinationItem.SubItems(1).Text & "|", "") + sourceItem.Text
                ' No DarkBlue check is made here, so one source may feed several destinations.
                sourceItem.ForeColor = Color.DarkBlue
                indexItemSelected += 1
                If indexItemSelected >= ListFieldDestination.SelectedItems.Count Then Exit For
            Next 'boucle double sélection source et destination
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- setting Source field to Destination operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>Tentative d'association automatique des Champs Source aux Champs Destination</summary>
    Private Sub ButtonAssociatedAuto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAssociatedAuto.Click
        Try
            logIt("Automatic association between source and destination.")

            'Boucle les associations sources à travers les champs destinations
            For Each itemSource As ListViewItem In ListHeaderSource.Items
                For Each itemDestination As ListViewItem In ListFieldDestination.Items
                    If itemDestination.SubItems.Count <= 1 Then
                        itemDestination.SubItems.Add("")
                    End If
                    ' A match requires an empty destination, an unassociated source and equal
                    ' names ignoring case. Each source takes at most the first such destination.
                    If Len(itemDestination.SubItems(1).Text) <= 0 And itemSource.ForeColor <> Color.DarkBlue AndAlso UCase(itemSource.Text) = UCase(itemDestination.Text) Then
                        itemDestination.SubItems(1).Text = itemSource.Text
                        itemSource.ForeColor = Color.DarkBlue
                        Exit For
                    End If
                Next 'boucle sur les destination
            Next 'boucle sur les source

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- setting field automatic Source to Destination operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    'supprime l'association d'un champ sélectionné
    Private Sub ButtonUnassociatedIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUnassociatedIt.Click
        Try
            If ListFieldDestination.SelectedItems Is Nothing Then Exit Try
            logIt("Removing Source-Destination association.")

            For Each dfItem As ListViewItem In ListFieldDestination.SelectedItems
                For Each sfItem As ListViewItem In ListHeaderSource.Items
                    ' A destination without a second subitem is skipped.
                    If dfItem.SubItems.Count <= 1 Then Exit For
                    ' The "|" list is rebuilt without the current source's name, once per source.
                    ' For example, "A|B|Z" with sources A and B ends as "Z". Names that match no
                    ' source are kept.
                    If Split(dfItem.SubItems(1).Text, "|").Length > 1 Then
                        'Cas où le champ Destination associe plusieurs champs séparés par un |
                        Dim dfValue As String() = Split(dfItem.SubItems(1).Text, "|")
                        dfItem.SubItems(1).Text = Nothing
                        For i As Integer = 0 To dfValue.Length - 1
                            If sfItem.Text = dfValue(i) Then
                                sfItem.ForeColor = Nothing
                            Else
                                If Len(dfItem.SubItems(1).Text) > 0 Then dfItem.SubItems(1).Text = dfItem.SubItems(1).Text + "|"
                                dfItem.SubItems(1).Text = dfItem.SubItems(1).Text & dfValue(i)
                            End If

                        Next
                    ElseIf sfItem.Text = dfItem.SubItems(1).Text Then
                        sfItem.ForeColor = Nothing
                        dfItem.SubItems(1).Text = Nothing
                    End If
                Next
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unsetting Destination field operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    'supprime toutes les associations
    Private Sub ButtonUnassociatedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUnassociatedAll.Click
        Try
            If ListFieldDestination.Items Is Nothing Then Exit Try
            logIt("Removing all Source-Destination association.")

            For Each dfItem As ListViewItem In ListFieldDestination.Items
                For Each sfItem As ListViewItem In ListHeaderSource.Items
                    If dfItem.SubItems.Count <= 1 Then Exit For
                    ' An exact single match frees its source. A "|" list frees every listed source
                    ' and is cleared whole. A single name that matches no source is left in place.
                    If sfItem.Text = dfItem.SubItems(1).Text Then
                        sfItem.ForeColor = Nothing
                        dfItem.SubItems(1).Text = Nothing
                    ElseIf dfItem.SubItems(1).Text.Contains("|") Then
                        Dim nbValue() As String = Split(dfItem.SubItems(1).Text, "|")
                        For Each valueField As String In nbValue
                            For Each sfField As ListViewItem In ListHeaderSource.Items
                                If sfField.Text = valueField Then sfField.ForeColor = Nothing
                            Next
                        Next
                        dfItem.SubItems(1).Text = Nothing
                    End If
                Next
            Next 'boucle double sélection source et destination
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- unsetting all Destination fields operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    'Ouvre un fichier de configuration de la structure des champs
    Private Sub ToolButtonOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolButtonOpenAssociation.Click
        'Copie la liste actuelle dans une liste temporaire qui reçoit le fichier de configuration
        Dim listDFtempo As New System.Windows.Forms.ListView
        Try
            ' The configuration is read into a copy, so ListFieldDestination is unchanged when the
            ' load fails or is cancelled.
            ListViewMgnt.CopyToLV(ListFieldDestination, listDFtempo)
            ' The ";" separator must match the one used by ToolButtonSave_Click for saved files to
            ' load back.
            If ListViewMgnt.LVimportFromCSV(listDFtempo, Me.TabPageAssociation.Text, ";", False) Then
                Dim indexPosition As Integer = 0
                'Initialise la liste des Destinations en supprimant les valeurs d'association
                InitAssociatedField()

                For Each dfItem As ListViewItem In listDFtempo.Items
                    If dfItem.SubItems.Count > 1 Then
                        ' The destination is looked up by name. Saved destinations absent from the
                        ' current list are ignored.
                        indexPosition = ListViewMgnt.SearchListVPositionValue(ListFieldDestination, dfItem.Text, 1, True, True, -1, Nothing, Nothing)
                        If indexPosition <> -1 Then
                            If ListFieldDestination.Items(indexPosition).SubItems.Count > 1 Then
                                ListFieldDestination.Items(indexPosition).SubItems(1).Text = dfItem.SubItems(1).Text
                            Else
                                ListFieldDestination.Items(indexPosition).SubItems.Add(dfItem.SubItems(1).Text)
                            End If
                        End If
                    End If
                Next dfItem
                'valide les associables en enlevant l'accentuation
                For Each itemSearch As ListViewItem In ListHeaderSource.Items
                    ' Colours are recomputed from the loaded texts. A saved source name missing
                    ' from the current file stays in the destination text but colours nothing.
                    itemSearch.ForeColor = Nothing
                Next itemSearch
                'accentue les valeurs associées 
                For Each itemSearch As ListViewItem In ListFieldDestination.Items
                    If itemSearch.SubItems.Count > 1 And itemSearch.ForeColor <> Color.DarkBlue Then
                        If Split(itemSearch.SubItems(1).Text, "|").Length > 1 Then
                            Dim valueField As String() = Split(itemSearch.SubItems(1).Text, "|")
                            For i As Integer = 0 To valueField.Length - 1
                                For Each itemFound As ListViewItem In ListHeaderSource.Items
                                    If itemFound.Text = valueField(i) Then
                                        itemFound.ForeColor = Color.DarkBlue
                                        Exit For
                                    End If
                                Next ' boucle recherche de la source cherchée
                            Next 'boucle multiple sur la présence de plusieurs champs représentés dans une intitulé Destination
                        Else
                            For Each itemFound As ListViewItem In ListHeaderSource.Items
                                If itemFound.Text = itemSearch.SubItems(1).Text Then
                                    itemFound.ForeColor = Color.DarkBlue
                                    Exit For
                                End If
                            Next ' boucle recherche de la source cherchée
                        End If 'test présence valeur au SF(1)
                    End If 'test présence Destination associé et absence de la couleur associée
                Next 'boucle sur la liste destination
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- opening configuration of association operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            listDFtempo = Nothing
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    'Sauvegarde la liste actuement paramètre de structure du fichier source
    Private Sub ToolButtonSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolButtonSaveAssociation.Click
        Try
            ' The ";" separator here must match the one used when the configuration is loaded in
            ' ToolButtonOpen_Click.
            ListViewMgnt.LVexportToCSV(ListFieldDestination, Me.TabPageAssociation.Text, ";", False, False, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- saving configuration of associoation operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Initialiser les associations</summary>
    Private Sub ToolButtonInitAssociation_Click(sender As Object, e As EventArgs) Handles ToolButtonInitAssociation.Click
        Try
            InitAssociatedField()
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- initializing associated list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'bouton next actif uniquement si au moins une association existe
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>Revenir sur les tabs à gauche</summary>
    Private Sub ButtonPrevious_Click(sender As Object, e As EventArgs) Handles ButtonPrevious.Click
        Dim tabSelected As String
        Try
            BusyMgnt.Busy(Nothing, False, False)
            ' Navigation switches on the tab page Name. Each Case also covers the edge tab, so
            ' repeating a step at either end lands on the same page.
            tabSelected = Me.TabControlImport.SelectedTab.Name

            Select Case tabSelected
                Case Me.TabPageResult.Name
                    Me.TabControlImport.SelectedTab = Me.TabPageAssociation
                    ButtonPrevious.Enabled = True
                    'bouton next actif uniquement si au moins une association existe
                    ButtonNext.Enabled = Not isAssociatedListEmpty()
                    PictureStepPrevious.Image = Me.ImageListTabPage.Images(Me.TabPageSource.ImageKey)
                    PictureStepNext.Image = Me.ImageListTabPage.Images(Me.TabPageResult.ImageKey)
                    LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageAssociation)
                    ButtonOK.Enabled = False

                    ' The result grid is kept when going back. Returning to step 3 rebuilds it
                    ' from scratch.
                    LabelNbResult.Text = DataGridResult.Rows.Count.ToString

                Case Me.TabPageAssociation.Name, Me.TabPageSource.Name
                    Me.TabControlImport.SelectedTab = Me.TabPageSource
                    ButtonPrevious.Enabled = False
                    ' Next on step 1 depends only on the path existing, not on rows having been
                    ' read.
                    ButtonNext.Enabled = System.IO.File.Exists(Me.TextSourceFile.Text)
                    PictureStepPrevious.Image = Me.ImageListTabPage.Images("stop")
                    PictureStepNext.Image = Me.ImageListTabPage.Images(Me.TabPageAssociation.ImageKey)
                    LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageSource)

            End Select
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- going previous tab operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub ButtonPrevious_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevious.MouseHover
        Try
            Me.ButtonPrevious.ImageKey = "Previous"
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- mouse hover previous operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Private Sub ButtonPrevious_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrevious.MouseLeave
        Try
            Me.ButtonPrevious.ImageKey = "PreviousPlus"

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- mouse leave previous operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Passer aux tabs de droite</summary>
    Private Sub ButtonNext_Click(sender As Object, e As EventArgs) Handles ButtonNext.Click
        Dim TabSelected As String
        Try
            BusyMgnt.Busy(Nothing, False, False)
            TabSelected = Me.TabControlImport.SelectedTab.Name

            Select Case TabSelected
                Case Me.TabPageSource.Name
                    Me.TabControlImport.SelectedTab = Me.TabPageAssociation
                    ButtonPrevious.Enabled = True
                    'bouton next actif uniquement si au moins une association existe
                    ButtonNext.Enabled = Not isAssociatedListEmpty()
                    PictureStepPrevious.Image = Me.ImageListTabPage.Images(Me.TabPageSource.ImageKey)
                    PictureStepNext.Image = Me.ImageListTabPage.Images(Me.TabPageResult.ImageKey)
                    LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageAssociation)

                Case Me.TabPageAssociation.Name, Me.TabPageResult.Name
                    Me.TabControlImport.SelectedTab = Me.TabPageResult
                    ButtonPrevious.Enabled = True
                    ButtonNext.Enabled = False
                    PictureStepPrevious.Image = Me.ImageListTabPage.Images(Me.TabPageResult.ImageKey)
                    PictureStepNext.Image = Me.ImageListTabPage.Images("stop")
                    LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageResult)
                    ' Refresh repaints the result page immediately, before ImportToResultGrid
                    ' holds the UI thread for the whole file.
                    Me.TabControlImport.Refresh()
                    ' ButtonOK is enabled only when the result grid was built without an
                    ' exception.
                    ButtonOK.Enabled = ImportToResultGrid()
                    LabelNbResult.Text = DataGridResult.Rows.Count.ToString
            End Select

        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- going next tab operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub ButtonNext_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.MouseHover
        Try
            ButtonNext.ImageKey = "Next"
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- mouse hover next operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Private Sub ButtonNext_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNext.MouseLeave
        Try
            ButtonNext.ImageKey = "NextPlus"
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- mouse leave previous operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>Vérifie si la valeur correspond au champ obligatoire de la table de destination</summary>
    Private Sub DataGridResult_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridResult.CellEndEdit
        Dim cellFault As Boolean
        Try
            ' Without a mandatory list, edits never change a row's colour.
            If mandatoryFields Is Nothing Then Exit Try

            cellFault = False
            'si le champ fait partie des champs obligatoires, teste sa validité
            For Each rowCell As DataGridViewCell In DataGridResult.Rows(e.RowIndex).Cells
                If mandatoryFields.Contains(rowCell.OwningColumn.HeaderText) Then
                    If rowCell.Value Is Nothing Then
                        cellFault = True
                    Else
                        If Len(rowCell.Value.ToString) <= 0 Then cellFault = True
                    End If
                End If
            Next
            'condition de mise en couleur de la ligne
            If cellFault = True Then
                'la ligne complète est colorée non validée par rapport à l'absence de champ obligatoire renseignée
                DataGridResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = UnautorizedRowColor
            Else
                ' This restores the colour captured in ImportToResultGrid, which is white until
                ' some row has been flagged.
                DataGridResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = AutorizedRowColor
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- processing edited cell operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Private Sub DataGridResult_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridResult.RowsRemoved
        Try
            ' Keeps the count in step with user deletions and with the removals made by
            ' ButtonOK_Click.
            LabelNbResult.Text = Me.DataGridResult.Rows.Count.ToString
        Catch ex As Exception
            ErrorListMgnt.AddError("ImportDlg- updating rows count from row removed operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
