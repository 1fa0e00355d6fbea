' The rules that sending, replying, notifying, receiving and backing up SMS rest on, run through SysalioSMS and SysalioSMSGeneral
' on the Outlook stand-in's store: the text each Show* setting gives, the numbers taken from the
' contacts (basSMS's searches), the notification, a received SMS, and the LorviLio folder tree.
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class SMSTests

    ''' <summary>
    ''' The one Outlook.Application that every helper and test shares. The SMS classes are handed
    ''' this same instance, so the folders and items they create are the ones the assertions read
    ''' back.
    ''' </summary>
    Private ReadOnly app As New Outlook.Application
    Private ReadOnly reg As New SysalioRegistry

    ''' <summary>Every setting at its default, as after the first run.</summary>
    Public Sub New()
        ' The settings are initialised before being deleted so that RegistryDelete has a key to
        ' remove. They are then initialised again, so a Show* or notification switch changed by
        ' another test does not carry into this one.
        reg.RegistryInitialise(1) ' so that there is a key to delete
        reg.RegistryDelete()
        reg.RegistryInitialise(1)
    End Sub

    ''' <summary>
    ''' A new SysalioSMSGeneral is built on the shared app at each call. The tests compare its
    ''' result with item parents through Assert.Same, so GetFolder must give back the same folder
    ''' object for the same Folder value.
    ''' </summary>
    Private Function SMSFolder(ByVal f As SysalioSMSGeneral.Folder) As Outlook.MAPIFolder
        Return New SysalioSMSGeneral(app).GetFolder(f)
    End Function

    ''' <summary>
    ''' With no folder given, the contact goes into the default Contacts folder. Passing a folder
    ''' puts it elsewhere, as the backup-phonebook test does. The contact is saved before it is
    ''' returned.
    ''' </summary>
    Private Function Contact(ByVal name As String, ByVal mobile As String, Optional ByVal folder As Outlook.MAPIFolder = Nothing) As Outlook.ContactItem
        If folder Is Nothing Then folder = app.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
        Dim c As Outlook.ContactItem = folder.Items.Add(Outlook.OlItemType.olContactItem)
        c.FullName = name
        c.MobileTelephoneNumber = mobile
        c.Save()
        Return c
    End Function

    ''' <summary>
    ''' The sender's name and address are both set to the one string. A test that needs them to
    ''' differ overwrites SenderEmailAddress afterwards. The mail is never saved.
    ''' </summary>
    Private Function Mail(ByVal sender As String, ByVal [to] As String, Optional ByVal cc As String = "") As Outlook.MailItem
        Dim m As Outlook.MailItem = app.CreateItem(Outlook.OlItemType.olMailItem)
        m.SenderName = sender
        m.SenderEmailAddress = sender
        m.To = [to]
        m.CC = cc
        Return m
    End Function

    ''' <summary>The SMS items Display opened, in order.</summary>
    Private Function Displayed(ByVal sms As SysalioSMS) As List(Of Outlook.MailItem)
        ' The result is read from app.Inspectors rather than from the SysalioSMS object. It
        ' therefore reflects what the user is shown: one entry for each inspector open after
        ' Display.
        Dim l As New List(Of Outlook.MailItem)
        sms.Display()
        For Each i As Outlook.Inspector In app.Inspectors
            l.Add(i.CurrentItem)
        Next
        Return l
    End Function

    ''' <summary>The text of the one SMS that Send as SMS opens.</summary>
    Private Function Text(ByVal sms As SysalioSMS) As String
        ' Send as SMS must open exactly one SMS and leave its To empty for the user to fill in.
        ' Assert.Single fails the test before the body is returned if more or fewer were opened.
        Dim l As List(Of Outlook.MailItem) = Displayed(sms)
        Assert.Single(l)
        Assert.Equal("", l(0).To)
        Return l(0).Body
    End Function

    Private Function Stored(ByVal f As Outlook.MAPIFolder) As List(Of Outlook.MailItem)
        Dim l As New List(Of Outlook.MailItem)
        ' Each item is cast to MailItem as it is enumerated, so a folder holding any other item
        ' type throws here. An empty folder gives an empty list.
        For Each m As Outlook.MailItem In f.Items
            l.Add(m)
        Next
        Return l
    End Function

    Private Function Numbers(ByVal l As List(Of Outlook.MailItem)) As String
        ' The To fields are joined with commas and no spaces. Three SMS give "0791,0792,0793", and
        ' a single SMS with an empty To gives "".
        Return String.Join(",", l.ConvertAll(Function(m) m.To))
    End Function

