Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.Win32
Imports system.security.AccessControl
Imports system.security.Permissions
Imports System.IO.Ports
Imports System.Diagnostics
Imports System
Imports System.Management

#Region "ERROR MANAGEMENT"
''' <summary>
''' Gestion de la liste des erreurs.
''' </summary>
''' <remarks></remarks>
Public Class ErrorListMgnt
    ' Variables
    Friend Const maxRecords As Integer = 30

    ''' <summary>
    ''' Shared by all callers. Adds, reads for display and the trim replacement all go through
    ''' _locked.
    ''' </summary>
    Private Shared _errorList As List(Of ErrorList)
    Private Shared ReadOnly _locked As New Object()

#Region "ERROR MANAGEMENT LIST"
    ''' <summary>
    ''' La liste des erreurs.
    ''' </summary>
    ''' <value>La liste des erreurs.</value>
    ''' <returns>La liste des erreurs.</returns>
    ''' <remarks></remarks>
    Private Shared ReadOnly Property theErrList() As List(Of ErrorList)
        Get
            ' on instancie la liste si besoin
            If _errorList Is Nothing Then
                ' instentation de la liste des notifications (sauvegardé entre différentes exécutions)
                _errorList = New List(Of ErrorList)
            End If
            ' The list is created on first use, so callers never see Nothing.
            Return _errorList
        End Get
    End Property

#End Region

