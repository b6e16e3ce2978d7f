' Seeds the language store with built-in French and English texts, so messages and labels exist
' even when no language file is loaded. AddDefaultMessage runs two blocks in sequence: it sets
' myCountry to the French key and registers generic messages, the InfoLabel class title and
' messages, and the title, messages, control texts and tips of the DialogFormName form, then sets
' myCountry to the English key and registers the same kinds of entries again. Each text reaches a
' setter with the caller's updateMsg flag, apart from a few calls that pass a fixed flag. One Try
' covers both blocks, so any failure ends the seeding and is logged, not thrown.
Imports LogEventManagement

Partial Public Module LanguageMgnt

    ''' <summary>
    ''' Language class manage all messages associated with a country language.
    ''' </summary>
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Class constructor, destructor and other methods"

#Region "Private methods"

        ''' <summary>
        ''' Define the default messages, not dependent to any external file.
        ''' </summary>
        ''' <param name="updateMsg">Default message replaces current message with same ID.</param>
        Private Sub AddDefaultMessage(Optional updateMsg As Boolean = False)
            ' A single Try wraps both language blocks, so an exception from any setter skips every
            ' call after it, including the whole English block if the failure happens in the
            ' French one. Entries registered before the failing call are not undone here. The
            ' handler only logs, so the caller gets no exception and cannot tell from a return
            ' value whether seeding finished.
            Try
                ' Holds the language key handed to every setter below. It is assigned once per
                ' block, so every call between two assignments files its text under the same
                ' language. The initial value is overwritten before the first setter runs, so no
                ' entry is ever registered under it.
                Dim myCountry As String = String.Empty

                '=======================================================================
                ' Default French messages
                '=======================================================================
                myCountry = cDefaultCountryName

                'List of messages.
                SetMessage(1, "Entrez la Langue de la base des messages :", myCountry, updateMsg)
                ' SetMessage takes the message ID, the text, the language key and the update flag,
                ' in that order. Message 2 is registered again in the English block with English
                ' words; the two calls differ only in the language argument, so that argument is
                ' what tells the two entries apart. Changing an ID here without changing its
                ' English twin leaves the two languages holding different texts under different
                ' numbers.
                SetMessage(2, "Désignation d'une Langue", myCountry, updateMsg)
                SetMessage(3, "Modifiez l'élément sélectionné", myCountry, updateMsg)
                SetMessage(4, "Langage", myCountry, updateMsg)
                SetMessage(5, "Enregistrement de Données", myCountry, updateMsg)

                ' Messages 2 and 7 carry nearly the same French wording but are separate IDs, so
                ' editing one does not change the other; each must be updated on its own, in both
                ' language blocks.
                SetMessage(6, "Entrez le nom du pays de la langue des Labels :", myCountry, updateMsg)
                SetMessage(7, "Désignation d'une langue", myCountry, updateMsg)
                SetMessage(8, "Première utilisation", myCountry, updateMsg)

                ' The confirmation texts here (9, 12, and later 17, 18) are worded as yes/no
                ' questions, ending with a question mark, so they read correctly in any prompt
                ' that expects a yes or no answer.
                SetMessage(9, "Confirmez-vous la suppression complète des informations ?", myCountry, updateMsg)
                SetMessage(10, "Lecture de Données", myCountry, updateMsg)
                SetMessage(11, "Souhaitez-vous ajouter l'entête du tableau ?", myCountry, updateMsg)
                SetMessage(12, "Confirmez-vous la suppression de tous les éléments du tableau ?", myCountry, updateMsg)
                SetMessage(13, "Est-il nécessaire de prendre en compte les entêtes ?", myCountry, updateMsg)
                SetMessage(14, "Sélection d'un dossier", myCountry, updateMsg)
                SetMessage(15, "Répondez à la question", myCountry, updateMsg)
                ' The ID comes from the named constant rather than a literal, so code that reads
                ' the text through the same constant reaches this entry whatever numeric value the
                ' constant holds. The English block uses the same constant, keeping the two
                ' languages on one key.
                SetMessage(LanguageMgnt.Translation.ID.DialogSelFile, "Sélection d'un fichier sur le disque dur", myCountry, updateMsg)

                SetMessage(17, "Confirmez-vous la suppression de l'élément ?", myCountry, updateMsg)
                SetMessage(18, "Confirmez-vous la suppression du ou des éléments sélectionnés ?", myCountry, updateMsg)

                ' File-type texts follow the file dialog filter layout: a display label, a
                ' vertical bar, then the pattern the dialog actually matches. Here the label is
                ' the part before the bar and "*.tsv" is the pattern after it. A text without the
                ' bar, or with an odd number of bar-separated parts, would not be a valid filter
                ' if assigned to a dialog's Filter property.
                SetMessage(19, "Format TSV - tabulation (*.tsv)|*.tsv", myCountry, updateMsg)
                SetMessage(20, "Fichier Texte (*.txt)|*.txt", myCountry, updateMsg)
                ' Several patterns in one filter entry are separated by semicolons after the bar,
                ' so the part "*.png;*.jpg;*.gif" makes the dialog list three extensions under a
                ' single label. The label before the bar is only displayed and does not take part
                ' in matching.
                SetMessage(LanguageMgnt.Translation.ID.TypeImage, "Fichier Image (*.png,*.jpg,*.jpg)|*.png;*.jpg;*.gif", myCountry, updateMsg)
                ' "*.*" matches every file name, so this entry gives a catch-all choice next to
                ' the typed filters.
                SetMessage(22, "Tous les fichiers (*.*)|*.*", myCountry, updateMsg)
                SetMessage(23, "Format CSV - point virgule (*.csv)|*.csv", myCountry, updateMsg)
                SetMessage(24, "Fichier Xml (*.xml)|*.xml", myCountry, updateMsg)
                SetMessage(25, "Programme (*.exe)|*.exe", myCountry, updateMsg)
                SetMessage(26, "Enregistrer les données dans un fichier", myCountry, updateMsg)
                SetMessage(27, "Sélection du répertoire que vous souhaitez utiliser.", myCountry, updateMsg)

                ' The text for this ID is not a literal: it is whatever
                ' LanguageMgnt.InvertDateFormat returns when this method runs. The English block
                ' passes the same member, so both languages receive the same value for this ID.
                SetMessage(LanguageMgnt.msgDATE_FORMAT1, LanguageMgnt.InvertDateFormat, myCountry, updateMsg)
                ' A custom .NET date pattern: "dd" is the two-digit day, "MM" (upper case) the
                ' two-digit month, "yyyy" the four-digit year, joined by dashes. Lower-case "mm"
                ' would mean minutes, so the case of the letters matters if this text is edited.
                ' Single-digit days and months get a leading zero.
                SetMessage(LanguageMgnt.msgDATE_FORMAT2, "dd-MM-yyyy", myCountry, updateMsg)

                ' The common action words (add, change, delete, close, cancel, duplicate, select,
                ' import, export, search) are keyed by module-level constants, so any code using
                ' those constants shares one text per language instead of each form holding its
                ' own copy.
                SetMessage(LanguageMgnt.msgADD, "Ajouter", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCHANGE, "Modifier", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgDELETE, "Supprimer", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCLOSE, "Fermer", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCANCEL, "Annuler", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgDUPLICATE, "Dupliquer", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgSELECT, "Sélectionner", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgIMPORT, "Importer", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgEXPORT, "Exporter", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgSEARCH, "Rechercher", myCountry, updateMsg)

                ' Message 40 ends with a colon and message 41 follows with a yes/no question, so
                ' the two read as a statement followed by a question about the same file.
                SetMessage(40, "Le fichier n'est pas dans le dossier de la Base principale :", myCountry, updateMsg)
                SetMessage(41, "Souhaitez-vous la copie du fichier dans le dossier de la Base principale ? Oui est recommandé.", myCountry, updateMsg)
                SetMessage(42, "Codes Postaux", myCountry, updateMsg)
                SetMessage(43, "Contacts", myCountry, updateMsg)
                SetMessage(44, "Sociétés", myCountry, updateMsg)

                SetMessage(45, "Confirmez-vous l'initialisation des champs de saisie Adresse ?", myCountry, updateMsg)
                ' Ends with a colon, as a lead-in before a list of choices; keeping the colon
                ' makes the text read as a prompt.
                SetMessage(46, "Plusieurs choix sont disponibles avec la Ville, sélectionnez le Code Postal à utiliser :", myCountry, updateMsg)
                SetMessage(47, "Traitement en cours, merci de patienter...", myCountry, updateMsg)
                SetMessage(48, "Rechercher le texte :", myCountry, updateMsg)
                SetMessage(49, "Remplacer par :", myCountry, updateMsg)
                ' The size units occupy consecutive IDs 50 to 55 in ascending order, bytes first
                ' and the largest unit last, one step per unit. The English block keeps the same
                ' order, so each ID holds the same unit in both languages, only with French or
                ' English abbreviations.
                SetMessage(50, "octets", myCountry, updateMsg)
                SetMessage(51, "Ko", myCountry, updateMsg)
                SetMessage(52, "Mo", myCountry, updateMsg)
                SetMessage(53, "Go", myCountry, updateMsg)
                SetMessage(54, "To", myCountry, updateMsg)
                SetMessage(55, "Po", myCountry, updateMsg)
                ' The text ends with ": " so a value appended directly after it stays separated
                ' from the words; trimming the trailing space would glue the value to the colon.
                SetMessage(56, "Attention, les dimensions de l'image ont des valeurs importantes : ", myCountry, updateMsg)
                SetMessage(57, "Mot de passe incorrect.", myCountry, updateMsg)
                SetMessage(58, "Enregistrement dans le fichier des données...", myCountry, updateMsg)
                ' msgREPLACE is written without the LanguageMgnt prefix used elsewhere; this
                ' resolves because the code sits inside that module, whose members can be named
                ' directly.
                SetMessage(msgREPLACE, "Remplacer", myCountry, updateMsg)

                ' Filter texts 60 to 67 follow the same label, bar, pattern layout as 19 to 25,
                ' each with one pattern after the bar.
                SetMessage(60, "Fichier Xslt (*.xslt)|*.xslt", myCountry, updateMsg)
                SetMessage(61, "Fichier Html (*.html)|*.html", myCountry, updateMsg)
                SetMessage(62, "Fichier Script de Ressources Texte (*.rc)|*.rc", myCountry, updateMsg)
                SetMessage(63, "Fichier INI (*.ini)|*.ini", myCountry, updateMsg)
                SetMessage(64, "Fichier Php (*.php)|*.php", myCountry, updateMsg)
                SetMessage(65, "Fichier LNG (*.lng)|*.lng", myCountry, updateMsg)
                SetMessage(66, "Fichier Xsl (*.xsl)|*.xsl", myCountry, updateMsg)
                SetMessage(67, "Fichier vCard (*.vcf)|*.vcf", myCountry, updateMsg)

                SetMessage(68, "Erreur lors traitement!", myCountry, updateMsg)
                SetMessage(69, "Confirmez-vous l'effacement de l'image ?", myCountry, updateMsg)
                ' Yes and No are stored as messages 70 and 71, so button captions built from them
                ' follow the selected language.
                SetMessage(70, "Oui", myCountry, updateMsg)
                SetMessage(71, "Non", myCountry, updateMsg)
                SetMessage(72, "À propos de", myCountry, updateMsg)

                ' The password prompt uses a named constant from MessageNumber as its ID, while
                ' the confirmation prompt right after it uses the literal 74; the English block
                ' follows the same split.
                SetMessage(MessageNumber.Password_decrypt, "Entrez le mot de passe :", myCountry, updateMsg)
                SetMessage(74, "Entrez à nouveau le mot de passe pour confirmer :", myCountry, updateMsg)

                SetMessage(75, "Administrateur", myCountry, updateMsg)
                SetMessage(76, "Utilisateur", myCountry, updateMsg)
                ' "[BR]" is kept literally inside the text; this method does not turn it into a
                ' line break, so whatever shows the message decides how the token is rendered.
                ' Removing it merges the two sentences into one line token-free.
                SetMessage(77, "Confirmez-vous l'initialisation de la base des Labels et Messages ?[BR]Cela signifie un remplacement complet des Labels actuels par ceux par défaut.", myCountry, updateMsg)
                SetMessage(78, "Facturations", myCountry, updateMsg)
                SetMessage(79, "Prospects", myCountry, updateMsg)

                ' Messages 80 to 82 cover an empty result, a count of matches and no match; 81
                ' ends with a space after the colon so the count can be appended directly.
                SetMessage(80, "Le résultat de la réquête ne contient aucun enregistrement.", myCountry, updateMsg)
                SetMessage(81, "Nombre d'enregistrement(s) sélectionné(s) correspondant(s) à la recherche : ", myCountry, updateMsg)
                SetMessage(82, "Aucun enregistrement ne correspondant à la recherche.", myCountry, updateMsg)

                ' The IDs skip 83 here; this method registers no text for 83 in either language.
                SetMessage(84, "Une version plus récente du logiciel est disponible en télécharement.", myCountry, updateMsg)
                SetMessage(85, "Vous utilisez la dernière version du logiciel.", myCountry, updateMsg)

                SetMessage(86, "Impossible d'allouer un object Microsoft Office.[BR]Le produit MS Office est-il bien installé sur ce poste ?", myCountry, updateMsg)
                SetMessage(87, "Fichier Son (*.wav)|*.wav", myCountry, updateMsg)
                SetMessage(88, "Base SQLite (*.db)|*.db", myCountry, updateMsg)

                ' Message 94 ends with a trailing space, so text placed right after it stays a
                ' separate word; the English "NO " keeps the same trailing space.
                SetMessage(94, "SANS ", myCountry, updateMsg)
                SetMessage(95, "SANS FILTRE PAR CATEGORIE", myCountry, updateMsg)

                SetMessage(96, "Produits et Services", myCountry, updateMsg)

                SetMessage(97, "Email envoyé à : ", myCountry, updateMsg)
                ' Messages 99 and 100 hold host-name fragments rather than translatable words, and
                ' the English block registers identical strings under the same IDs, so both
                ' languages yield the same value.
                SetMessage(99, ".softwarehost.example/", myCountry, updateMsg)
                SetMessage(100, "www.softwarehost.example", myCountry, updateMsg)

                ' The licence texts 101, 102 and 106 to 108 end with ": ", so a detail such as a
                ' version or a limit can be appended after them; 103 to 105 are full sentences
                ' ending with a period.
                SetMessage(101, "Le fichier Licence n'est pas adapté à l'application courante : ", myCountry, updateMsg)
                SetMessage(102, "Erreur lors de la validation des clefs, contactez le fournisseur pour obtenir une Licence officielle : ", myCountry, updateMsg)
                SetMessage(103, "Les informations du fichier Licence ne peuvent être validées.", myCountry, updateMsg)
                SetMessage(104, "Merci de vérifier si la clef publique est correcte.", myCountry, updateMsg)
                SetMessage(105, "Erreur lors de l'enregistrement de la licence. Merci de vérifier la destination.", myCountry, updateMsg)
                SetMessage(106, "La version Majeure du fichier Licence n'est pas adaptée à la version de l'application courante : ", myCountry, updateMsg)
                SetMessage(107, "La version Mineure du fichier Licence n'est pas adaptée à la version de l'application courante : ", myCountry, updateMsg)
                SetMessage(108, "La date limite d'utilisation du fichier Licence est dépassée : ", myCountry, updateMsg)

                ' 110 ends with ": " for an appended number, and 111 carries a "[BR]" token
                ' between its two sentences.
                SetMessage(109, "Sélectionnez le type d'Edition logicielle dont vous souhaitez évaluer l'affichage.", myCountry, updateMsg)
                SetMessage(110, "Le nombre d'enregistrement autorisé est atteint ou dépassé : ", myCountry, updateMsg)
                SetMessage(111, "Le logiciel est complet, mais limité en nombre d'enregistrement.[BR]Merci de commander une licence.", myCountry, updateMsg)

                ' Spreadsheet and JSON filters use IDs 115 and 116, after 111; no text is
                ' registered for 112 to 114 here.
                SetMessage(115, "Microsoft Excel (*.xlsx)|*.xlsx", myCountry, updateMsg)

                SetMessage(116, "Fichier JSON (*.json)|*.json", myCountry, updateMsg)

                'List of class messages text.
                SetClassTitle(InfoLabel, "Label Langage", myCountry, True, updateMsg)
                ' SetClassMessage files texts under the InfoLabel class key, with its own
                ' numbering that restarts at 1, so class message 1 and generic message 1 are
                ' distinct entries with different words. Compared with SetMessage it takes the
                ' class key first and an extra True argument before the update flag.
                SetClassMessage(InfoLabel, 1, "Initialisation en cours de la base des Labels et Messages...", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 2, "Sauvegarde en cours des Labels et Messages dans la base. Patientez un long moment...", myCountry, True, updateMsg)
                ' Two of the class entries use labelsId constants while their neighbours use
                ' literals 1, 2 and 5 to 8; code that reads them through labelsId reaches these
                ' texts whatever values the constants hold.
                SetClassMessage(InfoLabel, labelsId.Reading, "Ouverture fichier : ", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, labelsId.Loading, "Chargement de la base de messages...", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 5, "Mise à jour des données de langage APPLICATION.", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 6, "Mise à jour des données de langage FORM.", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 7, "Mise à jour des données de langage CLASS.", myCountry, True, updateMsg)
                ' Last class text of the French block; its English twin is registered under the
                ' same number 8.
                SetClassMessage(InfoLabel, 8, "Enregistrement des Messages & Labels dans le fichier de la base...", myCountry, True, updateMsg)

                ' SetFormTitle registers the window title for the form named by DialogFormName;
                ' the form messages and control texts below are filed under the same form key.
                SetFormTitle(DialogFormName, "Langue et Labels", myCountry, True, updateMsg)

                ' SetFormMessage numbers its entries per form, here 1 to 27 for DialogFormName,
                ' independently of the generic message IDs. Several texts embed "[BR]" between
                ' sentences in the same way as the generic messages.
                SetFormMessage(DialogFormName, 1, "Vos modifications générales n'ont pas été enregistrées,[BR]souhaitez-vous poursuivre et les perdre ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 2, "Sélection d'une Langue :", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 3, "Souhaitez-vous dupliquer les labels vers une nouvelle langue ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 4, "Souhaitez-vous renommer la langue courante ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 5, "Souhaitez-vous effectuer un nouvel ajout ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 6, "La Langue validée n'est pas encore connue de la base des Messages : ", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 7, "Vous avez modifié le contenu d'un des tableaux,[BR]souhaitez-vous valider les modifications avant de poursuivre ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 8, "Confirmez-vous l'utilisation de la langue courante, comme la langue par défaut ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 9, "Souhaitez-vous enregistrer dans le fichier Source l'ensemble des Messages et Labels ?[BR]Attention cette opération peut durer plusieurs minutes.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 10, "Confirmez-vous la suppression définitive de tous les Messages et Labels de la langue courante ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 11, "Vous vennez de supprimer la langue de base.[BR]Une initialisation avec les messages et labels par défaut est réalisée.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 12, "Confirmez-vous la suppression définitive de toutes les données du tableau ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 13, "Confirmez-vous la suppression définitive de tous les Messages de la Classe sélectionnée ?", myCountry, True, updateMsg)
                ' Ends with a colon, as a prompt before the user types a new screen category name.
                SetFormMessage(DialogFormName, 14, "Entrez le nom de la nouvelle catégorie Ecran :", myCountry, True, updateMsg)

                ' Texts 15 and 18 end with ": " so a character count can be appended directly; 16
                ' and 17 are confirmation questions.
                SetFormMessage(DialogFormName, 15, "Nombre de caractères dans le tableau hors colonne Identifiant : ", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 16, "Confirmez-vous la traduction de tous les textes du tableau (hors colonne Identifiant), via le service en ligne Microsoft Bing Translator ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 17, "Une erreur s'est produite durant la traduction des textes.[BR]Il est possible que seule une partie des textes soit traduite.[BR]Confirmez-vous l'importation des textes dans le tableau ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 18, "Nombre de caractères traduits : ", myCountry, True, updateMsg)

                SetFormMessage(DialogFormName, 19, "Confirmez-vous la traduction du texte suivant, via le service en ligne Microsoft Bing Translator ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 20, "Attention, au moins un tableau modifié n'a pas été validé dans la base. [BR]Souhaitez-vous continuer sans prendre en compte les changements ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 21, "Importation impossible des données du fichier sélectionné. [BR]Sa base de messages et labels ne contient pas la langue courante : ", myCountry, True, updateMsg)
                ' This text carries three "[BR]" tokens, splitting four sentences; each one stays
                ' a literal token in the stored string.
                SetFormMessage(DialogFormName, 22, "Certaines lignes, comme celle-ci, ne peuvent être supprimées ou modifiées : mode Lecture Uniquement. [BR]La non traduction et la mauvaise traduction n'ont pas d'incidence sur leur utilisation. [BR]L'interdiction concerne des valeurs mises à jour par des choix liés au logiciel.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 23, "Cochez les éléments à supprimer définitivement :", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 24, "Confirmez-vous la suppression définitive de tous les éléments sélectionnés ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 25, "Confirmez-vous la traduction de tous les textes du tableau (hors colonne Identifiant), via le service en ligne Google Translator ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 26, "Confirmez-vous la traduction des textes sélectionnés (hors colonne Identifiant), via le service en ligne Google Translator ?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 27, "Sélectionnez au moins une valeur pour lancer la Traduction.", myCountry, True, updateMsg)

                ' Passes a literal False in the update-flag position instead of updateMsg, so this
                ' entry gets the same flag whatever the caller asked for; the English twin does
                ' the same.
                SetControlText(DialogFormName, "CountryMainLabel", "Langue (pays) :", myCountry, True, False)

                SetControlText(DialogFormName, "CountryTitleLabel", "Titre :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "CountryDisplay", "", myCountry, True, updateMsg)

                ' SetControlText keys each text by the form key and the control name as a plain
                ' string. The compiler does not tie these strings to real controls, so a renamed
                ' control needs its string changed here in both language blocks to keep matching.
                SetControlText(DialogFormName, "ButtonApplyInformationChange", "Valider", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSetCountry", "Selectionner", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRenameCountry", "Renommer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeCountry", "Changer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteCountry", "Supprimer", myCountry, True, updateMsg)
                ' Merge, export and import sit alongside the language-level buttons above and
                ' share the same form key.
                SetControlText(DialogFormName, "ButtonMergeDatabase", "Fusionner", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportCountry", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportCountry", "Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountry", "Google", myCountry, True, updateMsg)
                ' In control captions an ampersand marks the next letter as the keyboard access
                ' key, so "&Source" underlines the S when shown on a Windows Forms control; the
                ' English text places the ampersand on the same words.
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountrySource", "Langue &Source: French...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountryDestination", "Langue &Destination: English...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountry", "Bing", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountrySource", "Langue &Source : FR...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountryDestination", "Langue &Destination : EN...", myCountry, True, updateMsg)

                SetControlText(DialogFormName, "CountryNoteLabel", "Note spécifique et description sur la Langue courante :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseFileLabel", "Fichier de destination des enregistrements :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseDateLabel", "Dates de Création et de Modification :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseVersionLabel", "Version de la Base :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseStatLabel", "Statistiques sur la Base pour la Langue courante (première colonne) et pour toutes les autres Langues (seconde colonne)", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseStatScreenLabel", "Statistiques sur les Ecrans de la Langue courante", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportStatScreen", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareStatScreen", "Comparer", myCountry, True, updateMsg)
                ' The statistics counter receives "0" as its text, the same in both languages.
                SetControlText(DialogFormName, "StatScreenCount", "0", myCountry, True, updateMsg)
                ' The four list headers are separate entries keyed by the list name plus an index
                ' suffix 0 to 3, in the order screen, message, label, tip; adding a column would
                ' need a new suffixed entry in both blocks.
                SetControlText(DialogFormName, "ListViewStatScreen_Header0", "Ecran", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header1", "Message", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header2", "Label", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header3", "Tip", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTotalLabel", "Total de tous les Labels et Messages", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatAllCountriesLabel", "Toutes les Langues", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbApplicationLabel", "Messages Génériques - Application", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbMessageLabel", "Messages Spécifiques - Ecran", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbControlLabel", "Labels Bouton/Menu/Etc. - Ecran", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTipLabel", "Tips Bouton/Menu/Etc. - Ecran", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbClassLabel", "Messages Spécifiques - Classe", myCountry, True, updateMsg)

                ' The tab caption and the tool label describe the generic application messages
                ' page; the buttons below share its "Application" suffix.
                SetControlText(DialogFormName, "TabPageApplication", "Message Genérique - Application", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelApplication", "Textes génériques associés à l'application : message, alerte, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchApplication", "Rechercher", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceApplication", "Recherche &avancée...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceApplication", "&Remplacer...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareApplication", "Comparer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateApplication", "WordReference Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateApplication", "Google Traduction", myCountry, True, updateMsg)
                ' The "translate all" entries carry an ampersand before the first letter, giving
                ' them an access key, and end with an ellipsis.
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllApplication", "&Traduire tous les messages du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateApplication", "Bing Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllApplication", "&Traduire tous les messages du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountApplication", "&Compter le nombre de caractères", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewApplication", "Aperçu", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintApplication", "Imprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportApplication", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplication", "Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplicationOtherLanguage", "&Depuis une autre langue...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyApplicationChange", "Valider", myCountry, True, updateMsg)
                ' "# Id" is the identifier column header of the application table; the class and
                ' label tables use a plain "Id".
                SetControlText(DialogFormName, "ColIdApp", "# Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageApp", "Message", myCountry, True, updateMsg)

                ' Texts for the screen tab, with delete, rename, add, import and validate buttons,
                ' all under the same form key.
                SetControlText(DialogFormName, "TabPageWindow", "Message, Label et Tip - Ecran", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteWindow", "Supprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteWindowSelect", "&Supprimer sélection Ecrans...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeWindow", "Renommer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddWindow", "Ajouter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportWindowLanguage", "Créer et Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyWindow", "Valider", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowNameLabel", "Nom Ecran :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowTitleLabel", "Titre Ecran :", myCountry, True, updateMsg)

                ' Texts for the screen message tab; its button names mirror the application tab
                ' with a "Message" suffix.
                SetControlText(DialogFormName, "TabPageMessage", "Message", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelMessage", "Textes non associés directement à l'interface graphique : message, alerte, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchMessage", "Rechercher", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceMessage", "Recherche &avancée...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceMessage", "&Remplacer...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareMessage", "Comparer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateMessage", "WordReference Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateMessage", "Google Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllMessage", "&Traduire tous les Messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateMessage", "Bing Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllMessage", "&Traduire tous les Messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountMessage", "&Compter le nombre de caractères", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewMessage", "Aperçu", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintMessage", "Imprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportMessage", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessage", "Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessageOtherLanguage", "&Depuis une autre langue...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdWindow", "# Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageWindow", "Message", myCountry, True, updateMsg)

                ' Texts for the label and tip tab; it alone has the ID search and ID column
                ' replace buttons.
                SetControlText(DialogFormName, "TabPageControl", "Label & Tip", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelControl", "Textes associés à des éléments graphiques : bouton, menu, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchControl", "Rechercher", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceControl", "Recherche &avancée...", myCountry, True, updateMsg)
                ' The ID search and ID replace entries exist only for the label and tip tab; the
                ' other tabs register no such buttons.
                SetControlText(DialogFormName, "ButtonSearchControlID", "Recherche &ID...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControl", "&Remplacer...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControlID", "Remplacer dans &Colonne ID...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareControl", "Comparer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateControl", "WordReference Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateControl", "Google Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllControl", "&Traduction de tous les textes du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateControl", "Bing Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllControl", "&Traduction de tous les textes du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountControl", "&Compter le nombre de caractères", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewControl", "Aperçu", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintControl", "Imprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportControl", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControl", "Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControlOtherLanguage", "&Depuis une autre langue...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdControl", "Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColLabelControl", "Label", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColTipControl", "Tip", myCountry, True, updateMsg)

                ' Texts for the class tab, reusing the delete, rename, add and import layout of
                ' the screen tab with a "Class" suffix.
                SetControlText(DialogFormName, "TabPageClass", "Message Spécifique - Classe", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteClass", "Supprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteClassSelect", "&Supprimer sélection Classes...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeClass", "Renommer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddClass", "Ajouter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClassLanguage", "Créer et Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyClass", "Valider", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassNameLabel", "Nom Classe :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassTitleLabel", "Descriptif Classe :", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelClass", "Textes spécifiques dédiés à des fonctionnels de l'application : message, alerte, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchClass", "Rechercher", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceClass", "Recherche &avancée...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceClass", "&Remplacer...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareClass", "Comparer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateClass", "WordReference Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateClass", "Google Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllClass", "&Traduire tous les messages du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateClass", "Bing Traduction", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllClass", "&Traduire tous les messages du tableau...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountClass", "&Compter le nombre de caractères", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewClass", "Aperçu", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintClass", "Imprimer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportClass", "Exporter", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClass", "Importer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdClass", "Id", myCountry, True, updateMsg)
                ' The class table's text column header is "Label" in both languages, although the
                ' column name ends in "Message".
                SetControlText(DialogFormName, "ColMessageClass", "Label", myCountry, True, updateMsg)

                ' The help, close and save buttons at the bottom of the form; "Fermer" also
                ' appears as a generic message under msgCLOSE.
                SetControlText(DialogFormName, "ButtonHelp", "Aide", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCancel", "Fermer", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRecord", "Enregistrer", myCountry, True, updateMsg)

                'List of controls tip (use CRLF for the multi-ligne).
                SetControlTip(DialogFormName, "CountryDisplay", "La langue de classification des informations", myCountry, True, updateMsg)
                ' SetControlTip uses the same form key, control name, text, language, True, flag
                ' layout as SetControlText. Tips are independent entries: this control and the
                ' next two receive a tip here but no SetControlText entry in this method.
                SetControlTip(DialogFormName, "TitleTextBox", "Le titre de la fênêtre des Messages, Labels et Tips", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonStatusError", "Affichage des erreurs survenues à l'exécution du programme...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelStatusInfo", "Zone d'affichage d'information sur le traitement logiciel en cours", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyInformationChange", "Validation des changements effectués sur le Titre et la Description.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSetCountry", "Choisir la langue courante pour une utilisation par défaut dans l'application.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRenameCountry", "Renommer la Langue courante.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeCountry", "Changer de langue ou copier celle courante dans une nouvelle langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonDeleteCountry", "Supprimer tous les Messages et autres Labels de la langue courante.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonMergeDatabase", "Fusionne la base courante avec une autre.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportCountry", "Exporter tous les Messages et Labels de la langue en cours.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportCountry", "Importer une base de Messages et de Labels d'une langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleConfigurationCountry", "Configuration du service Google Translator...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingConfigurationCountry", "Configuration ID du service Microsoft Bing Translator...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelDateCreate", "Date de Création de la Base.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelDateChange", "Date de Modification de la base.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMajor", "Identifiant majeur de la version.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMinor", "Identifiant mineur de la version.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotal", "Total pour la Langue courante", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotalAll", "Total de toutes les Langues de la base", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportStatScreen", "Export CSV des statistiques sur les Ecrans...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareStatScreen", "Comparer le nombre de messages avec une autre langue...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "StatScreenCount", "Nombre d'écrans pour la langue courante", myCountry, True, updateMsg)

                ' Tips for the application tab buttons; several share the same wording across tabs
                ' but are filed under distinct control names.
                SetControlTip(DialogFormName, "ButtonSearchApplication", "Rechercher une chaine dans le tableau.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareApplication", "Comparer les messages avec ceux d'une autre Langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateApplication", "Aide à la traduction du Message sélectionné.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateApplication", "Traduire la sélection via le service Google Translator.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateApplication", "Traduire la sélection via le service Microsoft Bing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewApplication", "Aperçu avant impression.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintApplication", "Imprimer le tableau des Messages génériques.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportApplication", "Exporter dans un fichier CSV.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportApplication", "Importer depuis un fichier CSV.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyApplicationChange", "Valider des changements effectués dans le tableau Message Générique", myCountry, True, updateMsg)

                ' Tips for the screen tab, including the window list and the window count label.
                SetControlTip(DialogFormName, "ButtonDeleteWindow", "Supprimer tous les Labels et Messages de l'Ecran courant", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeWindow", "Changement du label de désignation de l'Ecran courant", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddWindow", "Ajout d'une nouvelle catégorie Message, Label et Tip de l'Ecran", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportWindowLanguage", "A partir d'une autre langue, Créer et Importer un Ecran avec ses Messages, Labels et Tips...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyWindow", "Validation des changements effectués dans Message, Label et Tip de l'Ecran", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowList", "Liste des Fenêtres connues de l'application.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowNameLabelCount", "Nombre total d'Ecran(s).", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowTitle", "Titre affiché de la Fenêtre.", myCountry, True, updateMsg)

                SetControlTip(DialogFormName, "ButtonSearchMessage", "Rechercher une chaine dans le tableau.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareMessage", "Comparer les messages avec ceux d'une autre Langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateMessage", "Aide à la traduction de termes via WordReference.com pour le Message sélectionné.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateMessage", "Traduire la sélection via le service Google Translator.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateMessage", "Traduire la sélection via le service Microsoft Bing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewMessage", "Aperçu avant impression.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintMessage", "Imprimer le tableau des Messages.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportMessage", "Exporter dans un fichier CSV.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportMessage", "Importer depuis un fichier CSV.", myCountry, True, updateMsg)

                ' Tips for the label and tip tab buttons.
                SetControlTip(DialogFormName, "ButtonSearchControl", "Recherche une chaine dans le tableau.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareControl", "Comparer les messages avec ceux d'une autre Langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateControl", "Aide à la traduction de termes via WordReference.com pour la sélection.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateControl", "Traduire la sélection via le service Google Translator.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateControl", "Traduire la sélection via le service Microsoft Bing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewControl", "Aperçu avant impression.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintControl", "Imprimer le tableau des Labels.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportControl", "Exporter dans un fichier CSV.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportControl", "Importer depuis un fichier CSV.", myCountry, True, updateMsg)

                ' Tips for the class tab, including the class list and the class count label.
                SetControlTip(DialogFormName, "ButtonDeleteClass", "Supprimer tous les Messages de la Classe courante", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeClass", "Changement du label de désignation de la Classe courante", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddClass", "Ajout d'une nouvelle catégorie Message de la Classe", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClassLanguage", "A partir d'une autre langue, Créer et Importer une Classe avec ses Messages...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyClass", "Validation des changements effectués sur la Classe", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassList", "Liste des Classes internes à l'application", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassNameLabelCount", "Nombre total de Classe(s)", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassTitle", "Descriptif indicatif de la Classe", myCountry, True, updateMsg)

                SetControlTip(DialogFormName, "ButtonSearchClass", "Rechercher une chaine dans le tableau.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareClass", "Comparer les messages avec ceux d'une autre Langue.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateClass", "Aide à la traduction de termes via WordReference.com pour la sélection...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateClass", "Traduire la sélection via le service Google Translator...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateClass", "Traduire la sélection via le service Microsoft Bing...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewClass", "Aperçu avant impression.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintClass", "Imprimer le tableau.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportClass", "Exporter dans un fichier CSV.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClass", "Importer depuis un fichier CSV.", myCountry, True, updateMsg)

                ' Tips for the three bottom buttons close the French block.
                SetControlTip(DialogFormName, "ButtonHelp", "Affiche l'aide dédiée à cet écran", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRecord", "Enregistre les modifications et ferme la fenêtre", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCancel", "Ferme la fenêtre sans validation des éventuelles modifications", myCountry, True, updateMsg)

                '=======================================================================
                ' Default English messages
                '=======================================================================
                myCountry = cDefaultCountryEN

                'List of messages.
                SetMessage(1, "Enter database language labels:", myCountry, updateMsg)
                ' English block: the same IDs as the French block, now filed under the English
                ' language key, so each ID holds one text per language.
                SetMessage(2, "Language Setting", myCountry, updateMsg)
                SetMessage(3, "Change content of selected item", myCountry, updateMsg)
                SetMessage(4, "Language", myCountry, updateMsg)
                SetMessage(5, "Data Recording", myCountry, updateMsg)

                SetMessage(6, "Give the country or the language name for the labels:", myCountry, updateMsg)
                SetMessage(7, "Language name", myCountry, updateMsg)
                SetMessage(8, "First using", myCountry, updateMsg)

                ' English twins of the confirmation questions 9, 12, 17 and 18, also worded as
                ' yes/no questions.
                SetMessage(9, "Do you confirm all information removing?", myCountry, updateMsg)
                SetMessage(10, "Data Reading", myCountry, updateMsg)
                SetMessage(11, "Do you want to add grid's headers?", myCountry, updateMsg)
                SetMessage(12, "Do you confirm the delete of all rows?", myCountry, updateMsg)
                SetMessage(13, "Does it necessary to process grid headers?", myCountry, updateMsg)
                SetMessage(14, "Choose a folder", myCountry, updateMsg)
                SetMessage(15, "Please, give an answer", myCountry, updateMsg)
                ' Same constant as the French block, so both file-selection texts share one key.
                SetMessage(LanguageMgnt.Translation.ID.DialogSelFile, "Choose a file on hard disk", myCountry, updateMsg)

                SetMessage(17, "Do you confirm the item removing?", myCountry, updateMsg)
                SetMessage(18, "Do you confirm all selected items removing?", myCountry, updateMsg)

                ' English filters keep the same label, bar, pattern layout; only the part before
                ' the bar changes between languages.
                SetMessage(19, "Tabulation Separated Value (*.tsv)|*.tsv", myCountry, updateMsg)
                SetMessage(20, "Text file (*.txt)|*.txt", myCountry, updateMsg)
                SetMessage(LanguageMgnt.Translation.ID.TypeImage, "Image (*.png,*.jpg,*.gif)|*.png;*.jpg;*.gif", myCountry, updateMsg)
                SetMessage(22, "All files (*.*)|*.*", myCountry, updateMsg)
                SetMessage(23, "Comma Separated Value (*.csv)|*.csv", myCountry, updateMsg)
                SetMessage(24, "Xml File (*.xml)|*.xml", myCountry, updateMsg)
                SetMessage(25, "Program (*.exe)|*.exe", myCountry, updateMsg)
                SetMessage(26, "Save data under a file", myCountry, updateMsg)

                SetMessage(27, "Select the directory you want to use.", myCountry, updateMsg)

                ' Same date format source as the French block, so this ID has the same value in
                ' both languages.
                SetMessage(LanguageMgnt.msgDATE_FORMAT1, LanguageMgnt.InvertDateFormat, myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgDATE_FORMAT2, "dd-MM-yyyy", myCountry, updateMsg)

                ' English action words under the same module constants as the French ones.
                SetMessage(LanguageMgnt.msgADD, "Add", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCHANGE, "Change", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgDELETE, "Delete", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCLOSE, "Close", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgCANCEL, "Cancel", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgDUPLICATE, "Duplicate", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgSELECT, "Select", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgIMPORT, "Import", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgEXPORT, "Export", myCountry, updateMsg)
                SetMessage(LanguageMgnt.msgSEARCH, "Search", myCountry, updateMsg)

                ' English twins of messages 40 and 41; 40 keeps the trailing colon.
                SetMessage(40, "The file is not in the main Database folder:", myCountry, updateMsg)
                SetMessage(41, "Do you want to copy the file in the main Database folder? Yes is recommended", myCountry, updateMsg)
                SetMessage(42, "Zip Codes", myCountry, updateMsg)
                SetMessage(43, "Contacts", myCountry, updateMsg)
                SetMessage(44, "Companies", myCountry, updateMsg)

                SetMessage(45, "Do you confirm Address fields clearing?", myCountry, updateMsg)
                SetMessage(46, "Several choices are found with the City name, please select one of them:", myCountry, updateMsg)
                SetMessage(47, "Working in progress, please wait...", myCountry, updateMsg)
                SetMessage(48, "Search text:", myCountry, updateMsg)
                SetMessage(49, "Replace by:", myCountry, updateMsg)
                ' English units fill IDs 50 to 55 in the same ascending order as the French ones.
                SetMessage(50, "Bytes", myCountry, updateMsg)
                SetMessage(51, "KB", myCountry, updateMsg)
                SetMessage(52, "MB", myCountry, updateMsg)
                SetMessage(53, "GB", myCountry, updateMsg)
                SetMessage(54, "TB", myCountry, updateMsg)
                SetMessage(55, "PB", myCountry, updateMsg)
                SetMessage(56, "Warning, the image resolution is large: ", myCountry, updateMsg)
                SetMessage(57, "Incorrect password.", myCountry, updateMsg)
                SetMessage(58, "Recording data to file...", myCountry, updateMsg)
                SetMessage(msgREPLACE, "Remplace", myCountry, updateMsg)

                ' English filters 60 to 67 match the French patterns after the bar.
                SetMessage(60, "Xslt File (*.xslt)|*.xslt", myCountry, updateMsg)
                SetMessage(61, "Html File (*.html)|*.html", myCountry, updateMsg)
                SetMessage(62, "Text Resource Script File (*.rc)|*.rc", myCountry, updateMsg)
                SetMessage(63, "Ini File (*.ini)|*.ini", myCountry, updateMsg)
                SetMessage(64, "Php File (*.php)|*.php", myCountry, updateMsg)
                SetMessage(65, "LNG File (*.lng)|*.lng", myCountry, updateMsg)
                SetMessage(66, "Xsl File (*.xsl)|*.xsl", myCountry, updateMsg)
                SetMessage(67, "vCard File (*.vcf)|*.vcf", myCountry, updateMsg)

                SetMessage(68, "Error, current operation failed!", myCountry, updateMsg)
                SetMessage(69, "Do you confirm the image removing?", myCountry, updateMsg)
                SetMessage(70, "Yes", myCountry, updateMsg)
                SetMessage(71, "No", myCountry, updateMsg)
                SetMessage(72, "About", myCountry, updateMsg)

                ' English password prompts under the same MessageNumber constant and the literal
                ' 74.
                SetMessage(MessageNumber.Password_decrypt, "Enter password:", myCountry, updateMsg)
                SetMessage(74, "Please, confirm password:", myCountry, updateMsg)

                SetMessage(75, "Administrator", myCountry, updateMsg)
                SetMessage(76, "User", myCountry, updateMsg)
                ' Keeps the "[BR]" token between the two sentences, like the French text of
                ' message 77.
                SetMessage(77, "Do you confirm to intilialize current Labels and Messages database?[BR]That means to replace all current Labels with default labels.", myCountry, updateMsg)
                SetMessage(78, "Invoices", myCountry, updateMsg)
                SetMessage(79, "Prospects", myCountry, updateMsg)

                SetMessage(80, "Request result is empty.", myCountry, updateMsg)
                SetMessage(81, "Number of selected records according to the search process: ", myCountry, updateMsg)
                SetMessage(82, "There is no record according to the search criteria.", myCountry, updateMsg)

                SetMessage(84, "New software release is available for downloading.", myCountry, updateMsg)
                SetMessage(85, "You are using the last software release.", myCountry, updateMsg)

                SetMessage(86, "Unable to allocate an access to Microsoft Office.[BR]Please, check the installation of MS Office.", myCountry, updateMsg)
                SetMessage(87, "Sound File (*.wav)|*.wav", myCountry, updateMsg)
                SetMessage(88, "SQLite Database (*.db)|*.db", myCountry, updateMsg)

                ' Keeps the trailing space of message 94, matching the French entry.
                SetMessage(94, "NO ", myCountry, updateMsg)
                SetMessage(95, "NO FILTER BY CATEGORY", myCountry, updateMsg)

                SetMessage(96, "Products and Services", myCountry, updateMsg)

                ' 97 ends with ": " for an appended recipient, and 99 and 100 repeat the French
                ' strings unchanged.
                SetMessage(97, "Email sent to: ", myCountry, updateMsg)
                SetMessage(99, ".softwarehost.example/", myCountry, updateMsg)
                SetMessage(100, "www.softwarehost.example", myCountry, updateMsg)

                ' English licence texts keep ": " at the end of 101, 102 and 106 to 108 so
                ' appended details still read correctly.
                SetMessage(101, "Licence file content is not adapted to current Application : ", myCountry, updateMsg)
                SetMessage(102, "Error on keys validation, please contact software provider to get official Licence: ", myCountry, updateMsg)
                SetMessage(103, "Unable to validate the license of file content.", myCountry, updateMsg)
                SetMessage(104, "May be public key is wrong. Please, check it to continue.", myCountry, updateMsg)
                SetMessage(105, "Recording licence operation failed. Please, check file destination.", myCountry, updateMsg)
                SetMessage(106, "Major release of licence file is not adapted to current software release: ", myCountry, updateMsg)
                SetMessage(107, "Minor release of licence file is not adapted to current software release: ", myCountry, updateMsg)
                SetMessage(108, "The expiry date of the license file is exceeded: ", myCountry, updateMsg)

                SetMessage(109, "Select type of software Edition you wish to evaluate the graphical interface.", myCountry, updateMsg)
                SetMessage(110, "Unable to add more record on limited edition: ", myCountry, updateMsg)
                SetMessage(111, "Number of records is limited.[BR]Please order a licence after your evaluation.", myCountry, updateMsg)
                ' 115 and 116 follow 111 directly, keeping the same IDs as the French block.
                SetMessage(115, "Microsoft Excel (*.xlsx)|*.xlsx", myCountry, updateMsg)
                SetMessage(116, "JSON File (*.json)|*.json", myCountry, updateMsg)

                'List of class messages text.
                SetClassTitle(InfoLabel, "Language Labels", myCountry, True, True)
                ' The title call above passes True, True and these two pass True, False, all fixed
                ' values instead of updateMsg; the French block passes updateMsg for the same
                ' three entries. The remaining class texts below forward updateMsg as usual.
                SetClassMessage(InfoLabel, 1, "Initializing of Labels and Messages database from tables and lists...", myCountry, True, False)
                SetClassMessage(InfoLabel, 2, "Writing all Labels and Messages in database file. Please, wait a long time...", myCountry, True, False)
                ' Same labelsId constants as the French block, so both languages share these two
                ' class keys.
                SetClassMessage(InfoLabel, labelsId.Reading, "Open file: ", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, labelsId.Loading, "Loading of Labels and Messages database...", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 5, "Update language APPLICATION data.", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 6, "Update language FORM data.", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 7, "Update language CLASS data.", myCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 8, "Saving Messages & Labels in file database...", myCountry, True, updateMsg)

                ' The English form title passes True as the update flag instead of updateMsg,
                ' while the French title forwards updateMsg.
                SetFormTitle(DialogFormName, "Language and Labels", myCountry, True, True)

                ' English form messages 1 to 27 mirror the French numbering, keeping "[BR]" tokens
                ' where the French texts have them.
                SetFormMessage(DialogFormName, 1, "Your changes are not recorded,[BR]do you want to continue and lost it?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 2, "Language selection:", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 3, "Do you want to duplicate current labels to new language?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 4, "Do you want to rename current language?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 5, "Do you want to add a new language?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 6, "Language is unknow from the database: ", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 7, "You have changed the content of Messages,[BR]do you want to validate it before to continue?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 8, "Do you confirm the current language as the default?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 9, "Do you want to record Messages and Labels in database file?[BR]Warning: this record process needs several minutes.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 10, "Do you confirm to delete of all Messages and Labels for the current Language?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 11, "You just deleted default using language.[BR]Database is rebuilding with the default messages and labels.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 12, "Do you confirm to permanently delete all data of current table?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 13, "Do you confirm to permanently delete all Messages for the selected Class?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 14, "Enter new Window category name:", myCountry, True, updateMsg)

                ' 15 and 18 end with ": " for an appended count, like their French twins.
                SetFormMessage(DialogFormName, 15, "Number of characters for the table except the ID column: ", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 16, "Do you confirm the translation of all the texts of the table (except the ID column), with the online Microsoft Bing Translator service?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 17, "Error on translation process.[BR]Some of texts could be translated and some other not.[BR]Do you confirm the result import in table?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 18, "Number of translated characters: ", myCountry, True, updateMsg)

                SetFormMessage(DialogFormName, 19, "Do you confirm the translation of the folowing text, with the online Microsoft Bing Translator service?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 20, "Warning, at least one changed table is not validated within Label & Message database.[BR]Do you confirm to continue without care modification?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 21, "Unable to import data from selected file.[BR]Its messages and labels database does not contain current language: ", myCountry, True, updateMsg)
                ' The text is built at run time by concatenating two ChrW characters from a hex
                ' code point into the middle of the sentence, so the stored string holds more
                ' characters than the visible words and is not one plain literal.
                SetFormMessage(DialogFormName, 22, "Some row, like this selected one, could not changed or deleted: Read Only mode. [BR]The bad translation has not incidence on software using. [BR]This prohibition concerns values updating " & ChrW(&H200B) & ChrW(&H200B) & "by software choice.", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 23, "Check the items to permanently delete:", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 24, "Do you confirm to permanently delete all selected items?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 25, "Do you confirm the translation of all the texts of the table (except the ID column), with the online Google Translator service?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 26, "Do you confirm the translation of the selected texts (except the ID column), with the online Google Translator service?", myCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 27, "Select value before to launch Translation.", myCountry, True, updateMsg)

                ' Like the French entry, passes a literal False in the update-flag position
                ' instead of updateMsg.
                SetControlText(DialogFormName, "CountryMainLabel", "Language (Country):", myCountry, True, False)

                ' English control texts use the same control-name strings as the French block, so
                ' each control gets one caption per language.
                SetControlText(DialogFormName, "CountryTitleLabel", "Title:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "CountryDisplay", "", myCountry, True, updateMsg)

                SetControlText(DialogFormName, "ButtonApplyInformationChange", "Validate", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSetCountry", "Select", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRenameCountry", "Rename", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeCountry", "Change", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteCountry", "Delete", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonMergeDatabase", "Merge", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportCountry", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportCountry", "Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountry", "Google", myCountry, True, updateMsg)
                ' Ampersands sit before "Source" and "Destination", giving the same access-key
                ' letters as the French captions.
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountrySource", "&Source Language: French...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleConfigurationCountryDestination", "&Destination Language: English...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountry", "Bing", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountrySource", "&Source Language: FR...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountryDestination", "&Destination Language: EN...", myCountry, True, updateMsg)

                SetControlText(DialogFormName, "CountryNoteLabel", "Current language note and description:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseFileLabel", "File of recorded Labels and Messages:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseDateLabel", "Created and changed dates:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseVersionLabel", "Database version:", myCountry, True, updateMsg)
                ' English wording of the statistics label; the column meaning follows the French
                ' entry under the same control name.
                SetControlText(DialogFormName, "DatabaseStatLabel", "Database statistics (second column) and current language statistics (first column):", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseStatScreenLabel", "Window statistics on the current language", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportStatScreen", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareStatScreen", "Compare", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatScreenCount", "0", myCountry, True, updateMsg)
                ' Same four header names with suffixes 0 to 3 as the French block, in the same
                ' order.
                SetControlText(DialogFormName, "ListViewStatScreen_Header0", "Window", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header1", "Message", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header2", "Label", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ListViewStatScreen_Header3", "Tip", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTotalLabel", "All Labels and Messages total", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatAllCountriesLabel", "All Languages", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbApplicationLabel", "Generic Messages - Application", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbMessageLabel", "Specific Messages - Window", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbControlLabel", "Labels Button/Menu/Etc. - Window", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTipLabel", "Tips Button/Menu/Etc. - Window", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbClassLabel", "Specific Messages - Class", myCountry, True, updateMsg)

                ' English texts for the application tab, same control names as the French block.
                SetControlText(DialogFormName, "TabPageApplication", "Generic Message - Application", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelApplication", "Generics texts associatied with application: message, alert, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchApplication", "Search", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceApplication", "&Advanced search...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceApplication", "&Replace...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareApplication", "Compare", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateApplication", "WordReference Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateApplication", "Google Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllApplication", "&Translate all table's messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateApplication", "Bing Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllApplication", "&Translate all table's messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountApplication", "&Count the number of characters", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewApplication", "Print preview", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintApplication", "Print", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportApplication", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplication", "Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplicationOtherLanguage", "&From other language...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyApplicationChange", "Validate", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdApp", "# Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageApp", "Message", myCountry, True, updateMsg)

                ' English texts for the screen tab.
                SetControlText(DialogFormName, "TabPageWindow", "Message, Label and Tip - Window", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteWindow", "Delete", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteWindowSelect", "&Delete several Windows...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeWindow", "Rename", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddWindow", "Add", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportWindowLanguage", "Create and Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyWindow", "Validate", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowNameLabel", "Window:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowTitleLabel", "Window's title:", myCountry, True, updateMsg)

                ' English texts for the screen message tab.
                SetControlText(DialogFormName, "TabPageMessage", "Message", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelMessage", "Text not associated with graphical interface: message, alert, information, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchMessage", "Search", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceMessage", "&Advanced search...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceMessage", "&Replace...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareMessage", "Compare", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateMessage", "WordReference Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateMessage", "Google Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllMessage", "&Translate all Messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateMessage", "Bing Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllMessage", "&Translate all Messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountMessage", "&Count the number of characters", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewMessage", "Preview", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintMessage", "Print", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportMessage", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessage", "Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessageOtherLanguage", "&From other language...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdWindow", "# Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageWindow", "Message", myCountry, True, updateMsg)

                ' English texts for the label and tip tab.
                SetControlText(DialogFormName, "TabPageControl", "Label & Tip", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelControl", "Text associated with graphical interface: button, menu, title, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchControl", "Search", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceControl", "&Advanced search...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchControlID", "&ID search...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControl", "&Replace...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControlID", "Replace in ID &Column...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareControl", "Compare", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateControl", "WordReference Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateControl", "Google Translator", myCountry, True, updateMsg)
                ' "&&" shows one literal ampersand on a Windows Forms caption, while the single
                ' "&" before "Translate" marks the access key.
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllControl", "&Translate all Labels && Tips...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateControl", "Bing Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllControl", "&Translate all Labels && Tips...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountControl", "&Count the number of characters", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewControl", "Preview", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintControl", "Print", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportControl", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControl", "Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControlOtherLanguage", "&From other language...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdControl", "Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColLabelControl", "Label", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColTipControl", "Tip", myCountry, True, updateMsg)

                ' English texts for the class tab.
                SetControlText(DialogFormName, "TabPageClass", "Specific Message - Class", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteClass", "Delete", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteClassSelect", "&Delete several Classes...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeClass", "Rename", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddClass", "Add", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClassLanguage", "Create and Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyClass", "Validate", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassNameLabel", "Class Name:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassTitleLabel", "Class description:", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelClass", "Dedicated labels of internal application process: message, alert, etc.", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchClass", "Search", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceClass", "&Advanced search...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceClass", "&Replace...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCompareClass", "Compare", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateClass", "WordReference Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateClass", "Google Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonGoogleTranslateAllClass", "&Translate all table's messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateClass", "Bing Translator", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllClass", "&Translate all table's messages...", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountClass", "&Count the number of characters", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewClass", "Preview", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintClass", "Print", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportClass", "Export", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClass", "Import", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdClass", "Id", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageClass", "Label", myCountry, True, updateMsg)

                ' Bottom buttons; the English block registers save before close, the reverse of
                ' the French order, which does not change the entries.
                SetControlText(DialogFormName, "ButtonHelp", "Help", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRecord", "Save", myCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonCancel", "Close", myCountry, True, updateMsg)

                'List of controls tip (use CRLF for the multi-ligne).
                SetControlTip(DialogFormName, "CountryDisplay", "Language of the data classification", myCountry, True, updateMsg)
                ' English tips, keyed by the same control names as the French tips.
                SetControlTip(DialogFormName, "TitleTextBox", "Title of Messages Window: Labels and Tips", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonStatusError", "Display errors come during execution.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelStatusInfo", "Aera to display some information about software processing", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyInformationChange", "Apply Title and Description changing in database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSetCountry", "Select default application language.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRenameCountry", "Rename label of current Language.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeCountry", "Change current language or copy current to a new language.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonDeleteCountry", "Delete all Messages and Labels of current language.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonMergeDatabase", "Merge current database with another database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportCountry", "Export all Messages and Labels of current language.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportCountry", "Import language database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleConfigurationCountry", "Google Translator configuration...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingConfigurationCountry", "Microsoft Bing Translator configuration...", myCountry, True, updateMsg)
                ' The date tips are single words here, unlike the full sentences of the French
                ' block.
                SetControlTip(DialogFormName, "LabelDateCreate", "Created", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelDateChange", "Changed", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMajor", "Verion major digit.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMinor", "Verion minor digit.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotal", "Total of current Language", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotalAll", "Total of all database Languages", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportStatScreen", "Export screen statistics to a CSV file...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareStatScreen", "Compare number of messages with other database language...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "StatScreenCount", "Window number of current language", myCountry, True, updateMsg)

                ' English tips for the screen tab; the French block lists these after the
                ' application tips, an order that does not change the entries.
                SetControlTip(DialogFormName, "ButtonDeleteWindow", "Delete current Window with Labels and Messages associated.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeWindow", "Change Window name.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddWindow", "Add new Window category.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportWindowLanguage", "From other language, Create and Import full Window Messages, Labels and Tips...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyWindow", "Validate all changes in Message Label and Tip both Window tables.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowList", "Window list of Application.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowNameLabelCount", "Window list Number.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowTitle", "Displayed title of application Window.", myCountry, True, updateMsg)

                ' English tips for the application tab.
                SetControlTip(DialogFormName, "ButtonSearchApplication", "Search string in table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareApplication", "Compare all messages with other language in the database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateApplication", "Help to translate selected row terms.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateApplication", "Translate selection with Google Translator service.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateApplication", "Translate selection with Microsoft Bing service.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewApplication", "Preview before printing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintApplication", "Print table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportApplication", "Export to CSV file.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportApplication", "Import from CSV file.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyApplicationChange", "Validate all changes from Generic Message table.", myCountry, True, updateMsg)

                ' English tips for the screen message tab.
                SetControlTip(DialogFormName, "ButtonSearchMessage", "Search string in table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareMessage", "Compare the messages with those of another language from the database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateMessage", "Help to translate selected Messages with WordRefence.com service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateMessage", "Translate selection with Google service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateMessage", "Translate selection with Microsoft Bing service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewMessage", "Preview before printing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintMessage", "Print table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportMessage", "Export to CSV file.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportMessage", "Import from CSV file.", myCountry, True, updateMsg)

                ' English tips for the label and tip tab.
                SetControlTip(DialogFormName, "ButtonSearchControl", "Search string in Label/Tip.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareControl", "Compare the messages with those of another language from the database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateControl", "Help to translate selected rows Label/Tip with WordRefence.com service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateControl", "Help to translate selected rows Label/Tip with Google service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateControl", "Help to translate selected rows Label/Tip with Microsoft Bing service...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewControl", "Preview before printing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintControl", "Print table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportControl", "Export to CSV file.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportControl", "Import from CSV file.", myCountry, True, updateMsg)

                ' English tips for the class tab.
                SetControlTip(DialogFormName, "ButtonDeleteClass", "Delete all Messages of current Class", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeClass", "Change Class name.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddClass", "Add new Class category.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClassLanguage", "From other language, Create and Import full Class Messages...", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyClass", "Apply all changes from Class Message table", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassList", "Classes list of internal application processes", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassNameLabelCount", "Class list Number.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassTitle", "Description of the Class", myCountry, True, updateMsg)

                ' English tips for the class tab buttons.
                SetControlTip(DialogFormName, "ButtonSearchClass", "Search string in table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCompareClass", "Compare all messages with other language in the database.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateClass", "Help to translate selected row Class with WordReference.com.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonGoogleTranslateClass", "Translate selection with Google service.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateClass", "Translate selection with Microsoft Bing service.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewClass", "Preview before printing.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintClass", "Print table.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportClass", "Export to CSV file.", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClass", "Import from CSV file.", myCountry, True, updateMsg)

                ' Tips for the three bottom buttons close the English block and the method's work.
                SetControlTip(DialogFormName, "ButtonHelp", "Display the help dedicated to this screen", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRecord", "Save information and close the window", myCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCancel", "Close the window", myCountry, True, updateMsg)

            Catch ex As Exception
                ' Builds the log text from InfoLabel, a fixed description, a "|" separator and the
                ' exception message, then hands it to ErrorListMgnt.AddError as an error-level
                ' entry; nothing is rethrown.
                ErrorListMgnt.AddError(InfoLabel & "- setting default messages in two languages failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region

#End Region

    End Class

End Module