#Region "Send as SMS: the fields the Options pages switch on, one a line, the body last"

    <Fact>
    Public Sub MailAsSMS_OpensAnOutboxSMSOfTheChosenFields()
        ' The Show* switches are set through a new SysalioRegistryMail. Any switch not set here
        ' keeps the default left by the constructor.
        Dim r As New SysalioRegistryMail
        r.ShowFrom = True
        r.ShowSubject = True
        r.ShowImportance = True
        r.ShowTo = False
        Dim m As Outlook.MailItem = Mail("Ann", "bob@x.com")
        m.Subject = "Hi"
        m.Body = "See you"
        m.Importance = Outlook.OlImportance.olImportanceHigh

        Dim l As List(Of Outlook.MailItem) = Displayed(New SysalioSMS(app, m, SysalioSMS.Type.SendAsSMS))
        Assert.Single(l)
        Assert.Equal("From: Ann" & vbCrLf & "Subject: Hi" & vbCrLf & "Importance: High" & vbCrLf & "See you", l(0).Body)
        ' The subject is "SMS Sending: " followed by the field lines joined with spaces and cut to
        ' 30 characters. "From: Ann Subject: Hi Importan" is 9 + 1 + 11 + 1 + 8 = 30.
        Assert.Equal("SMS Sending: From: Ann Subject: Hi Importan", l(0).Subject)
        Assert.Equal("", l(0).To)
        ' opened in the SMS Outbox for the user to finish; it enters the outbox once saved
        Assert.Same(SMSFolder(SysalioSMSGeneral.Folder.SMSOutbox), l(0).Parent)
        Assert.Empty(Stored(l(0).Parent))
    End Sub

    <Fact>
    Public Sub AppointmentAsSMS_LeavesOutASwitchedOffField()
        Dim r As New SysalioRegistryCalendar
        r.ShowLocation = False
        Dim a As Outlook.AppointmentItem = app.CreateItem(Outlook.OlItemType.olAppointmentItem)
        a.Subject = "Meeting"
        a.Location = "Room 1"
        a.Start = #3/4/2024 10:30:00 AM#
        a.End = #3/4/2024 11:30:00 AM#
        a.Body = "Agenda"

        ' Only Location is switched off. The expected text shows that the calendar defaults
        ' include Subject, Start Time and Importance but leave out the end time. Format "g" gives
        ' the short date and time of the current culture.
        Assert.Equal("Subject: Meeting" & vbCrLf & "Start Time: " & Format(a.Start, "g") & vbCrLf & _
            "Importance: Normal" & vbCrLf & "Agenda", Text(New SysalioSMS(app, a, SysalioSMS.Type.SendAsSMS)))
    End Sub

    <Fact>
    Public Sub ContactAsSMS_EmptyFieldsTakeNoLine()
        Dim r As New SysalioRegistryContacts
        r.ShowEmailAddress = False
        r.ShowHomeTelephoneNumber = True ' on, but empty
        r.ShowBirthday = True
        Dim c As Outlook.ContactItem = Contact("Ann Lee", "0791")
        c.Email1Address = "ann@x.com"
        c.Birthday = #5/6/1980#

        ' The birthday is written in short-date form ("d"), so the expected text follows the
        ' current culture.
        Assert.Equal("Full Name: Ann Lee" & vbCrLf & "Mobile: 0791" & vbCrLf & "Birthday: " & Format(c.Birthday, "d"), _
            Text(New SysalioSMS(app, c)))
    End Sub

    <Fact>
    Public Sub TaskAsSMS_BodySwitchedOff()
        Dim r As New SysalioRegistryTasks
        r.ShowBody = False
        r.ShowPercentComplete = True
        Dim t As Outlook.TaskItem = app.CreateItem(Outlook.OlItemType.olTaskItem)
        t.Subject = "Report"
        t.PercentComplete = 50
        t.Importance = Outlook.OlImportance.olImportanceLow
        t.Body = "Details"

        ' the due date, on but never set, is left out
        Assert.Equal("Subject: Report" & vbCrLf & "Complete: No" & vbCrLf & "Percent Complete: 50%" & vbCrLf & "Importance: Low", _
            Text(New SysalioSMS(app, t, SysalioSMS.Type.SendAsSMS)))
    End Sub

