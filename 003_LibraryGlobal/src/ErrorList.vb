Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.Odbc

#Region "ERROR messages"
''' <summary>
''' Messages d'erreurs.
''' </summary>
''' <remarks></remarks>
Public Class ErrorList

#Region "ERROR MESSAGES LIST VARIABLES"
    Private _postedMessage As String
    ''' <summary>
    ''' Only the constructor sets this, so it always records when this entry object was built.
    ''' </summary>
    Private ReadOnly _theDate As Date
    Private _alreadyRead As Boolean
    Private _detectProcess As Boolean
    Private _evtTime As LogEventManagement.TypeOfLog

#End Region

#Region "ERROR MESSAGES LIST PROPERTIES"
    ''' <summary>
    ''' Message d'erreur.
    ''' </summary>
    ''' <value>Le message posté.</value>
    ''' <returns>Le message posté.</returns>
    ''' <remarks></remarks>
    Public Property postedMessage() As String
        Get
            Return _postedMessage
        End Get
        Set(value As String)
            _postedMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Date et heures. Lecture seule.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Date et heures de l'enregistrement.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property theDate() As Date
        Get
            Return _theDate
        End Get
    End Property

    ''' <summary>
    ''' Type d'évènement.
    ''' </summary>
    ''' <value>Le type d'évènement.</value>
    ''' <returns>Le type d'évènement.</returns>
    ''' <remarks></remarks>
    Public Property evtType() As LogEventManagement.TypeOfLog
        Get
            ' The event type is stored in _evtTime, and evtType is its only accessor.
            Return _evtTime
        End Get
        Set(value As LogEventManagement.TypeOfLog)
            _evtTime = value
        End Set
    End Property

    ''' <summary>
    ''' Message lu ? Si oui ignoré dans l'affichage.
    ''' </summary>
    ''' <value>Le message a été lu.</value>
    ''' <returns>Le message a été lu.</returns>
    ''' <remarks></remarks>
    Public Property alreadyRead() As Boolean
        Get
            Return _alreadyRead
        End Get
        Set(value As Boolean)
            _alreadyRead = value
        End Set
    End Property


    ''' <summary>
    ''' Message remonté par la surveillance ?
    ''' </summary>
    ''' <value>Le message a été lu.</value>
    ''' <returns>Le message a été lu.</returns>
    ''' <remarks></remarks>
    Public Property detectProcess() As Boolean
        Get
            Return _detectProcess
        End Get
        Set(value As Boolean)
            _detectProcess = value
        End Set
    End Property
#End Region

#Region "ERRORS MESSAGES LIST ENTRY"
    ''' <summary>
    ''' Entrées d'un enregistrement d'erreur (message d'erreur dans la liste).
    ''' </summary>
    ''' <param name="theMessageError">Le message à poster.</param>
    ''' <param name="detectation">Message détecté par la surveillance.</param>
    ''' <param name="evType">Le type d'erreur: hérité de la liste de valeurs ENUM.</param>
    ''' <remarks></remarks>
    Public Sub New(theMessageError As String, detectation As Boolean, evType As LogEventManagement.TypeOfLog)
        ' set the properties
        _postedMessage = theMessageError
        ' Local time, fixed at construction. A copy rebuilt from another entry gets the copy's
        ' time, not the original's.
        _theDate = Now
        ' AddError never asks for an on-screen display when this flag is set.
        detectProcess = detectation
        ' Every new entry starts unread, including the copies rebuilt when the list is
        ' trimmed.
        alreadyRead = False
        evtType = evType
    End Sub
#End Region

End Class

#End Region
