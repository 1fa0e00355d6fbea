Imports System
Imports System.Drawing
Imports System.EventArgs
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports NokiaCLCall
Imports NokiaCLSettings
Imports NokiaCLMessaging

Public Class SysalioNokiaPhone
    ' Precondizioni:  Nessuna

    ' Postcondizioni: Inizializza gli oggetti che gestiscono la notifica
    '                 delle chiamate e gli eventi del cellulare

    Public Sub New()
        ' Each notifier is created in its own Try, so a failure of one does not stop the other. A
        ' failed one stays Nothing and its events never fire, and the constructor never throws.
        Try
            phoneNotify = New PhoneInfo4
            phoneNotify.EnableNotifications()
        Catch Ex As Exception
        End Try
        Try
            callNotify = New CallAdapter
            callNotify.EnableNotifications()
        Catch Ex As Exception

        End Try
        ' Sets Connected from a direct query, so it is valid before any connect event arrives.
        checkConnection()

    End Sub

    Public Event CallMissed()
    Public Event CallAnswered()
    Public Event CallIncoming(ByVal PhoneNumber As String)
    Public Event PhoneConnected(ByVal PhoneModel As String)
    Public Event PhoneDisconnected()

    Private isConnected As Boolean
    Private hasIncoming As Boolean

    ' Precondizioni:  Per settarlo a un valore diverso da quello
    '                 presente nessuna
    ' Postcondizioni: Ritorna un boolean che individua lo stato
    '                 della connessione con il cellulare

    Public Property Connected() As Boolean
        Get
            Return isConnected
        End Get
        Set(ByVal val As Boolean)
            isConnected = val
        End Set
    End Property

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Ritorna un boolean che individua lo stato
    '                 della chiamata in arrivo

    Public ReadOnly Property HasCallIncoming() As Boolean
        Get
            Return hasIncoming
        End Get
    End Property

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Ritorna una stringa con il modello/nome
    '                 del cellulare connesso

    Public ReadOnly Property PhoneModel() As String
        Get
            ' Every read queries the phone again and also updates Connected. Nothing means no
            ' phone answered.
            Return checkConnection()
        End Get
    End Property

#Region "Private variables"

    Private WithEvents phoneNotify As PhoneInfo4

    Private WithEvents callNotify As CallAdapter

#End Region
    ' Precondizioni:  Nessuna
    ' Postcondizioni: Ritorna una stringa contenete nome o modello
    '                 del cellulare connesso, se la connessione non
    '                 e' possibile oppure esiste un altro stato non
    '                 valido ritorna Nothing

    Private Function checkConnection() As String
        Dim pINokiaInfo As PhoneInfo4
        Dim pINokiaInfoItem As IPhoneInfoItem

        ' Any exception, including no phone attached, is treated as disconnected.
        Try
            pINokiaInfo = New PhoneInfo4
            pINokiaInfoItem = pINokiaInfo.GetPhoneInfo
            checkConnection = pINokiaInfoItem.FriendlyName
            isConnected = True
        Catch ex As Exception
            checkConnection = Nothing
            isConnected = False
        End Try

        ' Disalloco risorse occupate dalle due variabili interne
        pINokiaInfo = Nothing
        pINokiaInfoItem = Nothing
    End Function

    ' Precondizioni:  pICallItem != Nothing
    ' Postcondizioni: ritorna una stringa con il numero delle chiamate
    '                 passato

    Private Function getPhoneNumber(ByVal pICallItem As CallItem) As String
        Dim pICommonSubBlocks As ICommonSubBlocks
        Dim pINumberingPlan As New NumberingPlan
        Dim pITypeOfAddress As New TypeOfAddress
        Dim pIPresIndicator As New PresIndicator
        Dim pIScreenIndicator As New ScreenIndicator

        ' The call item is read through its ICommonSubBlocks interface. The numbering, address
        ' type and indicator objects only receive outputs and are then discarded.
        pICommonSubBlocks = pICallItem
        getPhoneNumber = pICommonSubBlocks.GetOrigAddress(pINumberingPlan, _
                        pITypeOfAddress, pIPresIndicator, pIScreenIndicator)
    End Function

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Aggiorna lo stato del cellulare controllando
    '                 diversi eventi di sistema

    Private Sub phoneNotify_PhoneConnected(ByVal PhoneType As String) _
        Handles phoneNotify.PhoneConnected
        isConnected = True
        ' The name comes from a fresh query, which also resets isConnected. If that query fails,
        ' the name is Nothing and Connected ends False.
        RaiseEvent PhoneConnected(checkConnection())
    End Sub

    Private Sub phoneNotify_PhoneDisconnected() _
        Handles phoneNotify.PhoneDisconnected
        isConnected = False
        RaiseEvent PhoneDisconnected()
    End Sub

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Gestisce l'arrivo di una chiamata

    Private Sub callNotify_CallIncoming(ByVal pICallItem As CallItem) _
        Handles callNotify.CallIncoming
        ' The event is raised before the flag is set, so CallIncoming handlers still see
        ' HasCallIncoming as False.
        RaiseEvent CallIncoming(getPhoneNumber(pICallItem))
        hasIncoming = True
    End Sub

    Private Sub callNotify_CallAnswered(ByVal byCallID As Byte) _
        Handles callNotify.CallAnswered
        ' Clearing the flag here keeps the later release of an answered call from counting as
        ' missed.
        RaiseEvent CallAnswered()
        hasIncoming = False
    End Sub

    Private Sub callNotify_CallReleased(ByVal pICallItem As CallItem) _
        Handles callNotify.CallReleased
        ' A release while the flag is still set means the call was never answered.
        If hasIncoming Then RaiseEvent CallMissed()
        hasIncoming = False
    End Sub

    Public ReadOnly Property NonConcatenatedLength() As Integer
        Get
            Return basConstants.NonConcatenatedLength
        End Get
    End Property

    Public ReadOnly Property ConcatenatedLength() As Integer
        Get
            Return basConstants.ConcatenatedLength
        End Get
    End Property

End Class