#End Region
#Region "Reply and Reply All: the numbers the contacts hold"

    <Fact>
    Public Sub Reply_SendersMobile_FoundByNameWhenTheAddressIsUnknown()
        Contact("Ann Lee", "0791").Email1Address = "ann@x.com"
        Dim m As Outlook.MailItem = Mail("Ann Lee", "me@x.com")
        m.SenderEmailAddress = "ann@home.org"

        Dim l As List(Of Outlook.MailItem) = Displayed(New SysalioSMS(app, m, SysalioSMS.Type.ReplyAsSMS))
        Assert.Equal("0791", Numbers(l))
        Assert.Equal("", l(0).Body)
    End Sub

    <Fact>
    Public Sub ReplyAll_EachRecipientByEveryEmailSlot_OncePerNumber_NoBlankForAnUnknownSender()
        Contact("Ann", "0791").Email1Address = "ann@x.com"
        Contact("Bob", "0792").Email2Address = "bob@x.com"
        Contact("Carol", "0793").Email3Address = "carol@x.com"
        Dim m As Outlook.MailItem = Mail("eve@x.com", "ann@x.com; bob@x.com; dave@x.com", "carol@x.com; ann@x.com")

        Assert.Equal("0791,0792,0793", Numbers(Displayed(New SysalioSMS(app, m, SysalioSMS.Type.ReplyAllAsSMS))))
    End Sub

    <Fact>
    Public Sub ReplyAll_NoNumberKnown_OneSMSForTheUserToAddress()
        Dim m As Outlook.MailItem = Mail("ann@x.com", "bob@x.com")

        ' With no number found for anyone, a single SMS with an empty To still opens, so Numbers
        ' gives "".
        Assert.Equal("", Numbers(Displayed(New SysalioSMS(app, m, SysalioSMS.Type.ReplyAllAsSMS))))
    End Sub

#End Region
#Region "Mail notification"

    <Fact>
    Public Sub Notification_IdentifiersFilled_OnlyRecipientsWithAMobile()
        ' %name and %coy come from reg.UserName and reg.UserCompany. %email becomes each
        ' recipient's address and %today becomes Format(Today, "d").
        reg.UserName = "Ann"
        reg.UserCompany = "Acme"
        Dim r As New SysalioRegistryMail
        r.NotificationMessage = "%subject to %email from %name, %coy on %today"
        Contact("Bob", "0792").Email1Address = "bob@x.com"
        Contact("Carl", "").Email1Address = "carl@x.com"
        ' Only Bob yields an SMS. Carl's mobile is empty and dave has no contact. Send stores the
        ' SMS in the SMS Outbox instead of displaying it.
        Dim m As Outlook.MailItem = Mail("me@x.com", "bob@x.com; carl@x.com; dave@x.com")
        m.Subject = "Q3 %name" ' filled in last, so its token stays

        Call New SysalioSMS(app, m, SysalioSMS.Type.MailNotification).Send()
        Dim l As List(Of Outlook.MailItem) = Stored(SMSFolder(SysalioSMSGeneral.Folder.SMSOutbox))
        Assert.Equal("0792", Numbers(l))
        Assert.Equal("Q3 %name to bob@x.com from Ann, Acme on " & Format(Today, "d"), l(0).Body)
        Assert.StartsWith("SMS Sending: Q3 %name to bob@x.com", l(0).Subject)
    End Sub

    <Fact>
    Public Sub Notification_IdentifiersDisabled_MessageAsStored()
        Dim r As New SysalioRegistryMail
        r.NotificationMessage = "%subject for %email"
        ' With identifiers disabled, the stored message is sent with its tokens left unreplaced.
        r.NotificationIdentifiersEnabled = False
        Contact("Bob", "0792").Email1Address = "bob@x.com"
        Dim m As Outlook.MailItem = Mail("me@x.com", "bob@x.com")
        m.Subject = "Q3"

        Call New SysalioSMS(app, m, SysalioSMS.Type.MailNotification).Send()
        Assert.Equal("%subject for %email", Stored(SMSFolder(SysalioSMSGeneral.Folder.SMSOutbox))(0).Body)
    End Sub