#Region "LIST MANAGEMENT"
    ''' <summary>
    ''' Ajoute un message d'erreur dans la liste mémoire.
    ''' </summary>
    ''' <param name="theMessageError">Le message à poster.</param>
    ''' <param name="detectation">Message détecter par la surveillance.</param>
    ''' <param name="disaply">A afficher (true) sinon juste posté (false).</param>
    ''' <param name="force">Force l'affichage immédiat.</param>
    ''' <param name="writeEventViewer">Ecrire dans le journal des évènements ou le log</param>
    ''' <param name="evtOrLog">Ecrire dans le log Eventlog (true, défaut) ou le dossier de sauveagrde des Logs (false).</param>
    ''' <remarks></remarks>
    Public Shared Sub AddError([theMessageError] As String,
                               detectation As Boolean,
                               disaply As Boolean,
                               force As Boolean,
                               writeEventViewer As Boolean,
                               Optional evtType As LogEventManagement.TypeOfLog = LogEventManagement.TypeOfLog.LogInformation,
                               Optional evtOrLog As Boolean = True)
        ' A Nothing or empty message is dropped before the lock is taken, with no log line and
        ' no display.
        Try
            ' Vérifie qu'il a quelque chose à ajouter
            If _
                theMessageError Is Nothing Or Len(theMessageError) <= 0 Then Return
            ' lock this for only one other thread at the moment
            Monitor.Enter(_locked)
            ' The log is written before the entry is added, so a failing add still leaves its
            ' log line. Both steps run under _locked, so concurrent callers append one at a
            ' time.
            Try
                ' it's locked, increment it, and then unlock it
                ' Ajoute un message au log
                If writeEventViewer Then LogEventManagement.WriteTheLog(theMessageError, evtType, evtOrLog)
                ' ajoute un enregistrement à la liste
                theErrList.Add(New ErrorList([theMessageError], detectation, evtType))
            Catch ex As Exception
                ' impossible d'ajouter un message
                Dim theMessageInfo As String = LanguageMgnt.GetMessage(86, theMessageError)
                ' The fallback message box appears only when the failure itself could be
                ' logged and the message did not come from monitoring.
                If LogEventManagement.WriteTheLog(theMessageInfo, LogEventManagement.TypeOfLog.LogError, True) AndAlso Not detectation Then MessageBox.Show(theMessageInfo, LanguageMgnt.GetMessage(2, Nothing), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' This is released in Finally, so an exception inside never leaves _locked
                ' held. ReadError, called below, takes the same lock.
                Monitor.[Exit](_locked)
            End Try
            ' Exige l'affichage du message si besoin
            If disaply AndAlso Not detectation Then ErrorListMgnt.ReadError(force)
        Catch ex As Exception
            ' This is the last resort. Any failure outside the locked block, including one
            ' from ReadError, only goes to the log.
            LogEventManagement.WriteTheLog("ErrorList|List Management|Add message " & " error list.|" & ex.Message, LogEventManagement.TypeOfLog.LogError, True)
        End Try
    End Sub


    ''' <summary>
    ''' Tirer un enregistrement selon son index.
    ''' </summary>
    ''' <param name="theIndex">L'index.</param>
    ''' <returns>L'enregistrement correspondant à l'index demandé.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetErrorList(theIndex As Integer) As ErrorList
        ' There is no bounds check and no lock here. An index outside 0 to Count - 1 throws
        ' ArgumentOutOfRangeException to the caller.
        Return theErrList(theIndex)
    End Function


    ''' <summary>
    ''' Le nombre total d'enregistrement avec queuing check - Mise à jour de l'affichage.
    ''' </summary>
    ''' <value>Nombre total d'enregistrement hors 'ReadWait" et 'Hidden'.</value>
    ''' <returns>Le nombre.</returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property GetNumberOfTheListItem() As Integer
        Get
            Dim theResult As Integer = 0
            ' on check que la liste soit ok et allouée
            Try
                ' An empty list gives 0. Otherwise the count is capped at maxRecords, so 45
                ' entries report 30 and 12 report 12. Any exception while counting also yields
                ' 0.
                If theErrList.Count <= 0 Then Return theResult
                ' le maximum ne dépasse pas celui autorisé = 2000
                theResult = Math.Min(theErrList.Count, maxRecords)
            Catch ex As Exception
                ' on renvoie 0
            End Try
            Return theResult
        End Get
    End Property

    ''' <summary>
    ''' Lecture d'un enregistrement.
    ''' </summary>
    ''' <param name="force">Forcer l'affichage même si déjà lu.</param>
    ''' <param name="udpFromDetect">Evite de relire le message (déjà lu à la réception)</param>
    ''' <remarks></remarks>
    Public Shared Sub ReadError(Optional force As Boolean = False, Optional udpFromDetect As Boolean = False)
        Dim i As Integer
        ' Static: the message read last, which the next read compares with.
        Static theMessageToRead As String
        Dim isTheSameMsg As Boolean

        ' Vérifie si besoin est.
        If theErrList.Count = 0 Then Exit Sub

        ' lock this for only one other thread at the moment
        Monitor.Enter(_locked)
        Try
            ' Recherche le 1er enregistrement ou 
            i = theErrList.Count - 1
            ' With force, this walks back from the newest entry to the most recent unread one,
            ' and returns without showing anything when all are read. Without force, the
            ' newest entry is taken whatever its read flag.
            Do While force
                If Not theErrList(i).alreadyRead Then Exit Do
                i = i - 1
                If i < 0 Then Exit Sub
            Loop
            isTheSameMsg = (theMessageToRead = theErrList(i).postedMessage)
            ' On positionne le flag "lu"
            theErrList(i).alreadyRead = True
            ' si msg identique on passe
            If isTheSameMsg Then Exit Sub
            ' juste le message à afficher par la routine de la surveillance
            theMessageToRead = theErrList(i).postedMessage
            If Not udpFromDetect Then
                ' on poste donc chez UDP mais la lecture à afficher
                PostUDPMessage(True, theErrList(i).detectProcess, theMessageToRead, theErrList(i).theDate.ToString, theErrList(i).evtType)
            End If
        Finally
            ' The form teardown and the dialog below run after the lock is released, so other
            ' threads can add entries while the message is on screen.
            Monitor.[Exit](_locked)
        End Try
        ' un nouveau message est disponible
        If Not udpFromDetect Then
            ' Suppression des tous les écrans existants
            BusyMgnt.KillAllForms()
            ' un nouveau message est dû
            DialogWarningMsg.DisplayInformation(theMessageToRead, theErrList(i).theDate.ToString, theErrList(i).evtType)
        End If
    End Sub

    ''' <summary>
    ''' Triage de la liste et poste sur UDP.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DeleteOldList()
        ' Nothing is trimmed while the list holds maxRecords (30) entries or fewer.
        Dim i As Integer
        ' Vérifie si besoin est.
        If theErrList.Count <= _
            maxRecords Then Exit Sub

        ' lock this for only one other thread at the moment
        Monitor.Enter(_locked)

        Try
            ' Only the newest entries survive. The loop runs from Count - maxRecords + 1 to
            ' Count - 1, so with 35 entries it copies indexes 6 to 34, which is 29 entries.
            ' Each copy goes through the constructor, so its date becomes the trim time and
            ' its read flag goes back to False.
            Dim errorNew As New List(Of ErrorList)

            ' on démarre la liste 
            For i = theErrList.Count - maxRecords + 1 To theErrList.Count - 1

                ' on ajoute les enregistrements
                errorNew.Add(New ErrorList(theErrList(i).postedMessage, theErrList(i).detectProcess, theErrList(i).evtType))

            Next

            ' écrase l'ancienne
            _errorList = errorNew

        Finally
            ' The old list is replaced, not edited. Anything still holding the previous list
            ' keeps the untrimmed entries.
            Monitor.[Exit](_locked)

        End Try

    End Sub

#End Region

End Class
#End Region
