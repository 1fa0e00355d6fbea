' Stand-in for the Nokia PC connectivity API (NokiaCLMessaging): the SMS folders and messages of the
' in-memory phone (NokiaCLSettings.Phone). Messages are stored as parts (received ones as
' SMS_DELIVER_OUT, saved ones as SMS_SUBMIT_OUT) with their read state and concatenation header;
' SendSMS does not save, it records the part and prints one line.
Namespace NokiaCLMessaging

    Public Enum ShortMessageMemory
        MemoryME = 1
        MemoryNotSIM = 3
    End Enum

    Public Enum ShortMessageType
        SMS_DELIVER_OUT = 0
        SMS_SUBMIT_OUT = 1
    End Enum

    Public Enum ShortMessageLocationStatus
        SMS_READ = 0
        SMS_UNREAD = 1
    End Enum

    Public Enum ShortMessageServiceType
        SMS_SERVICE = 0
    End Enum

    Public Enum ShortMessageRouteType
        SMSMODE_SEND_WITH_DONT_SAVE = 1
    End Enum

    Public Enum ParametersType
        GSM_PARAM_OUT = 1
    End Enum

    Public Interface IGSMDeliver
        Property Message() As String
        Property OriginatorAddress() As String
        Property UserDataHeader() As Byte()
    End Interface

    Public Interface IGSMSubmit
        Property Message() As String
        Property DestinationAddress() As String
        Property ServiceCenterAddress() As String
        Property ProtocolID() As Byte
        Property DataCodingScheme() As Byte
        Property ValidityPeriodRelative() As Byte
        Property UserDataHeader() As Byte()
    End Interface

    Public Interface IGSMParameters
        ReadOnly Property ServiceCenterAddress() As String
    End Interface

    ''' <summary>The type properties of a part, seen as IGSMDeliver or IGSMSubmit by its type.</summary>
    Public Class GSMMessage
        Implements IGSMDeliver, IGSMSubmit, IGSMParameters
        Public Property Message As String Implements IGSMDeliver.Message, IGSMSubmit.Message
        Public Property OriginatorAddress As String Implements IGSMDeliver.OriginatorAddress
        Public Property DestinationAddress As String Implements IGSMSubmit.DestinationAddress
        Public Property ServiceCenterAddress As String Implements IGSMSubmit.ServiceCenterAddress, IGSMParameters.ServiceCenterAddress
        Public Property ProtocolID As Byte Implements IGSMSubmit.ProtocolID
        Public Property DataCodingScheme As Byte Implements IGSMSubmit.DataCodingScheme
        Public Property ValidityPeriodRelative As Byte Implements IGSMSubmit.ValidityPeriodRelative
        Private header As Byte()

        ''' <summary>Setting it copies the bytes, as a COM array argument is copied.</summary>
        Public Property UserDataHeader As Byte() Implements IGSMDeliver.UserDataHeader, IGSMSubmit.UserDataHeader
            Get
                Return header
            End Get
            Set(ByVal value As Byte())
                header = If(value Is Nothing, Nothing, DirectCast(value.Clone(), Byte()))
            End Set
        End Property

        Friend Function Copy() As GSMMessage
            Dim c As GSMMessage = DirectCast(MemberwiseClone(), GSMMessage)
            c.UserDataHeader = header
            Return c
        End Function
    End Class

    Public Class ShortMessageItem
        Private data As GSMMessage
        Friend FolderID As Byte
        Friend Location As Short
        Friend Status As ShortMessageLocationStatus

        Public Sub New()
        End Sub

        Friend Sub New(ByVal Type As ShortMessageType, ByVal Data As GSMMessage, ByVal FolderID As Byte, ByVal Location As Short, ByVal Status As ShortMessageLocationStatus)
            Me.Type = Type
            Me.data = Data
            Me.FolderID = FolderID
            Me.Location = Location
            Me.Status = Status
        End Sub

        Public Property Type As ShortMessageType

        Public ReadOnly Property TypeProperties() As Object
            Get
                If data Is Nothing Then data = New GSMMessage
                Return data
            End Get
        End Property
    End Class

    Public Class ShortMsgFolderItem
        Public Property Name As String
        Friend ID As Byte
    End Class

    Public Interface IFolder
        Sub ReadFolders(ByRef FolderIDs As Object, ByRef FolderNames As Object)
        Sub WriteFolder(ByVal Folder As ShortMsgFolderItem)
    End Interface

    Public Interface IMemory
        Sub GetMemoryStatus(ByVal Memory As ShortMessageMemory, ByRef MaxCount As Short, ByRef UsedCount As Short, ByRef UnreadCount As Short)
        Function ReadMemory(ByVal Service As ShortMessageServiceType, ByVal Memory As ShortMessageMemory, ByVal Status As ShortMessageLocationStatus, ByVal FolderID As Byte) As Integer()
        Sub ReadSMSTitle(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short, ByRef Type As ShortMessageType, ByRef Status As ShortMessageLocationStatus, ByRef Address As String, ByRef Title As String)
        Sub DeleteSMS(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short)
        Function GetParameters(ByVal Type As ParametersType, ByVal Index As Integer) As IGSMParameters
    End Interface

    ''' <summary>Talks to the shared phone. The memory argument is accepted but the phone has one
    ''' message memory. Every call throws while no phone is attached.</summary>
    Public Class ShortMsgAdapter
        Implements IFolder, IMemory

        Public Event MessageReceived(ByVal SMSMemory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short, ByVal pIShortMessageItem As ShortMessageItem)
        Public Event SMSDeleted(ByVal SMSMemory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short)
        Public Event SMSMemoryFull()

        Public Sub EnableNotifications()
            NokiaCLSettings.Phone.Listen(Me)
        End Sub

        Public Sub ReadFolders(ByRef FolderIDs As Object, ByRef FolderNames As Object) Implements IFolder.ReadFolders
            NokiaCLSettings.Phone.CheckConnected()
            Dim f As List(Of ShortMsgFolderItem) = NokiaCLSettings.Phone.Folders
            Dim ids(f.Count - 1) As Integer
            Dim names(f.Count - 1) As String
            For i As Integer = 0 To f.Count - 1
                ids(i) = f(i).ID
                names(i) = f(i).Name
            Next
            FolderIDs = ids
            FolderNames = names
        End Sub

        ''' <summary>Adds a folder under the next free id.</summary>
        Public Sub WriteFolder(ByVal Folder As ShortMsgFolderItem) Implements IFolder.WriteFolder
            NokiaCLSettings.Phone.CheckConnected()
            Dim f As List(Of ShortMsgFolderItem) = NokiaCLSettings.Phone.Folders
            f.Add(New ShortMsgFolderItem With {.Name = Folder.Name, .ID = CByte(f(f.Count - 1).ID + 1)})
        End Sub

        Public Sub GetMemoryStatus(ByVal Memory As ShortMessageMemory, ByRef MaxCount As Short, ByRef UsedCount As Short, ByRef UnreadCount As Short) Implements IMemory.GetMemoryStatus
            NokiaCLSettings.Phone.CheckConnected()
            MaxCount = CShort(NokiaCLSettings.Phone.SMSCapacity)
            UsedCount = CShort(NokiaCLSettings.Phone.Messages.Count)
            UnreadCount = CShort(NokiaCLSettings.Phone.Messages.FindAll(Function(m) m.Status = ShortMessageLocationStatus.SMS_UNREAD).Count)
        End Sub

        ''' <summary>The locations of the folder's parts in that read state; throws when there are none.</summary>
        Public Function ReadMemory(ByVal Service As ShortMessageServiceType, ByVal Memory As ShortMessageMemory, ByVal Status As ShortMessageLocationStatus, ByVal FolderID As Byte) As Integer() Implements IMemory.ReadMemory
            ' Service is ignored here; only the folder and read state pick the locations.
            NokiaCLSettings.Phone.CheckConnected()
            Dim found As New List(Of Integer)
            For Each m As ShortMessageItem In NokiaCLSettings.Phone.Messages
                If m.FolderID = FolderID AndAlso m.Status = Status Then found.Add(m.Location)
            Next
            If found.Count = 0 Then Throw New Runtime.InteropServices.COMException("No messages found")
            Return found.ToArray()
        End Function

        Public Function ReadSMS(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short) As ShortMessageItem
            NokiaCLSettings.Phone.CheckConnected()
            ' Gives the stored item itself, so a change made through its TypeProperties changes
            ' the message the phone holds.
            Return Find(FolderID, Location)
        End Function

        ''' <summary>The title the phone lists a message under: the phonebook name of its sender or
        ''' recipient, else that number, else (a draft without recipient) its text.</summary>
        Public Sub ReadSMSTitle(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short, ByRef Type As ShortMessageType, ByRef Status As ShortMessageLocationStatus, ByRef Address As String, ByRef Title As String) Implements IMemory.ReadSMSTitle
            NokiaCLSettings.Phone.CheckConnected()
            Dim m As ShortMessageItem = Find(FolderID, Location)
            Dim data As GSMMessage = DirectCast(m.TypeProperties, GSMMessage)
            Type = m.Type
            Status = m.Status
            Address = If(m.Type = ShortMessageType.SMS_DELIVER_OUT, data.OriginatorAddress, data.DestinationAddress)
            Title = If(Len(Address) = 0, data.Message, Address)
            For Each c As PhonebookAdapterDS3.Contact In NokiaCLSettings.Phone.Contacts.Values
                If Len(Address) > 0 AndAlso c.Holds(Address) AndAlso c.Name IsNot Nothing Then
                    Title = c.Name
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>Stores the part in the folder (the phone picks the location).</summary>
        Public Sub SaveSMS(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short, ByVal Message As IGSMSubmit)
            NokiaCLSettings.Phone.CheckConnected()
            If Not NokiaCLSettings.Phone.Folders.Exists(Function(f) f.ID = FolderID) Then Throw New Runtime.InteropServices.COMException("No such folder")
            If NokiaCLSettings.Phone.StoreSMS(ShortMessageType.SMS_SUBMIT_OUT, DirectCast(Message, GSMMessage).Copy(), FolderID, ShortMessageLocationStatus.SMS_READ) Is Nothing Then
                Throw New Runtime.InteropServices.COMException("Message memory full")
            End If
        End Sub

        Public Sub DeleteSMS(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short) Implements IMemory.DeleteSMS
            NokiaCLSettings.Phone.CheckConnected()
            NokiaCLSettings.Phone.Messages.Remove(Find(FolderID, Location))
            For Each a As ShortMsgAdapter In NokiaCLSettings.Phone.Listeners(Of ShortMsgAdapter)()
                a.OnDeleted(Memory, FolderID, Location)
            Next
        End Sub

        Public Function GetParameters(ByVal Type As ParametersType, ByVal Index As Integer) As IGSMParameters Implements IMemory.GetParameters
            NokiaCLSettings.Phone.CheckConnected()
            ' Type and Index are ignored here, so every index gives a new set holding only the
            ' fixed service centre number.
            Return New GSMMessage With {.ServiceCenterAddress = NokiaCLSettings.Phone.ServiceCenter}
        End Function

        ''' <summary>Sends the part to its DestinationAddress; a recipient that is not a phone number
        ''' ("+" and digits) is refused.</summary>
        Public Sub SendSMS(ByVal Route As ShortMessageRouteType, ByVal Message As IGSMSubmit)
            NokiaCLSettings.Phone.CheckConnected()
            ' Route is ignored here; whatever the route, the part is recorded and not stored in
            ' any folder.
            Dim part As GSMMessage = DirectCast(Message, GSMMessage).Copy()
            part.DestinationAddress = Trim(part.DestinationAddress)
            If Not System.Text.RegularExpressions.Regex.IsMatch(part.DestinationAddress, "^\+?[0-9]+$") Then
                Throw New Runtime.InteropServices.COMException("Invalid recipient: " & part.DestinationAddress)
            End If
            NokiaCLSettings.Phone.RecordSent(part)
        End Sub

        Private Function Find(ByVal FolderID As Byte, ByVal Location As Short) As ShortMessageItem
            Dim m As ShortMessageItem = NokiaCLSettings.Phone.Messages.Find(Function(x) x.FolderID = FolderID AndAlso x.Location = Location)
            If m Is Nothing Then Throw New Runtime.InteropServices.COMException("No message at " & Location)
            Return m
        End Function

        Friend Sub OnMessageReceived(ByVal FolderID As Byte, ByVal Item As ShortMessageItem)
            RaiseEvent MessageReceived(ShortMessageMemory.MemoryME, FolderID, Item.Location, Item)
        End Sub

        Friend Sub OnDeleted(ByVal Memory As ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short)
            RaiseEvent SMSDeleted(Memory, FolderID, Location)
        End Sub

        Friend Sub OnMemoryFull()
            RaiseEvent SMSMemoryFull()
        End Sub
    End Class

End Namespace
