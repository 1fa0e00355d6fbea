' The LorviLio add-in as a user runs it: the real Connect loaded by the example host
' (LorviLio.Host) into the stand-in Outlook, its buttons clicked, items added, opened, saved and sent,
' the phone stand-in acting as the phone; then the rules beneath that use.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Office = Microsoft.Office.Core

''' <summary>
''' Each test gets a new instance of this class, so the constructor rebuilds a machine where the
''' add-in never ran, and Dispose quits the add-in and disposes every window. The registry, the
''' phone and the windows are shared by the whole process, which is why these tests run one at a
''' time.
''' </summary>
Public Class ConnectTests
    Implements IDisposable

    ''' <summary>
    ''' The ProductDate value under this key is the trial start date. It lives outside the add-in's
    ''' settings key, so RegistryDelete leaves it in place and the constructor has to remove it
    ''' separately.
    ''' </summary>
    Private Const TRIAL_KEY As String = "Software\Microsoft\Office\10.0\Outlook\Options\General"
    ''' <summary>
    ''' The constructor removes this whole key, so every test starts with no Outlook tray
    ''' preference.
    ''' </summary>
    Private Const TRAY_KEY As String = "Software\Microsoft\Office\10.0\Outlook\Preferences"
    ''' <summary>The mobile number typed at registration, which the phone-number prompt offers.</summary>
    Private Const MOBILE As String = "+447700900999"
    ''' <summary>
    ''' Backup folders are named after the number returned by the phone-number prompt, and that
    ''' prompt offers the registered mobile. With MOBILE this path is "LorviLio/Backup/+447700900999
    ''' SMS Backup (Inbox)".
    ''' </summary>
    Private Const SMS_BACKUP As String = "LorviLio/Backup/" & MOBILE & " SMS Backup (Inbox)"
    ''' <summary>
    ''' This is the phonebook counterpart of SMS_BACKUP, named from the same number.
    ''' </summary>
    Private Const PHONEBOOK_BACKUP As String = "LorviLio/Backup/" & MOBILE & " Phonebook Backup"

    ''' <summary>
    ''' The host prints each command's output here. Run clears the buffer before every command, so
    ''' what it returns is that one command's output.
    ''' </summary>
    Private ReadOnly out As New IO.StringWriter
    ''' <summary>
    ''' Tests read and seed the add-in's settings through this instance. Changes show up for the
    ''' add-in as well, because the values are kept in the registry rather than in the instance.
    ''' </summary>
    Private ReadOnly reg As New SysalioRegistry
    ''' <summary>
    ''' Tests toggle the phone settings here (auto backup, auto send) before the phone is attached
    ''' or the add-in is started.
    ''' </summary>
    Private ReadOnly phoneReg As New SysalioRegistryPhone
    Private ReadOnly h As Host
    ''' <summary>
    ''' Every form passed to an Answer callback is recorded here, in the order it was answered, so
    ''' that Dispose can dispose it.
    ''' </summary>
    Private ReadOnly windows As New List(Of Form)

    ''' <summary>A machine where the add-in never ran (no settings, no trial date), a phone attached.</summary>
    Public Sub New()
        ' The phone is reset first, so it is attached again and its sent and received records are
        ' empty. RegistryDelete then removes the settings key, but it keeps the trial date.
        NokiaCLSettings.Phone.Reset()
        reg.RegistryInitialise(1)
        reg.RegistryDelete()
        ' CreateSubKey opens the key for writing, or creates it, so DeleteValue always has a key
        ' to act on. Passing False means a missing ProductDate is not an error.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(TRIAL_KEY).DeleteValue("ProductDate", False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(TRAY_KEY, False) ' no Outlook tray setting
        ' This clears queued answers and the Seen list, so Dialogs.Seen(0) in a test is the first
        ' window that test brings up.
        Dialogs.Reset()
        h = New Host(out)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' An OK is queued for the "successfully exited" message that quit brings up. If the add-in
        ' has already quit, this answer goes unused, and the Dialogs.Reset below discards it.
        Answer(Dialogs.Press("OK"))
        h.Execute("quit")
        ' Mono fails (on the finalizer thread) finalizing a dialog left undisposed after its owner: every
        ' window is disposed here, those answered last (owned by earlier ones) first, then collected.
        windows.Reverse()
        ' OpenForms also catches windows that were never routed through Answer. ToList takes a
        ' snapshot, because disposing a form removes it from OpenForms while the loop is still
        ' running.
        For Each f As Form In windows.Concat(Application.OpenForms.Cast(Of Form)()).ToList()
            f.Dispose()
        Next
        ' This drops any answers the test queued but never used, so they cannot reach the next
        ' test.
        Dialogs.Reset()
        ' Collecting and waiting here makes any pending finalizers run during this test's
        ' teardown, not later while another test is running.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

#Region "Helpers"

    ''' <summary>Dialogs.Answer, keeping each window answered for Dispose.</summary>
    Private Sub Answer(ByVal ParamArray actions() As Action(Of Form))
        For Each a As Action(Of Form) In actions
            ' In VB, a lambda that uses the For Each variable shares one variable across all
            ' iterations. Copying it gives each queued wrapper the action it was built for.
            Dim act As Action(Of Form) = a
            Dialogs.Answer(Sub(f As Form)
                               ' The form is recorded before the action runs, so it still gets
                               ' disposed even if the action fails an assertion.
                               windows.Add(f)
                               act(f)
                           End Sub)
        Next
    End Sub

    ''' <summary>Outlook starts with the add-in; the registration dialog is filled in and the trial taken.</summary>
    Private Sub Start()
        ' The registration dialog comes up during start-up, so its answer has to be queued before
        ' h.Start is called.
        Answer(AddressOf Register)
        h.Start()
    End Sub

    ''' <summary>
    ''' This fills in the three user details and clicks OK without a serial. The add-in then carries
    ''' on in its trial, as the first-start test shows with 30 days left.
    ''' </summary>
    Private Sub Register(ByVal f As Form)
        Dialogs.Field(Of TextBox)(f, "txtName").Text = "Ann Lee"
        Dialogs.Field(Of TextBox)(f, "txtCompany").Text = "Lee Ltd"
        Dialogs.Field(Of TextBox)(f, "txtMobile").Text = MOBILE
        Dialogs.Click(f, "OK")
    End Sub

    ''' <summary>One host command; what it printed. A host error ("! ...") fails the test.</summary>
    Private Function Run(ByVal command As String) As String
        ' The buffer is cleared in place rather than replaced, because the host keeps a reference
        ' to this same writer.
        out.GetStringBuilder().Clear()
        h.Execute(command)
        ' The host reports a failed command with output that starts with "! ". The assertion puts
        ' the command and that output into the failure message.
        Assert.False(out.ToString().StartsWith("! "), command & ": " & out.ToString())
        Return out.ToString()
    End Function

    ''' <summary>Runs the command; the alert window's message after it, Nothing when none was shown.</summary>
    Private Function Alert(ByVal command As String) As String
        ' The add-in keeps a single alert window in its alertForm field and reuses it. Hiding it
        ' first means a visible window afterwards can only have been shown by this command. The
        ' field is Nothing until the first alert.
        If AlertForm() IsNot Nothing Then AlertForm().Hide()
        Run(command)
        If AlertForm() Is Nothing OrElse Not AlertForm().Visible Then Return Nothing
        ' The alert's message text is held in the window's Label1.
        Return Dialogs.Field(Of Label)(AlertForm(), "Label1").Text
    End Function

    Private Function AlertForm() As frmAlert
        ' This reads the add-in's private alertForm field by name through Dialogs.Field.
        Return Dialogs.Field(Of frmAlert)(h.AddIn, "alertForm")
    End Function

    ''' <summary>Runs the command, which opens the Options dialog: the page it shows, then Cancel.</summary>
    Private Function OptionsPage(ByVal command As String) As String
        Dim page As String = Nothing
        Answer(Sub(f As Form)
                   ' The page on display is the one visible panel placed directly on the form. A
                   ' form with no such panel is some other window, such as a notice: its title is
                   ' returned instead, and it is closed with Cancel.
                   Dim p As Panel = Dialogs.Find(Of Panel)(f).Find(Function(c) c.Parent Is f AndAlso c.Visible)
                   If p Is Nothing Then page = f.Text : f.DialogResult = DialogResult.Cancel : Exit Sub
                   page = p.Name
                   Dialogs.Click(f, "Cancel")
               End Sub)
        ' The dialog is answered while the command is still running, so page is already set by the
        ' time Run returns.
        Run(command)
        Return page
    End Function

    ''' <summary>Attaches the phone, the windows that come up answered in turn; their titles.</summary>
    Private Function Attach(ByVal ParamArray answers() As Action(Of Form)) As String
        ' Seen collects the title of every window over the whole test. Skip(before) keeps only the
        ' windows this attach brought up, joined by "|".
        Dim before As Integer = Dialogs.Seen.Count
        Answer(answers)
        Run("phone attach")
        Return String.Join("|", Dialogs.Seen.Skip(before))
    End Function

    ''' <summary>Runs the command; the numbers (To) of the SMS windows it opened.</summary>
    Private Function Opened(ByVal command As String) As String
        ' New inspectors are added at the end of the Inspectors collection, so skipping the
        ' earlier count leaves the ones this command opened.
        Dim before As Integer = h.Outlook.Inspectors.Count
        Run(command)
        Return String.Join("|", h.Outlook.Inspectors.Cast(Of Outlook.Inspector)().Skip(before).Select(Function(i) CStr(i.CurrentItem.To)))
    End Function

    Private Function Subjects(ByVal folder As String) As String
        ' Subjects are joined by "|" in folder order. An empty folder gives "".
        Return String.Join("|", h.Folder(folder).Items.Cast(Of Object)().Select(Function(i) CStr(i.Subject)))
    End Function

    ''' <summary>What the phone sent: "number text" of each part.</summary>
    Private Function Sent() As String
        ' The phone's sent record builds up from the Phone.Reset in the constructor, so the result
        ' covers every SMS sent during the test.
        Return String.Join("|", NokiaCLSettings.Phone.Sent.Select(Function(p) p.DestinationAddress & " " & p.Message))
    End Function

    ''' <summary>The toolbar's connection-status box.</summary>
    Private Function Status() As String
        ' After start this box holds the model of the attached phone, such as "Nokia 6230", and
        ' after a detach it holds "Disconnected".
        Return DirectCast(h.Outlook.ActiveExplorer.CommandBars.Item("LorviLio").Controls.Item("Connection Status"), Office.CommandBarComboBox).Text
    End Function

    Private Function Shortcuts() As Outlook.OutlookBarShortcuts
        ' The tests only look at the first group of the Outlook bar, which is where the LorviLio
        ' shortcut is built.
        Return h.Outlook.ActiveExplorer.Panes.Item("OutlookBar").Contents.Groups.Item(1).Shortcuts
    End Function

    ''' <summary>A contact in the phone's phonebook.</summary>
    Private Sub PhoneContact(ByVal name As String, ByVal number As String)
        ' The contact is created as an Outlook item and then written to the phone's phonebook. The
        ' assertion makes a failed write stop the test here, instead of surfacing later as a
        ' missing backup.
        Dim c As Outlook.ContactItem = h.Outlook.CreateItem(Outlook.OlItemType.olContactItem)
        c.FullName = name
        c.MobileTelephoneNumber = number
        Assert.True(New SysalioNokiaContact().ContactsCreate(c))
    End Sub

#End Region
#Region "What the user does"

    <Fact>
    Public Sub FirstStart_StampsTrialWritesDefaults_BuildsFoldersShortcutAndToolbar()
        Dim daysLeft As String = Nothing
        ' The days-left label is read before Register clicks OK, while the registration dialog is
        ' still showing it.
        Answer(Sub(f As Form)
                   daysLeft = Dialogs.Field(Of Label)(f, "lblDaysLeft").Text
                   Register(f)
               End Sub)
        h.Start()
        Assert.Equal("LorviLio Product Registration", Dialogs.Last)
        Assert.Equal("Product Registration: 30 Days Left", daysLeft)
        ' The trial date must have been stamped during this start, which means within the last
        ' five minutes.
        Assert.InRange(reg.ProductTrialDate, Now.AddMinutes(-5), Now)
        Assert.Equal("Ann Lee|Lee Ltd|" & MOBILE, reg.UserName & "|" & reg.UserCompany & "|" & reg.UserMobile)
        ' And, unlike AndAlso, evaluates both settings. Both are expected to be True by default on
        ' a first start.
        Assert.True(reg.AlertScreenEnabled And phoneReg.AutoSendUnsentSMS)
        Assert.Contains("%subject", New SysalioRegistryMail().NotificationMessage)
        Assert.Empty(Application.OpenForms.OfType(Of frmSplash)())

        For Each name As String In New String() {"Inbox", "Outbox", "Sent", "Backup"}
            Assert.Equal(0, h.Folder("LorviLio/" & name).Items.Count)
        Next
        ' Sharing a parent with Inbox means the LorviLio folder is created at the top of the mail
        ' store, not inside another folder.
        Assert.Same(h.Folder("Inbox").Parent, h.Folder("LorviLio").Parent)
        Assert.Same(h.Folder("LorviLio/Inbox"), Shortcuts().Item("LorviLio").Target)
        Assert.Equal(1, Shortcuts().Cast(Of Outlook.OutlookBarShortcut)().Count(Function(s) s.Name = "LorviLio"))

        Dim bars As Office.CommandBars = h.Outlook.ActiveExplorer.CommandBars
        Assert.True(bars.Item("LorviLio").Visible)
        For Each caption As String In New String() {"LorviLio", "SysalioSMS", "Create New SMS", "Send Unsent SMS", "SysalioSynchronise", "Synchronise Phone", "Backup SMS", "Backup Phonebook"}
            Assert.NotNull(bars.FindControlByCaption(caption))
        Next
        ' After Phone.Reset the attached phone reports itself as a Nokia 6230.
        Assert.Equal("Nokia 6230", Status())
    End Sub

    <Fact>
    Public Sub ExpiredTrialIsRefused_CancelUnloadsTheAddIn()
        ' Settings are initialised first, so the trial date already exists when the private setter
        ' moves it 31 days back, past the 30-day trial.
        reg.RegistryInitialise(1)
        reg.GetType().GetProperty("setProductTrialDate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(reg, Now.AddDays(-31), Nothing)
        ' Register clicks OK, and the expired-trial message it raises takes the first queued OK.
        ' Cancel then unloads the add-in, and its exit message takes the second OK. That makes
        ' Seen(1) the expiry message.
        Answer(Sub(f As Form)
                   Register(f)
                   Dialogs.Click(f, "Cancel")
               End Sub, Dialogs.Press("OK"), Dialogs.Press("OK"))
        h.Start()
        Assert.Equal("Your trial period has expired! Please enter a valid serial number. | LorviLio Registration", Dialogs.Seen(1))
        Assert.Equal("LorviLio successfully exited | LorviLio", Dialogs.Last)
        ' Unloading removes the toolbar and leaves the COM add-in disconnected.
        Assert.Equal(0, h.Outlook.ActiveExplorer.CommandBars.Count)
        Assert.False(h.Outlook.COMAddIns.Item("LorviLio.Connect").Connect)
    End Sub

    <Fact>
    Public Sub StartWithAPhone_RunsTheBackupAndSendingThatThePhonePageAsks()
        ' The settings are written before AutoBackupSMS is set. A start that finds existing
        ' settings leaves them alone, so the True set here survives h.Start.
        reg.RegistryInitialise(1)
        phoneReg.AutoBackupSMS = True ' sending unsent SMS is on by default
        NokiaCLSettings.Phone.ReceiveSMS("+447700900123", "Hello")
        ' "SMS Sending:" at the start of the subject marks an Outbox item as waiting to be sent.
        ' With sending on by default, attaching the phone at start sends this item.
        Dim m As Outlook.MailItem = New SysalioSMSGeneral(h.Outlook).GetFolder(SysalioSMSGeneral.Folder.SMSOutbox).Items.Add()
        m.Subject = "SMS Sending: Hi" : m.To = "+447700900124" : m.Body = "Hi"
        m.Save()
        ' The queue holds the registration, then the phone-number prompt, then the phone-folder
        ' prompt that the SMS backup asks for.
        Answer(AddressOf Register, Dialogs.Press("OK"), Dialogs.Press("OK"))
        h.Start()
        ' Skip(1) leaves out the registration window, so only the prompts raised on attach remain.
        Assert.Equal("LorviLio - Phone Number|LorviLio - Phone Folder", String.Join("|", Dialogs.Seen.Skip(1)))
        Assert.Equal("SMS From +447700900123: Hello", Subjects(SMS_BACKUP))
        Assert.Equal("+447700900124 Hi", Sent())

        ' Phonebook only: the number prompt alone, and the phonebook backed up, on attaching the phone.
        phoneReg.AutoBackupSMS = False : phoneReg.AutoBackupPhonebook = True
        PhoneContact("Bob Lee", "+447700900201")
        ' Detaching and attaching again runs the automatic actions a second time, now with only
        ' the phonebook backup switched on.
        Run("phone detach")
        Assert.Equal("LorviLio - Phone Number", Attach(Dialogs.Press("OK")))
        Assert.Equal("Bob Lee", String.Join("|", h.Folder(PHONEBOOK_BACKUP).Items.Cast(Of Outlook.ContactItem)().Select(Function(c) c.FullName)))

        ' Both backups after one prompt; with sending off the SMS Outbox is left as it is.
        phoneReg.AutoBackupSMS = True : phoneReg.AutoSendUnsentSMS = False
        NokiaCLSettings.Phone.ReceiveSMS("+447700900125", "Again")
        PhoneContact("Cy Day", "+447700900202")
        Run("phone detach")
        ' The item is added while the phone is detached and with sending switched off, so the
        ' later attach leaves it unsent and Sent() is unchanged.
        Run("add LorviLio/Outbox Subject=SMS Sending: Later; To=+447700900125; Body=Later")
        Assert.Equal("LorviLio - Phone Number|LorviLio - Phone Folder", Attach(Dialogs.Press("OK"), Dialogs.Press("OK")))
        ' The phone still holds the first message, so the new backup lists both messages in the
        ' order they were received.
        Assert.Equal("SMS From +447700900123: Hello|SMS From +447700900125: Again", Subjects(SMS_BACKUP))
        ' Bob and Cy are both in the phone's phonebook by now.
        Assert.Equal(2, h.Folder(PHONEBOOK_BACKUP).Items.Count)
        Assert.Equal("+447700900124 Hi", Sent())
    End Sub

    <Fact>
    Public Sub LorviLioButtonOpensConfigurations_AnItemsButtonOpensItsTypesPage()
        Start()
        Assert.Equal("GCPanel1", OptionsPage("click LorviLio"))
        ' The tray option ticked and kept with OK (its restart notice answered) is ticked on reopening.
        Answer(Sub(f As Form)
                   Dialogs.Field(Of CheckBox)(f, "GPCheckBox4").Checked = True
                   Dialogs.Click(f, "OK")
               End Sub, Dialogs.Press("OK"))
        Run("click LorviLio")
        Dim tray As Boolean
        ' Loading the saved tick brings up the restart notice again, this time before the reopened
        ' dialog is answered. This one action handles either window: it reads the box and cancels
        ' the Options dialog, and it clicks OK on anything else.
        Dim reopened As Action(Of Form) = Sub(f As Form)
                                              If TypeOf f Is Options Then tray = Dialogs.Field(Of CheckBox)(f, "GPCheckBox4").Checked
                                              Dialogs.Click(f, If(TypeOf f Is Options, "Cancel", "OK"))
                                          End Sub
        Answer(reopened, reopened) ' the restart notice that the ticked box brings up, then the dialog
        Run("click LorviLio")
        Assert.True(tray)
        Dim folders() As String = {"Inbox", "Contacts", "Calendar", "Tasks"}
        Dim buttons() As String = {"SysalioMail", "SysalioContacts", "SysalioCalendar", "SysalioTasks"}
        Dim pages() As String = {"FMPanel1", "FCOPanel1", "FCAPanel1", "FTPanel1"}
        For i As Integer = 0 To 3
            Run("add " & folders(i) & " Subject=Item")
            ' Each item is opened first, so an inspector exists that carries that item type's
            ' Sysalio button.
            Run("open " & folders(i) & " 1")
            Assert.Equal(pages(i), OptionsPage("click " & buttons(i)))
        Next
    End Sub

    <Fact>
    Public Sub CreateNewSMS_OpensABlankSMS_SentOnceSaved()
        Start()
        Run("click Create New SMS")
        Dim sms As Outlook.MailItem = h.Outlook.ActiveInspector.CurrentItem
        Assert.Same(h.Folder("LorviLio/Outbox"), sms.Parent)
        ' A new SMS starts with no number and no text.
        Assert.Equal("", sms.To & sms.Body)
        Run("set To=+447700900123; Body=Hello Bob")
        ' Saving the SMS sends it, and the alert reports that sending finished.
        Assert.Equal("SMS Sending Complete!", Alert("save"))
        Assert.Equal("+447700900123 Hello Bob", Sent())
        Assert.Equal("", Subjects("LorviLio/Outbox"))
        ' The sent item is moved to Sent and its subject becomes "SMS Sent: " followed by the
        ' original text, which is empty for this blank SMS.
        Assert.Equal("SMS Sent: ", Subjects("LorviLio/Sent"))
    End Sub

    <Fact>
    Public Sub SendUnsentSMS_SendsOnlySMSSendingItems_FilingThemAsSent()
        Start()
        ' Switching auto-send off and adding the items while the phone is detached keeps the
        ' attach from sending them, so only the button sends.
        phoneReg.AutoSendUnsentSMS = False
        Run("phone detach")
        Run("add LorviLio/Outbox Subject=SMS Sending: Hi; To=+447700900123; Body=Hi Bob")
        Run("add LorviLio/Outbox Subject=Note; To=+447700900124; Body=Not an SMS")
        Run("phone attach")
        Assert.Equal("", Sent())
        Assert.Equal("SMS Sending Complete!", Alert("click Send Unsent SMS"))
        Assert.Equal("+447700900123 Hi Bob", Sent())
        ' Only Outbox items whose subject starts with "SMS Sending:" are sent. "Note" is left
        ' where it is.
        Assert.Equal("Note", Subjects("LorviLio/Outbox"))
        Assert.Equal("SMS Sent: Hi", Subjects("LorviLio/Sent"))
        ' Items filed in Sent are marked as read.
        Assert.False(h.Folder("LorviLio/Sent").Items.Item(1).UnRead)
    End Sub

    <Fact>
    Public Sub SendAsSMS_OpensAnSMSOfTheFieldsChosenForTheItemsType()
        Start()
        Run("add Inbox Subject=Hi; Body=See you at 5")
        Run("add Contacts FullName=Bob Lee; MobileTelephoneNumber=+447700900123")
        Run("add Calendar Subject=Meeting; Location=Room 1")
        Run("add Tasks Subject=Report")
        Dim folders() As String = {"Inbox", "Contacts", "Calendar", "Tasks"}
        ' These are the default fields for each item type: the mail body; the contact's name and
        ' mobile; the appointment's subject, location and importance; the task's subject and
        ' completion. StartsWith allows for more text after these fields.
        Dim texts() As String = {"See you at 5", "Full Name: Bob Lee" & vbCrLf & "Mobile: +447700900123", _
            "Subject: Meeting" & vbCrLf & "Location: Room 1" & vbCrLf & "Importance: Normal", "Subject: Report" & vbCrLf & "Complete: No"}
        For i As Integer = 0 To 3
            Run("open " & folders(i) & " 1")
            Run("click Send as SMS")
            Dim sms As Outlook.MailItem = h.Outlook.ActiveInspector.CurrentItem
            Assert.StartsWith(texts(i), sms.Body)
            Assert.Equal("", sms.To)
            Assert.Same(h.Folder("LorviLio/Outbox"), sms.Parent)
        Next
    End Sub

    <Fact>
    Public Sub ReplyAndReplyAllAsSMS_AddressTheMobilesTheContactsHold()
        Start()
        Run("add Contacts FullName=Bob; Email1Address=bob@x.com; MobileTelephoneNumber=+447700900123")
        Run("add Contacts FullName=Cy; Email1Address=cy@x.com; MobileTelephoneNumber=+447700900124")
        Run("add Inbox Subject=Hi; SenderName=Bob; SenderEmailAddress=bob@x.com; To=me@x.com; CC=cy@x.com")
        Run("add Inbox Subject=Hi again; SenderName=Bob; SenderEmailAddress=bob@x.com; To=me@x.com; CC=cy@x.com")
        Run("open Inbox 1")
        ' Reply looks up the sender's e-mail among the contacts and addresses the SMS to that
        ' contact's mobile.
        Assert.Equal("+447700900123", Opened("click Reply as SMS"))
        Run("open Inbox 2")
        Assert.Equal("+447700900123|+447700900124", Opened("click Reply All as SMS"))
    End Sub

    <Fact>
    Public Sub SendingAMail_TextsTheNotificationToEachRecipientWithAMobile()
        Start()
        Run("add Contacts FullName=Bob; Email1Address=bob@x.com; MobileTelephoneNumber=+447700900123")
        Run("add Drafts Subject=Report; To=bob@x.com; CC=cy@x.com")
        Run("open Drafts 1")
        Run("send")
        Assert.Equal("+447700900123 An email with subject ""Report"" has just been sent to your ""bob@x.com"" account!" & vbCrLf & vbCrLf & _
            "Regards," & vbCrLf & "Ann Lee, Lee Ltd" & vbCrLf & Format(Today, "d"), Sent())
        ' The mail itself is still sent normally and lands in Sent Items.
        Assert.Equal("Report", Subjects("Sent Items"))
    End Sub

    <Fact>
    Public Sub ReceivedSMS_StoredUnreadInTheSMSInbox_SenderNamedByTheContacts()
        Start()
        Run("add Contacts FullName=Bob; MobileTelephoneNumber=+447700900123")
        Run("phone sms +447700900123 Hello from Bob")
        Run("phone sms +447700900555 Who is this?")
        ' When a number matches a contact's mobile, the subject names that contact. An unknown
        ' number is shown as it is.
        Assert.Equal("SMS From Bob: Hello from Bob|SMS From +447700900555: Who is this?", Subjects("LorviLio/Inbox"))
        Assert.True(h.Folder("LorviLio/Inbox").Items.Item(1).UnRead)
        Assert.Contains("Body: Who is this?", Run("list LorviLio/Inbox"))
    End Sub

    <Fact>
    Public Sub SendToPhone_MailIntoThePhonesLorviLioFolder_ContactIntoItsPhonebook()
        Start()
        Run("add Inbox Subject=Hi; Body=Meet at 5")
        Run("add Contacts FullName=Bob; MobileTelephoneNumber=+447700900123")
        Run("open Inbox 1")
        Assert.Equal("Sending to phone complete!", Alert("click Send to Phone"))
        Dim sms As New SysalioNokiaSMS
        ' The mail is written into the phone folder called LorviLio. The test reads it back
        ' through the index that FolderCreate returns for that name, and element 1 of each
        ' retrieved message is its text.
        Dim folder As Byte = sms.FolderCreate("LorviLio")
        Assert.Equal("Meet at 5", String.Join("|", sms.SMSRetrieveIndices(folder).Select(Function(i) sms.SMSRetrieve(folder, i)(1))))

        Run("open Contacts 1")
        Assert.Equal("Sending to phone complete!", Alert("click Send to Phone"))
        ' Single requires exactly one contact on the phone, which is the one just sent.
        Dim c As Outlook.ContactItem = New SysalioNokiaContact(h.Outlook).ContactsRetrieveAllContacts().Single()
        Assert.Equal("Bob +447700900123", c.FullName & " " & c.MobileTelephoneNumber)
    End Sub

    <Fact>
    Public Sub BackupSMS_CopiesThePhoneFolderIntoTheBackupFolder()
        Start()
        Run("phone sms +447700900123 Hello")
        Dim offered As String = Nothing
        Answer(Sub(f As Form)
                   ' The phone-number prompt offers a number in its first text box. The second
                   ' queued answer covers the phone-folder prompt that follows.
                   offered = Dialogs.Find(Of TextBox)(f)(0).Text
                   Dialogs.Click(f, "OK")
               End Sub, Dialogs.Press("OK"))
        Assert.Equal("Backup complete!", Alert("click Backup SMS"))
        Assert.Equal(MOBILE, offered)
        Assert.Equal("SMS From +447700900123: Hello", Subjects(SMS_BACKUP))
        ' Items copied into the backup are stored as read.
        Assert.False(h.Folder(SMS_BACKUP).Items.Item(1).UnRead)
    End Sub

    <Fact>
    Public Sub BackupPhonebook_CopiesThePhoneContactsIntoAContactsFolder()
        Start()
        PhoneContact("Bob", "+447700900123")
        ' When a different number is typed at the prompt, the backup folder is named after that
        ' number and not after the registered mobile.
        Answer(Dialogs.Type("+447700900555"))
        Assert.Equal("Backup complete!", Alert("click Backup Phonebook"))
        Dim f As Outlook.MAPIFolder = h.Folder("LorviLio/Backup/+447700900555 Phonebook Backup")
        Assert.Equal(Outlook.OlItemType.olContactItem, f.DefaultItemType)
        Dim c As Outlook.ContactItem = f.Items.Cast(Of Outlook.ContactItem)().Single()
        Assert.Equal("Bob +447700900123", c.FullName & " " & c.MobileTelephoneNumber)
    End Sub

    <Fact>
    Public Sub SynchronisePhone_MakesBothBackupsAfterOnePrompt()
        Start()
        Run("phone sms +447700900123 Hello")
        PhoneContact("Bob", "+447700900123")
        ' The reset clears Seen, which still holds the registration window, so the assertion below
        ' compares only the prompts raised by this command.
        Dialogs.Reset()
        Answer(Dialogs.Press("OK"), Dialogs.Press("OK"))
        Assert.Equal("Backup complete!", Alert("click Synchronise Phone"))
        ' A single number prompt serves both backups. Only the SMS backup goes on to ask for a
        ' phone folder.
        Assert.Equal("LorviLio - Phone Number|LorviLio - Phone Folder", String.Join("|", Dialogs.Seen))
        Assert.Equal(1, h.Folder(SMS_BACKUP).Items.Count)
        Assert.Equal(1, h.Folder("LorviLio/Backup/" & MOBILE & " Phonebook Backup").Items.Count)
    End Sub

    <Fact>
    Public Sub PhoneEvents_UpdateTheStatusBoxAndAlert_AsConfigurationsAsk()
        Start()
        Assert.Equal("Phone Disconnected", Alert("phone detach"))
        Assert.Equal("Disconnected", Status())
        Assert.Equal("Nokia 6610 Detected", Alert("phone attach Nokia 6610"))
        Assert.Equal("Nokia 6610", Status())
        Assert.Equal("Incoming Call: +447700900123", Alert("phone ring +447700900123"))
        Assert.Equal("Call Answered", Alert("phone answer"))
        ' Hanging up a call that was answered shows no alert. Hanging up a ring that was never
        ' answered reports a missed call.
        Assert.Null(Alert("phone hangup"))
        Run("phone ring +447700900124")
        Assert.Equal("Missed Call: +447700900124", Alert("phone hangup"))

        ' dismissed after the time chosen (the list's first entry, 1 minute), or not shown at all
        reg.AlertScreenDismissEnabled = True
        ' Dismiss time 0 is the first entry in the time list. The assertion below checks that it
        ' sets the alert's timer to 60000 ms, which is one minute.
        reg.AlertScreenDismissTime = 0
        Run("phone ring +447700900125")
        Dim t As Timer = Dialogs.Field(Of Timer)(AlertForm(), "Timer1")
        Assert.True(t.Enabled)
        Assert.Equal(60000, t.Interval)
        reg.AlertScreenEnabled = False
        ' With the alert screen switched off, phone events still happen but no alert window is
        ' shown.
        Assert.Null(Alert("phone answer"))
    End Sub

    <Fact>
    Public Sub Quit_RemovesTheToolbarSaysSoAndStopsListening()
        Start()
        Answer(Dialogs.Press("OK"))
        ' The exit message is answered by the queued OK, and the toolbar is removed.
        Assert.False(h.Execute("quit"))
        Assert.Equal("LorviLio successfully exited | LorviLio", Dialogs.Last)
        Assert.Equal(0, h.Outlook.ActiveExplorer.CommandBars.Count)
        Run("phone sms +447700900123 Hello")
        ' Once the add-in has quit, an incoming SMS is no longer filed in the LorviLio Inbox.
        Assert.Equal("", Subjects("LorviLio/Inbox"))
    End Sub

#End Region
#Region "Rules beneath"

    <Fact>
    Public Sub FailedSend_LeavesALorviLioSystemMessage_TheSMSStillFiledAsSent()
        Start()
        Run("click Create New SMS")
        ' "Bob" is not a phone number, so the phone sends nothing and the add-in leaves a system
        ' message in its own Inbox.
        Run("set To=Bob; Body=Hello")
        Run("save")
        Assert.Equal("", Sent())
        Dim m As Outlook.MailItem = h.Folder("LorviLio/Inbox").Items.Cast(Of Outlook.MailItem)().Single()
        ' Here the subject carries only the first 30 characters of the message, "Message could not
        ' be sent to B", while the body holds the full text and advice.
        Assert.Equal("SMS From LorviLio System: Message could not be sent to B", m.Subject)
        Assert.Equal("Message could not be sent to Bob" & vbCrLf & "Please check your address book and send again!", m.Body)
        Assert.True(m.UnRead)
        Assert.Equal("SMS Sent: ", Subjects("LorviLio/Sent"))
    End Sub

    <Fact>
    Public Sub BuildShortcuts_LeavesExactlyOneLorviLioShortcut()
        For i As Integer = 1 To 3
            ' Three duplicate LorviLio shortcuts, all pointing at Inbox, are added before start.
            ' Start-up must replace them with a single shortcut that points at LorviLio/Inbox.
            Shortcuts().Add(h.Folder("Inbox"), "LorviLio")
        Next
        Start()
        Assert.Equal("Inbox|Calendar|Contacts|Tasks|LorviLio", String.Join("|", Shortcuts().Cast(Of Outlook.OutlookBarShortcut)().Select(Function(s) s.Name)))
        Assert.Same(h.Folder("LorviLio/Inbox"), Shortcuts().Item("LorviLio").Target)

        ' loaded again (quit, then reconnected): the one shortcut stays alone
        Answer(Dialogs.Press("OK"), AddressOf Register)
        Run("quit")
        h.Outlook.COMAddIns.Item("LorviLio.Connect").Connect = True
        ' Five shortcuts means the four defaults plus one LorviLio shortcut. The reload added no
        ' second one.
        Assert.Equal(5, Shortcuts().Count)
        Assert.Equal("Nokia 6230", Status())

        ' loaded again with the group emptied: the shortcut is added to it
        Answer(Dialogs.Press("OK"), AddressOf Register)
        ' The group is emptied while the add-in is unloaded. Reloading into the empty group must
        ' add the shortcut, leaving it as the group's only member.
        h.Outlook.COMAddIns.Item("LorviLio.Connect").Connect = False
        While Shortcuts().Count > 0
            Shortcuts().Remove(1)
        End While
        h.Outlook.COMAddIns.Item("LorviLio.Connect").Connect = True
        Assert.Same(h.Folder("LorviLio/Inbox"), Shortcuts().Item("LorviLio").Target)
        Assert.Equal(1, Shortcuts().Count)
    End Sub

    <Fact>
    Public Sub SecondBackup_ReplacesTheFirst_WhichGoesToDeletedItems()
        Start()
        Run("phone sms +447700900123 One")
        Answer(Dialogs.Press("OK"), Dialogs.Press("OK"))
        Run("click Backup SMS")
        Run("phone sms +447700900123 Two")
        Answer(Dialogs.Press("OK"), Dialogs.Press("OK"))
        Assert.Equal("Backup complete!", Alert("click Backup SMS"))
        ' A second backup replaces the first, so Backup still holds just one subfolder.
        Assert.Equal(1, h.Folder("LorviLio/Backup").Folders.Count)
        Assert.Equal("SMS From +447700900123: One|SMS From +447700900123: Two", Subjects(SMS_BACKUP))
        ' The earlier backup is moved into Deleted Items under its own name with " - Deleted"
        ' added to the end.
        Assert.Equal("SMS From +447700900123: One", Subjects("Deleted Items/" & MOBILE & " SMS Backup (Inbox) - Deleted"))
    End Sub

    <Fact>
    Public Sub NoPhone_BackupsAndSendingAlertPhoneNotConnected()
        ' The phone is detached before start, so the status box shows Disconnected from the
        ' beginning.
        NokiaCLSettings.Phone.Detach()
        Start()
        Assert.Equal("Disconnected", Status())
        Run("click Create New SMS")
        Run("set To=+447700900123; Body=Hello")
        Assert.Equal("Phone Not Connected!", Alert("save"))
        For Each button As String In New String() {"Send Unsent SMS", "Backup SMS", "Backup Phonebook", "Synchronise Phone"}
            Assert.Equal("Phone Not Connected!", Alert("click " & button))
        Next
        ' The refused SMS stays in the Outbox under the "SMS Sending: " subject that saving gave
        ' it.
        Assert.Equal("SMS Sending: ", Subjects("LorviLio/Outbox"))
        Assert.Equal(1, Dialogs.Seen.Count) ' the registration only: no prompt opened
    End Sub

#End Region

End Class
