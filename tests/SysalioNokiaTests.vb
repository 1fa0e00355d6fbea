' The SysalioNokia window (Form1) driven through its controls on the in-memory phone,
' then the rules of the Sysalio phone classes beneath it.
Public Class SysalioNokiaTests
    Implements IDisposable

    ''' <summary>
    ''' The window opened by Open, kept so Dispose can close it after the test. It is Nothing in
    ''' tests that use only the Sysalio classes.
    ''' </summary>
    Private f As Form

    Public Sub New()
        ' xUnit makes a new instance for each test, so this reset gives every test an empty
        ' in-memory phone. It also clears any queued dialog answers and recorded dialogs.
        NokiaCLSettings.Phone.Reset()
        Dialogs.Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test. It disposes the window only if Open created one.
        If f IsNot Nothing Then f.Dispose()
    End Sub

#Region " Driving the window "

    ''' <summary>The program's window as it starts (Form1 is Friend in SysalioNokia), then the tab asked for.</summary>
    Private Sub Open(Optional ByVal tab As Integer = 0)
        ' CreateInstance is given True for non-public constructors because Form1 is Friend. The
        ' type is looked up by name in the assembly that holds SysalioNokiaSMS.
        f = DirectCast(Activator.CreateInstance(GetType(SysalioNokiaSMS).Assembly.GetType("LorviLio.Form1"), True), Form)
        f.Show()
        ' Pending window messages are processed before the tests read or drive the controls.
        Application.DoEvents()
        If tab > 0 Then Ctl(Of TabControl)("TabControl1").SelectedIndex = tab
    End Sub

    Private Function Ctl(Of T)(ByVal name As String) As T
        ' Controls are found by their names through Dialogs.Field, so renaming a control in the
        ' window breaks these lookups.
        Return Dialogs.Field(Of T)(f, name)
    End Function

    ''' <summary>A control's text, line ends as \n.</summary>
    Private Function Txt(ByVal name As String) As String
        ' Stripping CR turns each CRLF into LF, which is why the expected texts use vbLf.
        Return Ctl(Of Control)(name).Text.Replace(vbCr, "")
    End Function

    Private Sub Fill(ByVal ParamArray boxAndText() As String)
        ' The arguments come in pairs of box name and text. An odd count makes boxAndText(i + 1)
        ' run past the end and throw.
        For i As Integer = 0 To boxAndText.Length - 1 Step 2
            Ctl(Of TextBox)(boxAndText(i)).Text = boxAndText(i + 1)
        Next
    End Sub

    ''' <summary>Clicks the button as the user does (only while it is enabled and shown); answers are for the windows it opens.</summary>
    Private Sub Press(ByVal name As String, ByVal ParamArray answers() As Action(Of Form))
        ' The answers are queued before the click because the dialogs open during PerformClick
        ' itself.
        If answers.Length > 0 Then Dialogs.Answer(answers)
        Ctl(Of Button)(name).PerformClick()
    End Sub

    Private Sub Choose(ByVal name As String, ByVal index As Integer)
        ' ListControl covers both ListBox and ComboBox. Setting SelectedIndex raises the selection
        ' change the window reacts to.
        Ctl(Of ListControl)(name).SelectedIndex = index
    End Sub

    ''' <summary>The items of a list or combo box, as "a|b|c".</summary>
    Private Function Items(ByVal name As String) As String
        Dim c As Control = Ctl(Of Control)(name)
        ' Only ListBox and ComboBox are handled; any other control fails the DirectCast. Each item
        ' goes through CStr, so an empty list gives "".
        Dim list As IEnumerable = If(TypeOf c Is ListBox, CType(DirectCast(c, ListBox).Items, IEnumerable), DirectCast(c, ComboBox).Items)
        Return String.Join("|", list.Cast(Of Object)().Select(Function(o) CStr(o)))
    End Function

    Private Function Status() As String
        ' The General tab's three boxes in order: model, connection and call state, as in "… /
        ' Connected / Ready".
        Return Txt("T1TextBox1") & " / " & Txt("T1TextBox2") & " / " & Txt("T1TextBox3")
    End Function

#End Region