#End Region
#Region "Received SMS"

    <Fact>
    Public Sub Receive_KnownSender_NamedByContact_UnreadInSMSInbox()
        Contact("Ann Lee", "0791")

        ' Passing Nothing as the folder stores the SMS in the SMS Inbox, and True leaves it
        ' unread. The subject is "SMS From ", then the matching contact's full name, then ": " and
        ' the text.
        Call New SysalioSMS(app, "Hello there", "0791").Receive(Nothing, True)
        Dim m As Outlook.MailItem = Assert.Single(Stored(SMSFolder(SysalioSMSGeneral.Folder.SMSInbox)))
        Assert.Equal("SMS From Ann Lee: Hello there", m.Subject)
        Assert.Equal("Hello there", m.Body)
        Assert.True(m.UnRead)
    End Sub

    <Fact>
    Public Sub Receive_UnknownSender_NamedByNumber_ReadInTheGivenFolder()
        Dim f As Outlook.MAPIFolder = SMSFolder(SysalioSMSGeneral.Folder.Backup).Folders.Add("0700 SMS Backup (Inbox)")

        ' When no contact holds the number, the number itself names the sender. False marks the
        ' item as read. An explicit folder means nothing reaches the SMS Inbox.
        Call New SysalioSMS(app, "Hi", "0799").Receive(f, False)
        Dim m As Outlook.MailItem = Assert.Single(Stored(f))
        Assert.Equal("SMS From 0799: Hi", m.Subject)
        Assert.False(m.UnRead)
        Assert.Empty(Stored(SMSFolder(SysalioSMSGeneral.Folder.SMSInbox)))
    End Sub

#End Region
#Region "The LorviLio folders and basSMS's contact searches"

    <Fact>
    Public Sub BuildFolders_Twice_LeavesOneTreeWithItsItems()
        Dim g As New SysalioSMSGeneral(app)
        ' A second BuildFolders must neither add a second LorviLio folder nor lose the SMS
        ' received in between.
        g.BuildFolders()
        Call New SysalioSMS(app, "Hi", "0799").Receive(Nothing, True)
        g.BuildFolders()

        ' The parent of the default Inbox is the top of the store, where the LorviLio folder is
        ' expected.
        Dim root As Outlook.MAPIFolder = app.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Parent
        Dim names As New List(Of String)
        For Each f As Outlook.MAPIFolder In root.Folders
            names.Add(f.Name)
        Next
        Assert.Equal(1, names.FindAll(Function(n) n = "LorviLio").Count)
        names.Clear()
        For Each f As Outlook.MAPIFolder In root.Folders.Item("LorviLio").Folders
            names.Add(f.Name)
        Next
        Assert.Equal("Inbox,Outbox,Sent,Backup", String.Join(",", names))
        Assert.Single(Stored(g.GetFolder(SysalioSMSGeneral.Folder.SMSInbox)))
    End Sub

    <Fact>
    Public Sub MobileSearch_InternationalPrefixDropped()
        ' The contact holds the number without the international prefix, and the SMS comes from
        ' +41791234567. The match shows that the +41 is dropped before the search.
        Contact("Ann Lee", "791234567")

        Call New SysalioSMS(app, "Hi", "+41791234567").Receive(Nothing, True)
        Assert.Equal("SMS From Ann Lee: Hi", Stored(SMSFolder(SysalioSMSGeneral.Folder.SMSInbox))(0).Subject)
    End Sub

    <Fact>
    Public Sub BackupContacts_SearchedOnlyWhenTheContactsLackTheNumber()
        ' A contacts-type folder under Backup serves as a phonebook backup. The first SMS finds
        ' the number only there. Once the default Contacts folder also holds 0791, that contact
        ' names the second SMS.
        Dim backup As Outlook.MAPIFolder = SMSFolder(SysalioSMSGeneral.Folder.Backup).Folders.Add("0700 Phonebook Backup", Outlook.OlDefaultFolders.olFolderContacts)
        Contact("Ann (phone)", "0791", backup)
        Dim inbox As Outlook.MAPIFolder = SMSFolder(SysalioSMSGeneral.Folder.SMSInbox)

        Call New SysalioSMS(app, "One", "0791").Receive(inbox, True)
        Contact("Ann Lee", "0791")
        Call New SysalioSMS(app, "Two", "0791").Receive(inbox, True)
        Assert.Equal("SMS From Ann (phone): One|SMS From Ann Lee: Two", String.Join("|", Stored(inbox).ConvertAll(Function(m) m.Subject)))
    End Sub

#End Region

End Class
