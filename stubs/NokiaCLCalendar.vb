' Stand-in for the Nokia PC connectivity API (NokiaCLCalendar): the calendar entries (birthday,
' call-to, meeting, memo, reminder) and to-do notes of the in-memory phone (NokiaCLSettings.Phone),
' each kept under an id the phone gives it. Every call throws while no phone is attached.
Namespace NokiaCLCalendar

    ''' <summary>The code names the types two ways; such twins share one value.</summary>
    Public Enum CalendarType
        CALENDAR_TYPE_MEETING = 1
        calendartypeMeeting = 1
        CALENDAR_TYPE_CALL_TO = 2
        calendartypeCalltoInternational = 2
        CALENDAR_TYPE_BIRTHDAY = 3
        calendartypeBirthday = 3
        CALENDAR_TYPE_MEMO = 4
        calendartypeMemo = 4
        CALENDAR_TYPE_REMINDER = 5
        calendartypeReminder = 5
    End Enum

    Public Enum CalendarAlarmType
        CALENDAR_ALARM_TYPE_NOTHING = 0
        CALENDAR_ALARM_TYPE_ONCE = 1
        CALENDAR_ALARM_TYPE_MULTIPLE = 2
    End Enum

    Public Enum CalendarPriority
        CALENDAR_PRIORITY_NONE = 0
        CALENDAR_PRIORITY_HIGH = 1
        CALENDAR_PRIORITY_NORMAL = 2
        CALENDAR_PRIORITY_LOW = 3
    End Enum

    Public Enum CalendarRecurrence
        CALENDAR_RECUR_NOTHING = 0
        CALENDAR_RECUR_DAY = 1
        CALENDAR_RECUR_WEEK = 2
        CALENDAR_RECUR_2WEEKS = 3
        CALENDAR_RECUR_YEAR = 4
        CALENDAR_RECUR_EVER = 5
    End Enum

    Public Enum CalendarSecrecy
        CALENDAR_SECRECY_NONE = 0
        CALENDAR_SECRECY_PRIVATE = 1
        CALENDAR_SECRECY_PUBLIC = 2
    End Enum

    Public Interface ICalendarBirthday
        Property AlarmTime() As Date
        Property AlarmType() As CalendarAlarmType
        Property Birthday() As Date
        Property Name() As String
        Property Priority() As CalendarPriority
        Property Secrecy() As CalendarSecrecy
        Property YearOfBirth() As Short
    End Interface

    Public Interface ICalendarCallTo
        Property AlarmTime() As Date
        Property AlarmType() As CalendarAlarmType
        Property CallDate() As Date
        Property Name() As String
        Property Number() As String
        Property Priority() As CalendarPriority
        Property Recurrence() As CalendarRecurrence
        Property Secrecy() As CalendarSecrecy
    End Interface

    Public Interface ICalendarMeeting
        Property AlarmTime() As Date
        Property AlarmType() As CalendarAlarmType
        Property EndTime() As Date
        Property Location() As String
        Property Priority() As CalendarPriority
        Property Recurrence() As CalendarRecurrence
        Property Secrecy() As CalendarSecrecy
        Property StartTime() As Date
        Property Subject() As String
    End Interface

    Public Interface ICalendarMemo
        Property AlarmTime() As Date
        Property AlarmType() As CalendarAlarmType
        Property EndDate() As Date
        Property Message() As String
        Property Priority() As CalendarPriority
        Property Recurrence() As CalendarRecurrence
        Property Secrecy() As CalendarSecrecy
        Property StartDate() As Date
    End Interface

    Public Interface ICalendarReminder
        Property AlarmType() As CalendarAlarmType
        Property ReminderDate() As Date
        Property ReminderNote() As String
    End Interface

    ''' <summary>The type properties of one entry; Kind says which of the five it is.</summary>
    Public Class CalendarEntry
        Implements ICalendarBirthday, ICalendarCallTo, ICalendarMeeting, ICalendarMemo, ICalendarReminder
        Friend Kind As CalendarType
        Public Property AlarmTime As Date Implements ICalendarBirthday.AlarmTime, ICalendarCallTo.AlarmTime, ICalendarMeeting.AlarmTime, ICalendarMemo.AlarmTime
        Public Property AlarmType As CalendarAlarmType Implements ICalendarBirthday.AlarmType, ICalendarCallTo.AlarmType, ICalendarMeeting.AlarmType, ICalendarMemo.AlarmType, ICalendarReminder.AlarmType
        Public Property Priority As CalendarPriority Implements ICalendarBirthday.Priority, ICalendarCallTo.Priority, ICalendarMeeting.Priority, ICalendarMemo.Priority
        Public Property Secrecy As CalendarSecrecy Implements ICalendarBirthday.Secrecy, ICalendarCallTo.Secrecy, ICalendarMeeting.Secrecy, ICalendarMemo.Secrecy
        Public Property Recurrence As CalendarRecurrence Implements ICalendarCallTo.Recurrence, ICalendarMeeting.Recurrence, ICalendarMemo.Recurrence
        Public Property Name As String Implements ICalendarBirthday.Name, ICalendarCallTo.Name
        Public Property Birthday As Date Implements ICalendarBirthday.Birthday
        Public Property YearOfBirth As Short Implements ICalendarBirthday.YearOfBirth
        Public Property CallDate As Date Implements ICalendarCallTo.CallDate
        Public Property Number As String Implements ICalendarCallTo.Number
        Public Property StartTime As Date Implements ICalendarMeeting.StartTime
        Public Property EndTime As Date Implements ICalendarMeeting.EndTime
        Public Property Location As String Implements ICalendarMeeting.Location
        Public Property Subject As String Implements ICalendarMeeting.Subject
        Public Property StartDate As Date Implements ICalendarMemo.StartDate
        Public Property EndDate As Date Implements ICalendarMemo.EndDate
        Public Property Message As String Implements ICalendarMemo.Message
        Public Property ReminderDate As Date Implements ICalendarReminder.ReminderDate
        Public Property ReminderNote As String Implements ICalendarReminder.ReminderNote
    End Class

    Public Class CalendarItem
        Private data As CalendarEntry

        Public Sub New()
        End Sub

        Friend Sub New(ByVal Data As CalendarEntry)
            Me.data = Data
            Me.Type = Data.Kind
        End Sub

        Public Property Type As CalendarType

        ''' <summary>The entry of the item's Type (set Type first).</summary>
        Public ReadOnly Property TypeProperties() As Object
            Get
                If data Is Nothing OrElse data.Kind <> Type Then data = New CalendarEntry With {.Kind = Type}
                Return data
            End Get
        End Property
    End Class

    Public Class CalendarService
        Private Shared ReadOnly Property Entries() As SortedDictionary(Of Integer, CalendarEntry)
            Get
                NokiaCLSettings.Phone.CheckConnected()
                Return NokiaCLSettings.Phone.Calendar
            End Get
        End Property

        ''' <summary>The ids of the entries of that type, ascending.</summary>
        Public Function GetAllUsedIds(ByVal Type As CalendarType) As Integer()
            Dim ids As New List(Of Integer)
            For Each e As KeyValuePair(Of Integer, CalendarEntry) In Entries
                If e.Value.Kind = Type Then ids.Add(e.Key)
            Next
            Return ids.ToArray()
        End Function

        Public Function ReadCalendarItem(ByVal Id As Integer) As CalendarItem
            Return New CalendarItem(Entries(Id))
        End Function

        ''' <summary>Stores the entry (TypeProperties of a CalendarItem) under a new id.</summary>
        Public Sub WriteCalendarItem(ByVal Entry As Object)
            Dim e As SortedDictionary(Of Integer, CalendarEntry) = Entries
            NokiaCLSettings.Phone.LastCalendarID += 1
            e.Add(NokiaCLSettings.Phone.LastCalendarID, DirectCast(Entry, CalendarEntry))
        End Sub

        Public Sub UpdateCalendarItem(ByVal Id As Integer, ByVal Entry As Object, ByVal Flags As Integer)
            Dim e As SortedDictionary(Of Integer, CalendarEntry) = Entries
            If Not e.ContainsKey(Id) Then Throw New Runtime.InteropServices.COMException("No calendar entry " & Id)
            e(Id) = DirectCast(Entry, CalendarEntry)
        End Sub

        Public Sub DeleteCalendarItem(ByVal Id As Integer)
            If Not Entries.Remove(Id) Then Throw New Runtime.InteropServices.COMException("No calendar entry " & Id)
        End Sub
    End Class

    ' ---- to-do notes ----

    Public Enum TODOType
        TODO_NOTE_OUT = 1
    End Enum

    Public Enum TODO_PRIORITY
        TODO_PRIORITY_HIGH = 1
        TODO_PRIORITY_MEDIUM = 2
        TODO_PRIORITY_LOW = 3
    End Enum

    Public Enum TODO_DELETING_METHOD
        DELETE_BY_ID = 1
    End Enum

    Public Interface ITODONote
        ReadOnly Property Id() As Integer
        Property TodoNote() As String
        Property TodoPriority() As TODO_PRIORITY
    End Interface

    Public Class TODONote
        Implements ITODONote
        Friend NoteId As Integer
        Public ReadOnly Property Id() As Integer Implements ITODONote.Id
            Get
                Return NoteId
            End Get
        End Property
        Public Property TodoNote As String Implements ITODONote.TodoNote
        Public Property TodoPriority As TODO_PRIORITY Implements ITODONote.TodoPriority
    End Class

    Public Class TODOItem
        Private ReadOnly note As TODONote

        Public Sub New()
            note = New TODONote
        End Sub

        Friend Sub New(ByVal Note As TODONote)
            Me.note = Note
            Type = TODOType.TODO_NOTE_OUT
        End Sub

        Public Property Type As TODOType
        Public ReadOnly Property TypeProperties() As Object
            Get
                Return note
            End Get
        End Property
    End Class

    Public Interface ITODOService
        Function GetAllUsedIds() As Integer()
        Function ReadTodoItem(ByVal Id As Integer) As TODOItem
        Function CreateTodoItem() As TODOItem
        Sub WriteTodoItem(ByVal Item As TODOItem)
        Sub UpdateTodoItem(ByVal Item As TODOItem, ByVal Id As Integer)
        Sub DeleteTodoItem(ByVal Method As TODO_DELETING_METHOD, ByVal Id As Integer)
    End Interface

    Public Class TODOService
        Implements ITODOService

        Private Shared ReadOnly Property Notes() As SortedDictionary(Of Integer, TODONote)
            Get
                NokiaCLSettings.Phone.CheckConnected()
                Return NokiaCLSettings.Phone.Todos
            End Get
        End Property

        Public Function GetAllUsedIds() As Integer() Implements ITODOService.GetAllUsedIds
            Return New List(Of Integer)(Notes.Keys).ToArray()
        End Function

        ''' <summary>The note with this id, as an item whose TypeProperties it is.</summary>
        Public Function ReadTodoItem(ByVal Id As Integer) As TODOItem Implements ITODOService.ReadTodoItem
            Return New TODOItem(Notes(Id))
        End Function

        Public Function CreateTodoItem() As TODOItem Implements ITODOService.CreateTodoItem
            NokiaCLSettings.Phone.CheckConnected()
            Return New TODOItem
        End Function

        Public Sub WriteTodoItem(ByVal Item As TODOItem) Implements ITODOService.WriteTodoItem
            Dim n As SortedDictionary(Of Integer, TODONote) = Notes
            NokiaCLSettings.Phone.LastTodoID += 1
            Store(n, NokiaCLSettings.Phone.LastTodoID, Item)
        End Sub

        Public Sub UpdateTodoItem(ByVal Item As TODOItem, ByVal Id As Integer) Implements ITODOService.UpdateTodoItem
            Dim n As SortedDictionary(Of Integer, TODONote) = Notes
            If Not n.ContainsKey(Id) Then Throw New Runtime.InteropServices.COMException("No to-do note " & Id)
            Store(n, Id, Item)
        End Sub

        Public Sub DeleteTodoItem(ByVal Method As TODO_DELETING_METHOD, ByVal Id As Integer) Implements ITODOService.DeleteTodoItem
            If Not Notes.Remove(Id) Then Throw New Runtime.InteropServices.COMException("No to-do note " & Id)
        End Sub

        Private Shared Sub Store(ByVal Notes As SortedDictionary(Of Integer, TODONote), ByVal Id As Integer, ByVal Item As TODOItem)
            Dim src As TODONote = DirectCast(Item.TypeProperties, TODONote)
            Notes(Id) = New TODONote With {.NoteId = Id, .TodoNote = src.TodoNote, .TodoPriority = src.TodoPriority}
        End Sub
    End Class

End Namespace
