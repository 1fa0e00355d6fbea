' Stand-in for the Nokia PC connectivity API (PhonebookAdapterDS3): the phonebook of the in-memory
' phone (NokiaCLSettings.Phone), 200 numbered slots (1-based) each holding a contact made of typed
' text fields. Every call throws while no phone is attached.
Namespace PhonebookAdapterDS3

    Public Enum PhysicalMem
        physmemPhone = 1
    End Enum

    Public Enum LogicalMem
        logmemPhonebook = 1
    End Enum

    Public Enum SearchMode
        searchmodeExact = 0
    End Enum

    Public Enum SearchKey
        searchkeyName = 0
    End Enum

    ''' <summary>The code names each type two ways; such twins share one value. Values and pairs
    ''' follow the numbered CONTACT_ labels beside the program's contact boxes.</summary>
    Public Enum FieldType
        ContactName = 1
        FT_Name = 1
        ContactNote = 3
        FT_Notes = 3
        ContactEmailAddress = 4
        FT_Group = 4
        ContactPostAddress = 5
        FT_Ringtone = 5
        ContactStandardNumber = 7
        FT_HomeNumber = 7
        ContactHomeNumber = 8
        FT_WorkNumber = 8
        ContactMobileNumber = 9
        FT_FaxNumber = 9
        ContactFaxNumber = 10
        FT_MobileNumber = 10
        ContactCarNumber = 11
        FT_Address = 11
        ContactWorkNumber = 12
        FT_City = 12
        ContactOfficeNumber = 13
        FT_State = 13
        ContactPagerNumber = 14
        FT_Zip = 14
        ContactPhoneNumber = 18
        FT_Country = 18
        ContactWebAddress = 24
        FT_Email = 24
    End Enum

    Public Interface IContact2
        Property PhysicalMemory() As PhysicalMem
        Property LogicalMemory() As LogicalMem
        Sub AddField(ByVal Type As FieldType, ByVal Value As String, Optional ByVal SubType As Integer = 0)
        ReadOnly Property AmountOfFields() As Integer
        Property FieldIndex() As Integer
        ReadOnly Property ValueType() As FieldType
        ReadOnly Property StringValue() As String
    End Interface

    Public Class Contact
        Implements IContact2
        Private ReadOnly types As New List(Of FieldType)
        Private ReadOnly values As New List(Of String)
        Private current As Integer = 1

        Public Property PhysicalMemory As PhysicalMem Implements IContact2.PhysicalMemory
        Public Property LogicalMemory As LogicalMem Implements IContact2.LogicalMemory

        ''' <summary>An empty value is refused (throws).</summary>
        Public Sub AddField(ByVal Type As FieldType, ByVal Value As String, Optional ByVal SubType As Integer = 0) Implements IContact2.AddField
            If Len(Value) = 0 Then Throw New ArgumentException("Empty field")
            types.Add(Type)
            values.Add(Value)
        End Sub

        Public ReadOnly Property AmountOfFields() As Integer Implements IContact2.AmountOfFields
            Get
                Return types.Count
            End Get
        End Property

        ''' <summary>Selects the field (1-based) that ValueType and StringValue read.</summary>
        Public Property FieldIndex() As Integer Implements IContact2.FieldIndex
            Get
                Return current
            End Get
            Set(ByVal value As Integer)
                If value < 1 OrElse value > types.Count Then Throw New ArgumentOutOfRangeException("FieldIndex")
                current = value
            End Set
        End Property

        Public ReadOnly Property ValueType() As FieldType Implements IContact2.ValueType
            Get
                Return types(current - 1)
            End Get
        End Property

        Public ReadOnly Property StringValue() As String Implements IContact2.StringValue
            Get
                Return values(current - 1)
            End Get
        End Property

        Friend ReadOnly Property Name() As String
            Get
                Dim i As Integer = types.IndexOf(FieldType.ContactName)
                Return If(i < 0, Nothing, values(i))
            End Get
        End Property

        Friend Function Holds(ByVal Value As String) As Boolean
            Return values.Contains(Value)
        End Function

        Friend Function Copy() As Contact
            Dim c As New Contact With {.PhysicalMemory = PhysicalMemory, .LogicalMemory = LogicalMemory}
            c.types.AddRange(types)
            c.values.AddRange(values)
            Return c
        End Function
    End Class

    Public Interface IPhonebook3
        Sub GetMemoryCaps(ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByRef TotalSlots As Integer, ByRef UsedSlots As Integer, ByRef FreeSlots As Integer)
        Function GetContact(ByVal Mode As SearchMode, ByVal Key As SearchKey, ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByVal Location As Integer, Optional ByVal Name As String = Nothing) As IContact2
        Function CreateContact() As IContact2
        Sub SetContact(ByVal Location As Integer, ByVal Contact As IContact2)
        Sub DeleteContact(ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByVal Location As Integer)
    End Interface

    Public Class PhonebookSuite3
        Implements IPhonebook3

        Private Shared ReadOnly Property Slots() As SortedDictionary(Of Integer, Contact)
            Get
                NokiaCLSettings.Phone.CheckConnected()
                Return NokiaCLSettings.Phone.Contacts
            End Get
        End Property

        Public Sub GetMemoryCaps(ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByRef TotalSlots As Integer, ByRef UsedSlots As Integer, ByRef FreeSlots As Integer) Implements IPhonebook3.GetMemoryCaps
            UsedSlots = Slots.Count
            TotalSlots = NokiaCLSettings.Phone.ContactSlots
            FreeSlots = TotalSlots - UsedSlots
        End Sub

        ''' <summary>The contact in slot Location, or with Location 0 the first whose name is exactly
        ''' Name; throws when there is none.</summary>
        Public Function GetContact(ByVal Mode As SearchMode, ByVal Key As SearchKey, ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByVal Location As Integer, Optional ByVal Name As String = Nothing) As IContact2 Implements IPhonebook3.GetContact
            Dim c As Contact = Nothing
            If Location = 0 Then
                For Each s As Contact In Slots.Values
                    If s.Name = Name Then c = s : Exit For
                Next
            Else
                Slots.TryGetValue(Location, c)
            End If
            If c Is Nothing Then Throw New Runtime.InteropServices.COMException("Contact not found")
            Return c.Copy()
        End Function

        Public Function CreateContact() As IContact2 Implements IPhonebook3.CreateContact
            NokiaCLSettings.Phone.CheckConnected()
            Return New Contact
        End Function

        ''' <summary>Writes the contact into slot Location, or with 0 into the first free slot.</summary>
        Public Sub SetContact(ByVal Location As Integer, ByVal Contact As IContact2) Implements IPhonebook3.SetContact
            Dim s As SortedDictionary(Of Integer, Contact) = Slots
            If Location = 0 Then
                Location = 1
                While s.ContainsKey(Location)
                    Location += 1
                End While
            End If
            If Location < 1 OrElse Location > NokiaCLSettings.Phone.ContactSlots Then Throw New Runtime.InteropServices.COMException("Phonebook full")
            s(Location) = DirectCast(Contact, Contact).Copy()
        End Sub

        Public Sub DeleteContact(ByVal PhysicalMemory As PhysicalMem, ByVal LogicalMemory As LogicalMem, ByVal Location As Integer) Implements IPhonebook3.DeleteContact
            If Not Slots.Remove(Location) Then Throw New Runtime.InteropServices.COMException("Contact not found")
        End Sub
    End Class

End Namespace
