' Partial of the main form that supplies its localized text and its database lifecycle actions.
' SetLocalMessage registers a French and an English set of numbered messages under the form name,
' then switches to the preferred language. The other methods read those messages back by number: 7
' and 34 when closing, 33, 39 and 47 when creating a database, and 36 for a missing recent file.
' NewDataBase asks for a path and an optional key, builds the default tree, saves it while keeping
' a copy of any file it replaces, and then hands the path to SetFileName. SetFileName records the
' path in the title, the recent-file list and the preferences. EndProgram confirms pending
' changes, stores layout preferences and closes the application.
Imports System.IO
Imports LibraryGlobal


Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

#Region "Const"

#End Region

    '#########################################################################
#Region "Controls"

#End Region


    '#########################################################################
    Private Function SetLocalMessage(Optional ByVal updateMsg As Boolean = False) As Boolean
        ' Stays False when no current language exists or any registration throws; it is set to
        ' True only after both language blocks and the default-language switch have finished.
        Dim theReturn As Boolean = False

        Try
            ' Every call in the first block passes this key, so those messages are stored as the
            ' French set; it is reassigned to "English" before the second block.
            Dim theCurrentLanguage As String = "France"
            ' Message number passed to SetFormMessage; it is set to 1 at the start of each
            ' language block and increased after each message, so the same number names the same
            ' message in both languages.
            Dim theFormCurrent As Integer

            'Check constant entry
            If Len(theFormName) <= 0 Then
                ' Len of Nothing is 0, so an unset name is replaced by the form's own Name just as
                ' an empty one is, and every later registration and lookup uses that key.
                theFormName = MyBase.Name
            End If

            ' With no current language, nothing is registered: the language menu item is disabled,
            ' an error naming the form is queued and the function returns False.
            If LanguageMgnt.currentLanguage Is Nothing Then
                DisplayMenuItemLanguage.Enabled = False
                ErrorListMgnt.AddError("MultiPassWord- unable to set default labels of GUI." & "|" & theFormName)
            Else

                ' The title is registered for the French language before any numbered message.
                LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "MultiPassWord", theCurrentLanguage, True, updateMsg)
                ' Numbering starts at 1; inserting or removing a line here without doing the same
                ' in the English block would shift every later number, and callers such as
                ' EndProgram and NewDataBase would then show the wrong text.
                theFormCurrent = 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Propriétés", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Statistique", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoOption, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Corbeille", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Vos Mots de Passe", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Aucun mot de passe ne correspond à la recherche.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 7, the confirmation EndProgram asks for when ButtonStatusAlert is
                ' enabled.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Les modifications de votre Base n'ont pas été enregistrées.[BR]Confirmez-vous sa fermeture sans la sauvegarder ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Votre base a été modifiée.[BR]N'oubliez pas de l'enregistrer via l'item Sauver du menu principal ou le raccourci clavier Ctrl+S, pour conserver les changements.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Un Titre et un Pseudo/Identifiant sont obligatoires.[BR]Veuillez en saisir au moins ces deux informations, pour effectuer l'ajout.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Titre déjà existant, veuillez en donner un autre, pour finaliser.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Impossible de valider les propriétés sans le mot de passe principal de confirmation.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Entrez le label de la Catégorie à ajouter.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Label déjà existant, veuillez en donner un autre.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Modifiez le label de la Catégorie sélectionnée :", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirmez-vous la suppression de la Catégorie sélectionnée ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirmez-vous la suppression du mot de passe ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirmez-vous la suppression définitive des éléments de la Corbeille ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Mise à jour du Mot de Passe...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 19, the warning about large images.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Attention :[BR][BR]L'ajout d'une image de grande taille (ou résolution) augmente la taille du fichier de la base. Cela diminue les performances d'enregistrement et de sauvegarde automatique (temps plus long).[BR][BR]Il est conseillé d'utiliser cette capacité avec contrôle.[BR][BR]Son accès est masqué en mode Interface Simplifiée.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Catégorie", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Titre", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Login", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Password", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Expiration", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoWeb, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Fichier", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoNote, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Créé le", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Modifié le", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Icone Catégorie", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Personnalisé #1", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Il est important de se rappeler de son mot de passe principal ![BR]Gardez à l'esprit : si vous oubliez votre mot de passe unique, vous perdrez l'accès à votre Base de Mots de Passe.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 33, shown by NewDataBase after a key has been entered and confirmed.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Le mot de passe principal, permettant l'ouverture d'une Base de Mots de Passe, n'est pas stocké sur votre ordinateur ou sur un site Web.[BR][BR]Il n'est pas possible de le réinitialiser et donc de vous le restituer si vous l'oubliez ! La perte de ce mot de passe unique signifie la perte de l'accès aux données cryptées et enregistrées dans la Base du Logiciel.[BR][BR]Assurez-vous de définir un mot de passe unique que vous pourrez correctement mémoriser.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 34, the question EndProgram asks when PasswordEdited is set.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Attention, au moins une valeur du mot de passe courant a été modifiée,[BR]souhaitez-vous continuer sans enregistrer les modifications ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Mot de passe non conforme.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 36, shown by CheckExistRecentDatabase before the recent file path.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Le fichier demandé, de la base de mots de passe, n'existe pas.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirmez-vous la suppression de toutes les Catégories, sans exception ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Anomalie sur une sélection non conforme,[BR]souhaitez-vous la supprimer ?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 39, the busy text NewDataBase shows while it builds the database.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Création d'une nouvelle base pour mots de passe....", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Une version plus récente du logiciel est disponible en télécharement.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Vous utilisez la dernière version du logiciel.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Uniquement pour les liens Web (URL)", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 43, the last one before the gap.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Impossible d'ouvrir une valeur vide", theCurrentLanguage, True, updateMsg)
                ' Increasing by 2 leaves number 44 without a message in this method; the next
                ' message is 45.
                theFormCurrent += 2
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Sécurisation supplémentaire, mais optionnelle.[BR]", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Fichier protégé par un mot de passe.[BR]", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 47, shown by NewDataBase when the confirmation key differs from the
                ' first entry.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Impossible de créer une nouvelle base, le mot de passe de confirmation est différent.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 48, the last one before the second gap.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Mise à jour de la date de modification...", theCurrentLanguage, True, updateMsg)
                ' Increasing by 2 here leaves number 49 without a message; the next message is 50.
                theFormCurrent += 2
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Chargement des Labels par défaut...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Enregistrement des Labels dans la base... Merci de patienter un long moment :-)", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Chargement de l'accès à la liste des Languages...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Ouverture de la dernière base connue : ", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Vérification d'une nouvelle version logicielle...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Ouverture de la base de Mots de Passe...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Optionel : entrez un mot de passe pour limiter l'accès puis clic sur Valider, sinon Annuler.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Message 57, the last French message.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirmez le mot de passe", theCurrentLanguage, True, updateMsg)

                ' The same title and the same numbering are now registered for the English
                ' language.
                theCurrentLanguage = "English"
                LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "MultiPassWord", theCurrentLanguage, True, updateMsg)

                ' The counter is reset so that English messages take the same numbers 1 to 57,
                ' including the gaps at 44 and 49.
                theFormCurrent = 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Properties", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Statistic", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoOption, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' Number 4 uses cIcoTrash in this block, where the French block registers a
                ' literal word for the same number.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoTrash, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Password Folder", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "According to search password, there is no result.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 7, read by EndProgram.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Your current database is not recorded. Do you want to close it without save it?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Your database has been changed.[BR]Don't forget to save it with Save item of main menu or Ctrl+S keyboard using.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Title and Login/Id values are necessary.[BR]Please complete it before to add a new password.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Title already exist, please give another one.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Unable to validate properties without main password confirmation.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Enter new label Category.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Label already exist, please give another one.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Change label of selected Category:", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Please, do you confirm delete of selected Category?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Please, do you confirm delete of Password?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Please, do you confirm empty Password Trash?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Updating password content...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Warning:[BR][BR]The addition of a large image (or resolution) increases the size of the database file. This reduces the performance recording and automatic backup (more process time).[BR][BR]It is advisable to use this ability with control.[BR][BR]Its access is hidden in Simplified Interface Mode.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Category", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Title", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Login", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Password", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Expiration", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoWeb, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "File", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, cIcoNote, theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Created", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Changed", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Category Icon", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Custom #1", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Remember your password![BR]Keep in mind: If you forget your password, you will loose the access to your Password Database.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 33, read by NewDataBase.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Your password is not stored in your computer, to a web server and to an internet provider.[BR]This means that the software don't know anything about your password. Consequently there is no way to reset or to restore your password, if you forget it.[BR][BR]If you forget your password, you will loose access to Password Database.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 34, read by EndProgram.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "One value of current password has been changed,[BR]do you confirm to continue without recording it?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Password is not correct.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 36, read by CheckExistRecentDatabase.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Unable to open password database. Source file does not exist.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Please, do you confirm delete of all Categories?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Critical issue on selection,[BR]do you want to delete it?", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 39, the NewDataBase busy text.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Building new password database....", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "New software release is available for downloading.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "You are using the last software release.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Only for the Web links (URL).", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Unable to open empty value", theCurrentLanguage, True, updateMsg)
                ' Same skip as in the French block, which leaves number 44 without a message.
                theFormCurrent += 2
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Adding optional security.[BR]", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "File is protected with a password.[BR]", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                ' English message 47, the key-mismatch message.
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Unable to build database, password confirmation is different.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Updating the changed date...", theCurrentLanguage, True, updateMsg)
                ' Same skip as in the French block, which leaves number 49 without a message.
                theFormCurrent += 2
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Setting default application Labels...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Writing Labels database... Please wait a long time :-)", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Setting Languages list...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Asking to access to last password database: ", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Checking new software release...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Opening Password database...", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Option: to limit the access enter a password and clic Validate else Cancel.", theCurrentLanguage, True, updateMsg)
                theFormCurrent += 1
                LanguageMgnt.currentLanguage.SetFormMessage(theFormName, theFormCurrent, "Confirm the password", theCurrentLanguage, True, updateMsg)

                ' After both sets exist, the active language is taken from the "Language"
                ' preference in the "Global" section, with "France" used when no preference is
                ' stored. This is why the form shows the saved language and not the last block
                ' registered.
                LanguageMgnt.SetDefaultLanguage(PreferencesMgnt.GetPreferences("Language", "France", "Global"))
                ' Reached only after every registration call has returned without throwing.
                theReturn = True
            End If

        Catch e As Exception
            ' An exception part way through leaves the messages already registered in place and
            ' the later ones missing; the function then returns False.
            ErrorListMgnt.AddError("MultiPassWord- setting default language labels operation failed." & "|" & e.Message)
        End Try

        ' A False result tells the caller that the labels could not be set.
        Return theReturn

    End Function

    '#########################################################################
    Private Function GetDefaultTitle() As String
        ' ProductName is the fallback, used when there is no current language or when the lookup
        ' throws.
        Dim theTitle As String = Me.ProductName
        Try
            If LanguageMgnt.currentLanguage IsNot Nothing Then
                ' Reads the title registered under theFormName by SetLocalMessage for the active
                ' language.
                theTitle = LanguageMgnt.currentLanguage.GetFormTitle(theFormName)
            End If

        Catch e As Exception
            ' The error is queued, and the caller still receives a usable title, the ProductName.
            ErrorListMgnt.AddError("MultiPassWord- unable to get default title." & "|" & e.Message)
        End Try

        ' NewDataBase uses this title as the description in the save dialog filter.
        Return theTitle
    End Function

    '#########################################################################
    Private Sub logIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)
        Try
            ' Writing happens only when logActivity is set or the caller passes forceIt, so by
            ' default a call such as the one in EndProgram does nothing when logging is off.
            If logActivity Or forceIt Then
                ' Entries go to the event log as Information under the "MultiPassWord" source
                ' name.
                LogEventManagement.WriteTheLog(theInformation, "MultiPassWord", False, False, EventLogEntryType.Information)
            End If

        Catch ex As Exception
            ' The text that could not be logged is kept in the error message so it is not lost.
            ErrorListMgnt.AddError("MultiPassWord- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub

    '#########################################################################
    Private Function EndProgram() As Boolean
        ' Starts as True; only a refusal in one of the two confirmations sets it to False, and the
        ' caller reads False as "do not close".
        Dim theReturn As Boolean = True

        Try
            ' Not forced, so this line is written only when logActivity is on.
            Call logIt("Ending program...")

            ' PasswordEdited marks an entry whose changes have not been recorded.
            If PasswordEdited Then
                ' The dialog offers Yes, No and Cancel, and any answer other than Yes keeps the
                ' program open.
                If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(MyBase.Name, 34), , MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                    theReturn = False
                    ' Jumps to the label at the end of the Try block, skipping preference saving,
                    ' disposal and shutdown.
                    GoTo continueLabel
                Else
                    ' Cleared after a Yes, so the unsaved edit is given up.
                    PasswordEdited = False
                End If
            End If
            ' When ButtonStatusAlert is enabled, closing also needs the user to accept message 7;
            ' a False answer cancels in the same way.
            If ButtonStatusAlert.Enabled Then
                ' Message 7 is looked up under theFormName, the same key SetLocalMessage uses for
                ' registration.
                If Not DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(theFormName, 7)) Then
                    theReturn = False
                    GoTo continueLabel
                End If
            End If

            ' The splitter position is stored under the splitter's own name in the "Global"
            ' section.
            PreferencesMgnt.SetPreferences(SplitMainForm.Name.ToString, SplitMainForm.SplitterDistance, "Global")
            ' Column widths are stored under each column's name in the "Password" section.
            PreferencesMgnt.SetPreferences(ListMPWdata.Columns.Item(0).Name.ToString, ListMPWdata.Columns.Item(0).Width, "Password")
            PreferencesMgnt.SetPreferences(ListMPWdata.Columns.Item(1).Name.ToString, ListMPWdata.Columns.Item(1).Width, "Password")
            ' This list stores its first column width in the section named by XmlPasswordList, not
            ' in "Password".
            PreferencesMgnt.SetPreferences(ListViewEasyPassword.Columns.Item(0).Name.ToString, ListViewEasyPassword.Columns.Item(0).Width, XmlPasswordList)

            ' Stores the form's size.
            PreferencesMgnt.SaveFormSizePrefs(Me)

            ' Clears the clipboard only when the user has turned this option on.
            If ButtonStatusClearClipboard.Checked Then Clipboard.Clear()

            ' The form is disposed before the application close call; nothing in this method
            ' touches the form after this line.
            Me.Dispose()
            AppMgnt.CloseProgram()