#Region " The window "

    <Fact>
    Public Sub GeneralTabShowsModelAndFollowsConnectionAndCalls()
        Open()
        Assert.Equal("Nokia 6230 / Connected / Ready", Status())
        ' Ring, Answer and HangUp on the in-memory phone raise the events the window shows in
        ' T1TextBox3. A ring that is hung up without an answer ends as a missed call.
        NokiaCLSettings.Phone.Ring("+391234567")
        Assert.Equal("Incoming Call: +391234567", Txt("T1TextBox3"))
        NokiaCLSettings.Phone.Answer()
        Assert.Equal("Call Answered", Txt("T1TextBox3"))
        NokiaCLSettings.Phone.HangUp()
        Assert.Equal("Call Answered", Txt("T1TextBox3")) ' an answered call is not missed
        NokiaCLSettings.Phone.Ring("+391234567")
        NokiaCLSettings.Phone.HangUp()
        Assert.Equal("Call Missed", Txt("T1TextBox3"))

        ' Detaching the phone sets all three status boxes to Disconnected. Attaching another model
        ' brings back its name and re-enables Panel1.
        NokiaCLSettings.Phone.Detach()
        Assert.Equal("Disconnected / Disconnected / Disconnected", Status())
        Assert.False(Ctl(Of Panel)("Panel1").Enabled, "the SMS tab stays usable without a phone")
        NokiaCLSettings.Phone.Attach("Nokia 6310i")
        Assert.Equal("Nokia 6310i / Connected / Ready", Status())
        Assert.True(Ctl(Of Panel)("Panel1").Enabled)
    End Sub

    <Fact>
    Public Sub SmsTabCreatesFolderSavesSendsDeletesAndLogsArrivals()
        Open(1)
        Assert.Equal("Inbox|Outbox|Sent items|Archive|Templates", Items("T2ComboBox1"))
        ' After a draft is saved, T2TextBox9 drops from 150 to 149.
        Assert.Equal("150", Txt("T2TextBox9"))

        Press("T2Button3", Dialogs.Press("OK"))
        ' Dialogs.Last records the text and caption of the last message box, joined by " | ".
        Assert.Equal("Please enter a valid folder name! | Create Folder", Dialogs.Last)
        Fill("T2TextBox5", "Work")
        Press("T2Button3")
        Assert.Equal("Inbox|Outbox|Sent items|Archive|Templates|Work", Items("T2ComboBox1"))

        ' The new Work folder is the sixth entry, index 5, after the five built-in folders.
        Choose("T2ComboBox1", 5)
        Assert.Equal("7", Txt("T2TextBox1"))
        Fill("T2TextBox7", "See you at 8")
        Press("T2Button4")
        Assert.EndsWith("SMS Successfully Created!" & vbLf & "Message:" & vbLf & "See you at 8", Txt("T2TextBox8"))
        Assert.Equal("Work", Ctl(Of ComboBox)("T2ComboBox1").Text)
        Assert.Equal("See you at 8", Items("T2ListBox1")) ' a draft without recipient is listed by its text
        Assert.Equal("See you at 8", Txt("T2TextBox4"))
        Assert.Equal("149", Txt("T2TextBox9"))

        Fill("T2TextBox6", "+391111", "T2TextBox7", "Solo")
        Press("T2Button5")
        Assert.EndsWith("SMS Successfully Sent to: +391111" & vbLf & "Message:" & vbLf & "Solo", Txt("T2TextBox8"))
        ' The recipient box takes a comma-separated list, and each accepted number gets its own
        ' sent message. "bob" is not sent to but is reported in the log. The recipient box is
        ' emptied after sending.
        Fill("T2TextBox6", "+392222,+393333,bob", "T2TextBox7", "Hi all")
        Press("T2Button5")
        Assert.EndsWith("Cannot Be Sent To: ,bob", Txt("T2TextBox8"))
        Assert.Equal("+391111 Solo|+392222 Hi all|+393333 Hi all", String.Join("|", NokiaCLSettings.Phone.Sent.Select(Function(p) p.DestinationAddress & " " & p.Message)))
        Assert.Equal("", Txt("T2TextBox6"))

        ' The delete is confirmed with Yes. This removes the only draft in Work, and the count
        ' label reads "0 Items".
        Press("T2Button2", Dialogs.Press("Yes"))
        Assert.Equal("Are you sure you want to delete this SMS? | Confirmation", Dialogs.Last)
        Assert.Equal("", Items("T2ListBox1"))
        Assert.Equal("0 Items", Txt("T2Label1"))

        Choose("T2ComboBox1", 0)
        ' A message arriving on the phone while Inbox is selected is logged, listed by its
        ' sender's number and shown in T2TextBox4.
        NokiaCLSettings.Phone.ReceiveSMS("+397777", "Ciao")
        Assert.EndsWith("Message Received From: +397777" & vbLf & "Message: " & vbLf & "Ciao", Txt("T2TextBox8"))
        Assert.Equal("+397777", Items("T2ListBox1"))
        Assert.Equal("Ciao", Txt("T2TextBox4"))
    End Sub

    <Fact>
    Public Sub ContactsTabCreatesEditsDeletesAndAllowsFiveNumberBoxes()
        Open(2)
        Assert.Equal("0 Items", Txt("T3Label1"))
        ' After New, the other boxes stay read-only until a name is typed. OK without a name only
        ' warns.
        Press("T3Button2")
        Assert.True(Ctl(Of TextBox)("T3TextBox8").ReadOnly, "the other boxes wait for a name")
        Press("T3Button5", Dialogs.Press("OK"))
        Assert.Equal("Please enter a name! | Contact", Dialogs.Last)

        Fill("T3TextBox1", "Ann", "T3TextBox5", "+395", "T3TextBox6", "+396", "T3TextBox7", "+397", "T3TextBox8", "+398", "T3TextBox9", "Via Roma 1")
        ' Five number/address boxes (T3TextBox5 to 9) are filled, so the next one stays read-only.
        ' Clearing one of them opens it again. The e-mail box is not part of that count.
        Assert.True(Ctl(Of TextBox)("T3TextBox10").ReadOnly, "a sixth address/number box is open")
        Assert.False(Ctl(Of TextBox)("T3TextBox14").ReadOnly) ' e-mail is not counted
        Fill("T3TextBox9", "")
        Assert.False(Ctl(Of TextBox)("T3TextBox10").ReadOnly)
        Press("T3Button5")
        Assert.Equal("Ann", Items("T3ListBox1"))
        Assert.Equal("+398", Txt("T3TextBox8"))

        Press("T3Button2")
        Fill("T3TextBox1", "Bob")
        Press("T3Button5")
        Assert.Equal("Ann|Bob", Items("T3ListBox1"))
        Assert.Equal("2 Items", Txt("T3Label1"))

        ' An edit keeps every field that is not retyped, so +398 survives the rename to Anna.
        Choose("T3ListBox1", 0)
        Press("T3Button3")
        Fill("T3TextBox1", "Anna")
        Press("T3Button5")
        Assert.Equal("Anna|Bob", Items("T3ListBox1"))
        Assert.Equal("Anna", Txt("T3TextBox1"))
        Assert.Equal("+398", Txt("T3TextBox8"))

        Choose("T3ListBox1", 1)
        Press("T3Button4", Dialogs.Press("Yes"))
        Assert.Equal("Are you sure you want to delete this Contact? | Confirmation", Dialogs.Last)
        Assert.Equal("Anna", Items("T3ListBox1"))

        ' A phone contact with no name is listed blank; a field of a type that has no box is not shown.
        Dim pb As New PhonebookAdapterDS3.PhonebookSuite3
        Dim nameless As PhonebookAdapterDS3.IContact2 = pb.CreateContact()
        nameless.AddField(PhonebookAdapterDS3.FieldType.FT_MobileNumber, "+399")
        nameless.AddField(CType(2, PhonebookAdapterDS3.FieldType), "other")
        pb.SetContact(0, nameless)
        ' T3Button1 reloads the list from the phone, where the nameless contact was stored
        ' directly through PhonebookSuite3.
        Press("T3Button1")
        Assert.Equal("Anna|", Items("T3ListBox1"))
        Choose("T3ListBox1", 1)
        Assert.Equal("+399", Txt("T3TextBox8"))
    End Sub

    ''' <summary>Creates an entry of the calendar type (T4ComboBox1 position) with the boxes typed, as New then OK.</summary>
    Private Sub NewEntry(ByVal type As Integer, ByVal ParamArray boxAndText() As String)
        ' The type is chosen before New so that the window offers that type's boxes. The boxes are
        ' then filled and OK is pressed.
        Choose("T4ComboBox1", type)
        Press("T4Button2")
        Fill(boxAndText)
        Press("T4Button5")
    End Sub

    <Fact>
    Public Sub CalendarTabCreatesEachTypeRefusesWrongDatesEditsAndDeletes()
        Open(3)
        ' The window parses these strings as dates. Each calendar type fills its own set of boxes,
        ' and the list shows only the entries of the type currently selected.
        Const D1 As String = "2024-05-01 09:00", D2 As String = "2024-05-02 10:00"
        NewEntry(0, "T4TextBox2", D1, "T4TextBox5", D2, "T4TextBox10", "Ann", "T4TextBox18", "1980")
        Assert.Equal("Ann", Items("T4ListBox1"))
        NewEntry(1, "T4TextBox2", D1, "T4TextBox4", D2, "T4TextBox10", "Call Bob", "T4TextBox11", "+391111")
        Assert.Equal("Call Bob", Items("T4ListBox1"))
        NewEntry(2, "T4TextBox2", D1, "T4TextBox16", D1, "T4TextBox7", D2, "T4TextBox8", "Room 1", "T4TextBox17", "Review")
        Assert.Equal("Review", Items("T4ListBox1"))
        NewEntry(3, "T4TextBox2", D1, "T4TextBox15", D1, "T4TextBox6", D2, "T4TextBox9", "Holiday")
        Assert.Equal("Holiday", Items("T4ListBox1"))
        NewEntry(4, "T4TextBox19", D2, "T4TextBox20", "Pay rent")
        Assert.Equal("Pay rent", Items("T4ListBox1"))
        ' No message box appeared for any of the five valid entries.
        Assert.Empty(Dialogs.Seen)

        NewEntry(0, "T4TextBox2", D1, "T4TextBox5", "not a date", "T4TextBox10", "Cid", "T4TextBox18", "1990")
        Assert.Equal("Wrong Date! | Create Calendar", Dialogs.Last)
        ' After the wrong date is refused, T4Button6 leaves the form. The list still shows only
        ' Ann, so nothing was stored.
        Press("T4Button6")
        Assert.Equal("Ann", Items("T4ListBox1"))

        Choose("T4ComboBox1", 2)
        Assert.Equal("Room 1", Txt("T4TextBox8"))
        Press("T4Button3")
        Fill("T4TextBox17", "Review moved")
        Press("T4Button5")
        Assert.Equal("Review moved", Items("T4ListBox1"))
        Assert.Equal("Room 1", Txt("T4TextBox8"))
        ' Both sides are parsed, so the comparison holds whatever text format the box uses for the
        ' end time that the edit kept.
        Assert.Equal(Date.Parse(D2), Date.Parse(Txt("T4TextBox7")))

        Press("T4Button4", Dialogs.Press("Yes"))
        Assert.Equal("Are you sure you want to delete this Calendar? | Confirmation", Dialogs.Last)
        Assert.Equal("", Items("T4ListBox1"))
        Assert.Equal("0 Items", Txt("T4Label1"))
    End Sub

    <Fact>
    Public Sub ToDoTabCreatesWithPriorityEditsAndDeletes()
        Open(4)
        Assert.Equal("0 Items", Txt("T5Label1"))
        Press("T5Button2")
        ' A new note starts at medium priority. Index 0 of T5ComboBox1 is high and index 1 is low.
        Assert.Equal("TODO_PRIORITY_MEDIUM", Txt("T5ComboBox1"))
        Fill("T5TextBox2", "Buy milk")
        Choose("T5ComboBox1", 0)
        Press("T5Button5")
        Assert.Equal("Buy milk", Items("T5ListBox1"))
        Assert.Equal("TODO_PRIORITY_HIGH", Txt("T5ComboBox1"))

        Press("T5Button3")
        Assert.Equal("TODO_PRIORITY_HIGH", Txt("T5ComboBox1")) ' the edit starts from the note's priority
        Fill("T5TextBox2", "Buy milk and bread for Sunday")
        Choose("T5ComboBox1", 1)
        Press("T5Button5")
        Assert.Equal("Buy milk and bread f", Items("T5ListBox1")) ' the list shows 20 characters
        Assert.Equal("Buy milk and bread for Sunday", Txt("T5TextBox2"))
        Assert.Equal("TODO_PRIORITY_LOW", Txt("T5ComboBox1"))
        Assert.Equal("1 Items", Txt("T5Label1"))

        Press("T5Button4", Dialogs.Press("Yes"))
        Assert.Equal("Are you sure you want to delete this ToDo? | Confirmation", Dialogs.Last)
        Assert.Equal("", Items("T5ListBox1"))
        Assert.Equal("0 Items", Txt("T5Label1"))
    End Sub

#End Region

#Region " Rules "

    ''' <summary>As a phone whose parts arrived out of order: swaps the memory locations of two stored parts.</summary>
    Private Shared Sub SwapLocations(ByVal a As Integer, ByVal b As Integer)
        ' Reflection reaches the private shared Messages list of NokiaCLSettings.Phone and the
        ' private Location field of each ShortMessageItem. Renaming either field breaks this
        ' helper. GetValue(Nothing) works only because Messages is shared.
        Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim msgs As System.Collections.IList = DirectCast(GetType(NokiaCLSettings.Phone).GetField("Messages", Hidden).GetValue(Nothing), System.Collections.IList)
        Dim loc As Reflection.FieldInfo = GetType(NokiaCLMessaging.ShortMessageItem).GetField("Location", Hidden)
        Dim la As Object = loc.GetValue(msgs(a))
        loc.SetValue(msgs(a), loc.GetValue(msgs(b)))
        loc.SetValue(msgs(b), la)
    End Sub

    <Fact>
    Public Sub LongSmsGoesOutIn153CharacterPartsWithHeadersAndIsJoinedByPartNumber()
        ' 400 characters split into 153 + 153 + 94, giving three parts.
        Dim text As String = New String("a"c, 153) & New String("b"c, 153) & New String("c"c, 94)
        Dim sms As New SysalioNokiaSMS
        Assert.True(sms.SMSSend(text, "+391111"))
        Dim sent As List(Of NokiaCLMessaging.IGSMSubmit) = NokiaCLSettings.Phone.Sent
        Assert.Equal(3, sent.Count)
        Dim reference As Byte = sent(0).UserDataHeader(3)
        For i As Integer = 0 To 2
            ' The header is the same for every part except its last byte. The fourth byte is the
            ' reference shared by the parts, the fifth the part count 3, and the sixth the part
            ' number from 1 to 3.
            Assert.Equal(New Byte() {5, 0, 3, reference, 3, CByte(i + 1)}, sent(i).UserDataHeader)
            Assert.Equal(text.Substring(i * 153, If(i = 2, 94, 153)), sent(i).Message)
        Next
        ' The next long message carries another reference, so its parts are not joined with these.
        Assert.True(sms.SMSSend(text, "+391111"))
        Assert.NotEqual(reference, sent(3).UserDataHeader(3))

        NokiaCLSettings.Phone.ReceiveSMS("+392222", text)
        NokiaCLSettings.Phone.ReceiveSMS("+393333", "short")
        SwapLocations(0, 2) ' part 3 now sits where part 1 was
        Dim ids() As String = sms.SMSRetrieveIndices(2)
        ' The short message's id comes first. The long message's ids are listed in part order, so
        ' after the swap part 1's location comes first. Joining the parts in that order gives back
        ' the original text.
        Assert.Equal(New String() {"4", "3,2,1"}, ids)
        Assert.Equal(New String() {"+392222", text}, sms.SMSRetrieve(2, ids(1)))
        Assert.Equal(New String() {"+393333", "short"}, sms.SMSRetrieve(2, ids(0)))
    End Sub

    <Fact>
    Public Sub FolderCreateReturnsTheIdOfAnExistingFolderWithoutAddingOne()
        Dim sms As New SysalioNokiaSMS
        ' Creating a folder whose name already exists returns that folder's id, 5, and adds
        ' nothing. FolderRetrieveAll keeps five folders along its second dimension, with Archive's
        ' name in row 1, column 3.
        Assert.Equal(CByte(5), sms.FolderCreate("Archive"))
        Assert.Equal("Archive", sms.FolderRetrieveAll()(1, 3))
        Assert.Equal(5, sms.FolderRetrieveAll().GetLength(1))
    End Sub

    <Fact>
    Public Sub ContactsDeleteMovesTheLaterContactsDown()
        Dim c As New SysalioNokiaContact
        For Each n As String In {"Ann", "Bob", "Cid"}
            Assert.True(c.ContactsCreate({PhonebookAdapterDS3.FieldType.FT_Name}, {n}))
        Next
        ' Position 1 is the first contact, so Ann is removed and Bob and Cid move down. Position 3
        ' is then empty, and ContactsRetrieve gives Nothing for it.
        Assert.True(c.ContactsDelete(1))
        Dim names As New List(Of String)
        For Each k As PhonebookAdapterDS3.IContact2 In c.ContactsRetrieveAll()
            names.Add(c.ContactsDisplay(k)(1, 0))
        Next
        Assert.Equal("Bob Cid", String.Join(" ", names))
        Assert.Null(c.ContactsRetrieve(3))
    End Sub

    ''' <summary>Creates an entry from fields by position and reads back the named properties in that order.</summary>
    Private Shared Sub AssertCreated(ByVal type As NokiaCLCalendar.CalendarType, ByVal names As String, ByVal ParamArray fields() As Object)
        ' The fields are positional and names lists the matching properties in the same order.
        ' Values are compared through CStr, so dates and enums compare as text.
        Dim cal As New SysalioNokiaCalendar
        Assert.True(cal.CalendarCreate(type, fields))
        Dim entries() As Object = Nothing, ids() As Integer = Nothing
        ' entries(0) is read as the new entry. The test creates one entry of each type before the
        ' short-list check, so there is no older entry of that type ahead of it.
        cal.CalendarRetrieveAll(type, entries, ids)
        Dim expected As New List(Of String), actual As New List(Of String)
        Dim p() As String = names.Split(" "c)
        For i As Integer = 0 To p.Length - 1
            expected.Add(p(i) & "=" & CStr(fields(i)))
            actual.Add(p(i) & "=" & CStr(CallByName(entries(0), p(i), CallType.Get)))
        Next
        Assert.Equal(expected, actual)
    End Sub

    <Fact>
    Public Sub CalendarCreateReadsEachTypesFieldsByPosition()
        Dim d1 As Date = #5/1/2024 9:00:00 AM#, d2 As Date = #5/2/2024 10:00:00 AM#, d3 As Date = #5/3/2024 11:00:00 AM#
        Dim once As NokiaCLCalendar.CalendarAlarmType = NokiaCLCalendar.CalendarAlarmType.CALENDAR_ALARM_TYPE_ONCE
        Dim low As NokiaCLCalendar.CalendarPriority = NokiaCLCalendar.CalendarPriority.CALENDAR_PRIORITY_LOW
        Dim pub As NokiaCLCalendar.CalendarSecrecy = NokiaCLCalendar.CalendarSecrecy.CALENDAR_SECRECY_PUBLIC
        Dim yearly As NokiaCLCalendar.CalendarRecurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_YEAR
        ' In every list, the positions follow the property names in alphabetical order.
        ' YearOfBirth is given as a Short (1980S).
        AssertCreated(NokiaCLCalendar.CalendarType.calendartypeBirthday, "AlarmTime AlarmType Birthday Name Priority Secrecy YearOfBirth", d1, once, d2, "Ann", low, pub, 1980S)
        AssertCreated(NokiaCLCalendar.CalendarType.calendartypeCalltoInternational, "AlarmTime AlarmType CallDate Name Number Priority Recurrence Secrecy", d1, once, d2, "Bob", "+391111", low, yearly, pub)
        AssertCreated(NokiaCLCalendar.CalendarType.calendartypeMeeting, "AlarmTime AlarmType EndTime Location Priority Recurrence Secrecy StartTime Subject", d1, once, d3, "Room 1", low, yearly, pub, d2, "Review")
        AssertCreated(NokiaCLCalendar.CalendarType.calendartypeMemo, "AlarmTime AlarmType EndDate Message Priority Recurrence Secrecy StartDate", d1, once, d3, "Holiday", low, yearly, pub, d2)
        AssertCreated(NokiaCLCalendar.CalendarType.calendartypeReminder, "AlarmType ReminderDate ReminderNote", once, d2, "Pay rent")

        ' A short field list is refused and nothing is written.
        Dim cal As New SysalioNokiaCalendar
        Assert.False(cal.CalendarCreate(NokiaCLCalendar.CalendarType.calendartypeReminder, New Object() {once, d2}))
        Dim entries() As Object = Nothing, ids() As Integer = Nothing
        cal.CalendarRetrieveAll(NokiaCLCalendar.CalendarType.calendartypeReminder, entries, ids)
        Assert.Single(ids)
    End Sub

#End Region

End Class
