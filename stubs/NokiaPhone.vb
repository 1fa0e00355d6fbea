' Stand-in for the Nokia PC connectivity API (NokiaCLSettings): the one in-memory phone that every
' adapter object of the process talks to (SMS folders and parts, phonebook slots, calendar entries,
' to-do notes), the phone information object PhoneInfo4, and the device-side calls (Phone) by
' which the host and tests act as the phone's user and network. Notifications are raised on the
' thread that makes the device-side call.
Namespace NokiaCLSettings

    Public NotInheritable Class Phone
        Private Sub New()
        End Sub

        Friend Const InboxID As Byte = 2
        Friend Const ServiceCenter As String = "+100000000"
        Friend Const ContactSlots As Integer = 200

        Private Shared isConnected As Boolean
        Private Shared phoneModel As String
        Private Shared sinks As New List(Of WeakReference)
        Private Shared activeCall As NokiaCLCall.CallItem
        Private Shared lastCallID As Byte
        Private Shared reference As Byte

        Friend Shared Folders As New List(Of NokiaCLMessaging.ShortMsgFolderItem)
        Friend Shared Messages As New List(Of NokiaCLMessaging.ShortMessageItem)
        Friend Shared LastLocation As Short
        Friend Shared Contacts As New SortedDictionary(Of Integer, PhonebookAdapterDS3.Contact)
        Friend Shared Calendar As New SortedDictionary(Of Integer, NokiaCLCalendar.CalendarEntry)
        Friend Shared LastCalendarID As Integer
        Friend Shared Todos As New SortedDictionary(Of Integer, NokiaCLCalendar.TODONote)
        Friend Shared LastTodoID As Integer
        Private Shared sentParts As New List(Of NokiaCLMessaging.IGSMSubmit)

        Shared Sub New()
            Reset()
        End Sub

        ''' <summary>Empties the phone: default SMS folders (Inbox 2, Outbox 3, Sent items 4, Archive 5,
        ''' Templates 6), no messages, contacts, calendar entries, notes or sent parts, no call, no
        ''' notification sinks, capacity 150 SMS, attached as "Nokia 6230".</summary>
        Public Shared Sub Reset()
            Folders.Clear()
            Dim names() As String = {"Inbox", "Outbox", "Sent items", "Archive", "Templates"}
            For i As Integer = 0 To names.GetUpperBound(0)
                Folders.Add(New NokiaCLMessaging.ShortMsgFolderItem With {.Name = names(i), .ID = CByte(InboxID + i)})
            Next
            Messages.Clear()
            Contacts.Clear()
            Calendar.Clear()
            Todos.Clear()
            sentParts.Clear()
            sinks.Clear()
            LastLocation = 0
            LastCalendarID = 0
            LastTodoID = 0
            activeCall = Nothing
            SMSCapacity = 150
            isConnected = True
            phoneModel = "Nokia 6230"
        End Sub

        ''' <summary>How many SMS parts the phone memory holds.</summary>
        Public Shared Property SMSCapacity As Integer

        Public Shared ReadOnly Property Model() As String
            Get
                Return phoneModel
            End Get
        End Property

        ''' <summary>Every part sent (SendSMS), in order, as the network got it.</summary>
        Public Shared ReadOnly Property Sent() As List(Of NokiaCLMessaging.IGSMSubmit)
            Get
                Return sentParts
            End Get
        End Property

        ''' <summary>The phone is plugged in: PhoneConnected reaches the PhoneInfo4 objects.</summary>
        Public Shared Sub Attach(ByVal Model As String)
            phoneModel = Model
            isConnected = True
            For Each p As PhoneInfo4 In Listeners(Of PhoneInfo4)()
                p.OnConnected(Model)
            Next
        End Sub

        ''' <summary>The phone is unplugged: adapter calls throw from now on.</summary>
        Public Shared Sub Detach()
            isConnected = False
            For Each p As PhoneInfo4 In Listeners(Of PhoneInfo4)()
                p.OnDisconnected()
            Next
        End Sub

        ''' <summary>An SMS arrives from the network. Up to 160 characters it is one part; a longer one
        ''' comes as parts of 153 characters with the 6-byte concatenation header. Each part is stored
        ''' unread in the Inbox and raises MessageReceived; a full memory raises SMSMemoryFull and
        ''' drops the rest.</summary>
        Public Shared Sub ReceiveSMS(ByVal Sender As String, ByVal Text As String)
            Dim parts As New List(Of String)
            If Len(Text) <= 160 Then
                parts.Add(Text)
            Else
                For i As Integer = 0 To Text.Length - 1 Step 153
                    parts.Add(Text.Substring(i, Math.Min(153, Text.Length - i)))
                Next
                reference = CByte((reference + 1) Mod 256)
            End If
            For i As Integer = 0 To parts.Count - 1
                Dim m As New NokiaCLMessaging.GSMMessage With {.Message = parts(i), .OriginatorAddress = Sender}
                If parts.Count > 1 Then m.UserDataHeader = New Byte() {5, 0, 3, reference, CByte(parts.Count), CByte(i + 1)}
                Dim item As NokiaCLMessaging.ShortMessageItem = StoreSMS(NokiaCLMessaging.ShortMessageType.SMS_DELIVER_OUT, m, InboxID, NokiaCLMessaging.ShortMessageLocationStatus.SMS_UNREAD)
                If item Is Nothing Then Exit Sub
                If isConnected Then
                    For Each a As NokiaCLMessaging.ShortMsgAdapter In Listeners(Of NokiaCLMessaging.ShortMsgAdapter)()
                        a.OnMessageReceived(InboxID, item)
                    Next
                End If
            Next
        End Sub

        ''' <summary>A call from Number rings.</summary>
        Public Shared Sub Ring(ByVal Number As String)
            lastCallID = CByte((lastCallID Mod 255) + 1)
            activeCall = New NokiaCLCall.CallItem(lastCallID, Number)
            If Not isConnected Then Exit Sub
            For Each a As NokiaCLCall.CallAdapter In Listeners(Of NokiaCLCall.CallAdapter)()
                a.OnIncoming(activeCall)
            Next
        End Sub

        ''' <summary>The user answers the ringing call.</summary>
        Public Shared Sub Answer()
            If activeCall Is Nothing OrElse Not isConnected Then Exit Sub
            For Each a As NokiaCLCall.CallAdapter In Listeners(Of NokiaCLCall.CallAdapter)()
                a.OnAnswered(activeCall.CallID)
            Next
        End Sub

        ''' <summary>The call ends (answered or not).</summary>
        Public Shared Sub HangUp()
            Dim c As NokiaCLCall.CallItem = activeCall
            activeCall = Nothing
            If c Is Nothing OrElse Not isConnected Then Exit Sub
            For Each a As NokiaCLCall.CallAdapter In Listeners(Of NokiaCLCall.CallAdapter)()
                a.OnReleased(c)
            Next
        End Sub

        ' ---- used by the adapters ----

        Friend Shared Sub CheckConnected()
            If Not isConnected Then Throw New Runtime.InteropServices.COMException("No phone connected")
        End Sub

        Friend Shared Sub Listen(ByVal Sink As Object)
            For Each w As WeakReference In sinks
                If w.Target Is Sink Then Exit Sub
            Next
            sinks.Add(New WeakReference(Sink))
        End Sub

        Friend Shared Function Listeners(Of T As Class)() As List(Of T)
            Dim found As New List(Of T)
            sinks.RemoveAll(Function(w) Not w.IsAlive)
            For Each w As WeakReference In sinks
                Dim o As T = TryCast(w.Target, T)
                If o IsNot Nothing Then found.Add(o)
            Next
            Return found
        End Function

        ''' <summary>Stores one part; Nothing (after SMSMemoryFull) when the memory is full.</summary>
        Friend Shared Function StoreSMS(ByVal Type As NokiaCLMessaging.ShortMessageType, ByVal Data As NokiaCLMessaging.GSMMessage, ByVal FolderID As Byte, ByVal Status As NokiaCLMessaging.ShortMessageLocationStatus) As NokiaCLMessaging.ShortMessageItem
            If Messages.Count >= SMSCapacity Then
                If isConnected Then
                    For Each a As NokiaCLMessaging.ShortMsgAdapter In Listeners(Of NokiaCLMessaging.ShortMsgAdapter)()
                        a.OnMemoryFull()
                    Next
                End If
                Return Nothing
            End If
            LastLocation = CShort(LastLocation + 1)
            Dim item As New NokiaCLMessaging.ShortMessageItem(Type, Data, FolderID, LastLocation, Status)
            Messages.Add(item)
            Return item
        End Function

        Friend Shared Sub RecordSent(ByVal Part As NokiaCLMessaging.GSMMessage)
            sentParts.Add(Part)
            Console.WriteLine("SMS to " & Part.DestinationAddress & ": " & Part.Message)
        End Sub
    End Class

    Public Interface IPhoneInfoItem
        ReadOnly Property FriendlyName() As String
    End Interface

    Public Class PhoneInfoItem
        Implements IPhoneInfoItem
        Private ReadOnly name As String
        Friend Sub New(ByVal Name As String)
            Me.name = Name
        End Sub
        Public ReadOnly Property FriendlyName() As String Implements IPhoneInfoItem.FriendlyName
            Get
                Return name
            End Get
        End Property
    End Class

    Public Class PhoneInfo4
        Public Event PhoneConnected(ByVal PhoneType As String)
        Public Event PhoneDisconnected()

        Public Sub EnableNotifications()
            Phone.Listen(Me)
        End Sub

        ''' <summary>Throws when no phone is attached.</summary>
        Public Function GetPhoneInfo() As IPhoneInfoItem
            Phone.CheckConnected()
            Return New PhoneInfoItem(Phone.Model)
        End Function

        Friend Sub OnConnected(ByVal Model As String)
            RaiseEvent PhoneConnected(Model)
        End Sub

        Friend Sub OnDisconnected()
            RaiseEvent PhoneDisconnected()
        End Sub
    End Class

End Namespace