' The label is inside the Try block, so the GoTo jumps above skip straight to the Return with
' theReturn False.
continueLabel:
        Catch ex As Exception
            ' Errors here are shown in a message box, not queued. theReturn is only changed by a
            ' refusal, so an exception thrown after both checks still returns True.
            MsgBox("Ending Main form operation failed:" & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        ' True means the shutdown path ran without a refusal.
        Return theReturn
    End Function

    '#########################################################################
    Public Sub SetFileName(ByVal theFile As String)
        ' Called by NewDataBase once a new file has been saved.
        Try
            ' Set first, because the title, the recent-file list and the last-database preference
            ' below all read this field.
            Me.defaultDatabase = theFile

            'Add by default in FileMenuRecentFile items list, the submenu of FileMenu menu
            Me.Text = StringMgnt.StrBefore(Me.Text, " - ") & " - " & Me.defaultDatabase

            ' The path is added to the recent-file list, and it is stored as "LastDatabase" in the
            ' "Global" section.
            PreferencesMgnt.AddRecentFile(Me.defaultDatabase, Me)
            ' Stored under "LastDatabase" in the "Global" section.
            PreferencesMgnt.SetPreferences("LastDatabase", Me.defaultDatabase, "Global")
            ' Turns the main controls on once a database file is in use.
            Call MainGUIenable(True)

        Catch e As Exception
            ' Errors are queued, so the caller never sees an exception from this method.
            ErrorListMgnt.AddError("MultiPassWord- setting openened database operation failed." & "|" & e.Message)
        End Try

    End Sub

    '#########################################################################
    Private Function NewDataBase() As Boolean
        ' Holds the path chosen in the save dialog. It is also read in the Finally block, but only
        ' when a backup was made, and by then it is set.
        Dim theDataBase As String
        ' Becomes True only after SaveDataBase succeeds, and the Finally block reads it to decide
        ' whether to restore the old file.
        Dim theReturn As Boolean = False
        ' Holds a copy of a file already at the chosen path until the new database is saved.
        Dim theBackup As String = ""

        Try
            ' The filter has the form "<title> (*.<ext>)|*.<ext>", with the title from
            ' GetDefaultTitle and the extension from cPwd; the dialog opens in defaultMainDir.
            theDataBase = DialogMgnt.DialogFileSave(Me.GetDefaultTitle & " (*." & cPwd & ")|*." & cPwd, cPwd, ApplicationTitle.Text, Nothing, Me.defaultMainDir, True)

            ' An empty path, for example after the dialog is cancelled, skips all the work, and
            ' the function returns False with no file touched.
            If Len(theDataBase) > 0 Then
                'Ask cryptkey, used to crypt the data
                _theCryptKey = DialogMgnt.DialogText(LanguageMgnt.GetMessage(73), System.IO.Path.GetFileName(theDataBase), Nothing, True, , True)

                ' An empty key is accepted: no confirmation or warning is shown, and the database
                ' is built and saved with the empty key.
                If Len(_theCryptKey) > 0 Then
                    'Confirm the CryptKey, used to crypt the data
                    If DialogMgnt.DialogText(LanguageMgnt.GetMessage(74), System.IO.Path.GetFileName(theDataBase), Nothing, True, , True) <> _theCryptKey Then
                        ' Message 47 is shown and nothing is built or written. No backup exists
                        ' yet, so the Finally block only logs.
                        Call DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 47))
                        ' Leaves the Try block; the Finally block runs before execution reaches
                        ' the Return at the label.
                        GoTo continueLabel
                    End If

                    Call DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 33)) 'Keep in mind: If you forget this key, you won't be able to open the database.
                End If

                ' IIf returns an Object, so ToString is needed to join it. With a key the busy
                ' text is message 39 followed by " Crypt-Key"; without a key it is message 39
                ' alone.
                BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 39) & (IIf(Len(_theCryptKey) > 0, " Crypt-Key", "")).ToString)
                ' The default tree is built with the key before any file on disk is changed, so a
                ' failure here leaves an existing file at the path untouched.
                Call DefaultDataTree(_theCryptKey)
                ' A file already at the chosen path is copied aside before it is deleted, so it
                ' can be put back when the save does not succeed.
                If File.Exists(theDataBase) Then
                    ' GetTempFileName creates an empty temporary file, and the copy below
                    ' overwrites it with the existing database.
                    Dim theTemp As String = Path.GetTempFileName()
                    ' If this copy throws, theBackup is still empty and the original file has not
                    ' been deleted, so nothing needs to be restored.
                    File.Copy(theDataBase, theTemp, True)
                    ' Recorded only after the copy succeeds, so the Finally block never restores
                    ' from an incomplete copy.
                    theBackup = theTemp
                    ' If the delete throws, the backup is already recorded, and the Finally block
                    ' copies it back over the still-present file, which leaves the file unchanged.
                    File.Delete(theDataBase)
                End If
                ' On success the tree is shown and the path is recorded through SetFileName; on
                ' failure theReturn stays False and the Finally block restores any backup.
                If SaveDataBase(theDataBase, _theCryptKey) Then
                    TreeViewData.Visible = True
                    theReturn = True
                    Call SetFileName(theDataBase)
                End If
            End If
            ' The normal exit also goes through the label so that every path ends at the single
            ' Return after the Finally block.
            GoTo continueLabel

        Catch ex As Exception
            ' An exception from any step is queued. theReturn is then False, so a backup, if one
            ' was made, is copied back.
            ErrorListMgnt.AddError("MultiPassWord- creating new database operation failed." & "|" & ex.Message)
        Finally
            ' Not forced, so this is written only when logActivity is on; it runs on every exit
            ' path, including a cancelled dialog.
            Call logIt("End of database building")
            ' A non-empty theBackup means a previous file was copied aside; for example, a path
            ' that did not exist leaves it empty and skips this block.
            If Len(theBackup) > 0 Then
                Try
                    ' The previous file is put back only when the new database was not saved;
                    ' after a successful save the new file stays.
                    If Not theReturn Then File.Copy(theBackup, theDataBase, True)
                    ' The temporary copy is deleted in both cases, so no backup file is left after
                    ' the method returns.
                    File.Delete(theBackup)
                Catch exBackup As Exception
                    ' A restore or cleanup failure is queued instead of thrown, so it cannot
                    ' replace the function's result.
                    ErrorListMgnt.AddError("MultiPassWord- restoring previous database file failed." & "|" & exBackup.Message)
                End Try
            End If
        End Try

' Reached after the Finally block, whether the exit was normal or through a GoTo.
continueLabel:
        ' False for a cancelled dialog, a key mismatch, a failed save or an exception.
        Return theReturn
    End Function

    '#########################################################################
    Private Function CheckExistRecentDatabase(ByVal theRecentFile As String, ByVal recentPos As Integer) As Boolean
        ' False unless the recent entry resolves to an existing file.
        Dim theReturn As Boolean = False

        ' Both the existence check and the menu rebuild are inside this Try, so any failure leaves
        ' the result False.
        Try
            'Check if selected recent file does exist
            If Not File.Exists(PreferencesMgnt.GetRecentFile(theRecentFile)) Then
                'Inform about non existing file
                Call logIt("Unable to open non existing file: " & theRecentFile)
                ' A missing file is found by no name lookup: it is named as its menu item shows it,
                ' and removed by its place (1 to 5) in the list.
                Call DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 36) & vbCrLf & vbCrLf & theRecentFile)

                'Remove the selected recent file
                PreferencesMgnt.RemoveRecentFile(recentPos)

                'Reset list of recent files
                PreferencesMgnt.LoadRecentFiles(Me, "FileMenuRecentFile", "FileMenuSepRecentFile")
            Else
                ' Only this branch returns True, so the caller goes on to open the file only when
                ' it still exists.
                theReturn = True
            End If

        Catch e As Exception
            ' The error is queued and the caller receives False, the same result as for a missing
            ' file.
            ErrorListMgnt.AddError("MultiPassWord- checking exist recent database operation failed." & "|" & e.Message)
        End Try

        ' False also means the recent-file menu may have been rebuilt without the entry at
        ' recentPos.
        Return theReturn
    End Function

End Class
