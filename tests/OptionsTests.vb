' The Options dialog, opened as the add-in opens it (New Options, ShowNode(page), shown), then
' the settings rules beneath it in SysalioRegistry: first run, delete, reset, registration and trial.
Friend Module RegistryState
    ''' <summary>
    ''' RegistryDelete removes this key, which holds every LorviLio setting. The trial date is kept
    ''' under TRIAL_KEY, so it survives a delete.
    ''' </summary>
    Friend Const SETTINGS_KEY As String = "Software\SysalioTelecom\LorviLio"
    Friend Const TRIAL_KEY As String = "Software\Microsoft\Office\10.0\Outlook\Options\General"
    Friend Const TRAY_KEY As String = "Software\Microsoft\Office\10.0\Outlook\Preferences"

    ''' <summary>A machine where the add-in never ran: no settings, no trial date, no Outlook tray key.</summary>
    Friend Sub CleanRegistry()
        ' Answers queued by an earlier test are dropped before each test begins.
        Dialogs.Reset()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(SETTINGS_KEY, False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(TRAY_KEY, False)
        ' OpenSubKey returns Nothing when the key is absent. Unlike CreateSubKey, it never creates
        ' the key, so an absent key is simply skipped.
        Dim k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL_KEY, True)
        If k IsNot Nothing Then k.DeleteValue("ProductDate", False)
    End Sub

    ''' <summary>Sets one of SysalioRegistry's Friend write-only properties (the trial date, the serial).</summary>
    Friend Sub SetRegistryFriend(ByVal name As String, ByVal value As Object)
        Dim reg As New SysalioRegistry
        ' NonPublic Instance binding finds the Friend write-only setter. The value is saved in the
        ' registry, so other SysalioRegistry instances read it.
        reg.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(reg, value, Nothing)
    End Sub
End Module

''' <summary>
''' Each test opens the dialog the same way the add-in does, changes controls by their private field
''' names, and then checks the saved settings through new registry-class instances.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    Private reg As New SysalioRegistry
    ''' <summary>
    ''' This is the dialog opened most recently. Each Open replaces it.
    ''' </summary>
    Private o As Options

    Public Sub New()
        CleanRegistry()
        ' Defaults must exist before the dialog loads, because it reads its boxes from the
        ' settings.
        reg.RegistryInitialise(1) ' as the add-in's start-up does
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied first, because closing a form removes it from the collection during
        ' the loop.
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            f.Close()
        Next
    End Sub

    ''' <summary>The dialog as the LorviLio button or an item's Sysalio&lt;Type&gt; button opens it.</summary>
    Private Sub Open(ByVal page As Options.SelectedPanel)
        o = New Options
        ' The page is chosen before Show. DoEvents then lets the dialog's load and show handlers
        ' run before the test inspects any control.
        o.ShowNode(page)
        o.Show()
        Application.DoEvents()
    End Sub

    Private Function Box(ByVal name As String) As CheckBox
        Return Dialogs.Field(Of CheckBox)(o, name)
    End Function

    Private Function Combo(ByVal name As String) As ComboBox
        Return Dialogs.Field(Of ComboBox)(o, name)
    End Function

    Private Function Txt(ByVal name As String) As TextBox
        Return Dialogs.Field(Of TextBox)(o, name)
    End Function

    ''' <summary>Apply, as the user clicks it: only while a change has enabled it.</summary>
    Private Sub Apply()
        ' Button3 is the Apply button. A change has to enable it, so clicking a disabled Apply
        ' cannot pass unnoticed.
        Assert.True(Dialogs.Field(Of Button)(o, "Button3").Enabled, "Apply was not enabled by the change")
        Dialogs.Click(o, "Apply")
    End Sub

    ''' <summary>The numbers of the ticked boxes prefix1..prefixN, e.g. "2 3 4".</summary>
    Private Function Ticked(ByVal prefix As String, ByVal count As Integer) As String
        Dim s As New List(Of String)
        For i As Integer = 1 To count
            ' For example, if only boxes 2, 3 and 4 of four are ticked, the result is "2 3 4".
            ' With none ticked it is "".
            If Box(prefix & i).Checked Then s.Add(CStr(i))
        Next
        Return String.Join(" ", s)
    End Function

    <Fact>
    Public Sub ProductRegistrationPageShowsUserDetailsAndDaysLeftAndSavesEdits()
        reg.UserName = "Ann Lee" : reg.UserCompany = "Lee Ltd" : reg.UserMobile = "0123"
        ' The trial began 10 days ago, so 30 − 10 = 20 days remain.
        SetRegistryFriend("setProductTrialDate", Now.AddDays(-10))
        Open(Options.SelectedPanel.ProductRegistration)
        Assert.True(Dialogs.Field(Of Panel)(o, "GPRPanel1").Visible)
        Assert.Equal("Ann Lee|Lee Ltd|0123", Txt("GCITextBox1").Text & "|" & Txt("GCITextBox2").Text & "|" & Txt("GCITextbox3").Text)
        Assert.Equal("Product Registration: 20 Days Left", Dialogs.Field(Of Label)(o, "GCILabel8").Text)

        Txt("GCITextBox2").Text = "Lee Group"
        Dialogs.Click(o, "OK")
        ' OK saves the edit and hides the dialog.
        Assert.False(o.Visible)
        Assert.Equal("Lee Group", reg.UserCompany)

        ' A stored serial is shown in place of the days left.
        SetRegistryFriend("setProductSerial", "AB-12")
        Open(Options.SelectedPanel.ProductRegistration)
        Assert.Equal("Product Registration: AB-12", Dialogs.Field(Of Label)(o, "GCILabel8").Text)
    End Sub

    <Fact>
    Public Sub EmptyUserDetailIsRefusedWithItsMessageAndNothingIsSaved()
        reg.UserName = "Ann Lee" : reg.UserCompany = "Lee Ltd" : reg.UserMobile = "0123"
        Open(Options.SelectedPanel.ProductRegistration)
        Txt("GCITextBox1").Text = "Bob"
        Txt("GCITextbox3").Text = ""
        Dialogs.Answer(Dialogs.Press("OK"))
        ' The empty mobile is refused with a message box. Nothing is saved, not even the new name
        ' typed alongside it.
        Apply()
        Assert.Equal("User mobile number not set! | LorviLio Options", Dialogs.Last)
        Assert.Equal("Ann Lee", reg.UserName)
        Assert.Equal("0123", reg.UserMobile)

        ' OK is refused the same way: the dialog stays open with what was typed.
        Dialogs.Answer(Dialogs.Press("OK"))
        Dialogs.Click(o, "OK")
        Assert.True(o.Visible)
        Assert.Equal("Bob", Txt("GCITextBox1").Text)
    End Sub

    <Fact>
    Public Sub ConfigurationsAndPhonePagesShowAndSaveTheirSettings()
        reg.SplashScreenEnabled = False : reg.AlertScreenDismissEnabled = True : reg.AlertScreenDismissTime = 3
        ' MinToTray 0 under the Outlook preferences key leaves the tray box, box 4, unticked.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(TRAY_KEY).SetValue("MinToTray", 0)
        Open(Options.SelectedPanel.Configurations)
        ' Boxes 2 and 3 are ticked and box 1 is not, matching the splash screen being off. Box 3
        ' is the dismiss option, and time 3 appears as "10 min" in its list.
        Assert.Equal("2 3", Ticked("GPCheckBox", 4))
        Assert.Equal("10 min", Combo("GPComboBox1").Text)
        Assert.True(Combo("GPComboBox1").Enabled)
        Assert.False(Dialogs.Field(Of Button)(o, "Button3").Enabled)

        Box("GPCheckBox3").Checked = False
        ' Unticking the dismiss box disables its time list.
        Assert.False(Combo("GPComboBox1").Enabled)
        ' The answer is queued first, because ticking box 4 brings up the restart notice straight
        ' away.
        Dialogs.Answer(Dialogs.Press("OK"))
        Box("GPCheckBox4").Checked = True
        Assert.Equal("Requires Outlook to be restarted for this to take effect! | LorviLio", Dialogs.Last)
        Apply()
        Assert.False(reg.AlertScreenDismissEnabled)
        Assert.True(reg.AllowOutlookTray)
        Assert.False(reg.SplashScreenEnabled)

        ' ShowNode switches pages inside the open dialog. Apply saves PCheckBox1 as AutoBackupSMS,
        ' and OK then saves the later untick of PCheckBox3 as auto-send off.
        o.ShowNode(Options.SelectedPanel.Phone)
        Assert.Equal("3", Ticked("PCheckBox", 3))
        Box("PCheckBox1").Checked = True
        Apply()
        Box("PCheckBox3").Checked = False
        Dialogs.Click(o, "OK")
        Dim phone As New SysalioRegistryPhone
        Assert.True(phone.AutoBackupSMS)
        Assert.False(phone.AutoSendUnsentSMS)
    End Sub

    <Fact>
    Public Sub MailPresetTicksItsBoxesAndNotificationPageSavesItsTemplate()
        Dim mail As New SysalioRegistryMail
        Open(Options.SelectedPanel.Mail)
        Assert.Equal("Show only mail body", Combo("FMComboBox1").Text)
        Assert.Equal("3", Ticked("FMCheckBox", 11))
        ' Choosing the third preset ticks its own set of boxes, and Apply saves them (ShowTo on,
        ' ShowAttachments off).
        Combo("FMComboBox1").SelectedIndex = 2
        Assert.Equal("2 3 4 7 10 11", Ticked("FMCheckBox", 11))
        Apply()
        Assert.True(mail.ShowTo)
        Assert.False(mail.ShowAttachments)
        Box("FMCheckBox1").Checked = True
        ' Changing any box by hand switches the preset list to Custom.
        Assert.Equal("Custom", Combo("FMComboBox1").Text)

        o.ShowNode(Options.SelectedPanel.MailNotification)
        Assert.Equal(mail.NotificationMessage, Txt("FMNTextBox1").Text)
        Assert.True(Box("FMNCheckBox1").Checked)
        Assert.Equal(0, Combo("FMNComboBox1").SelectedIndex)
        Txt("FMNTextBox1").Text = "Sent %subject"
        ' The counter shows the template's length: "Sent %subject" is 13 characters.
        Assert.Equal("No of Chars: 13", Dialogs.Field(Of Label)(o, "FMNLabel6").Text)
        Box("FMNCheckBox1").Checked = False
        Combo("FMNComboBox1").SelectedIndex = 1
        ' After unticking the identifiers box and choosing mode 1, the template box is disabled.
        ' OK saves all three changes.
        Assert.False(Txt("FMNTextBox1").Enabled)
        Dialogs.Click(o, "OK")
        Assert.Equal(1, mail.NotificationMode)
        Assert.Equal("Sent %subject", mail.NotificationMessage)
        Assert.False(mail.NotificationIdentifiersEnabled)
    End Sub

    <Fact>
    Public Sub ContactsCalendarAndTasksPagesShowAndSaveTheirFields()
        Open(Options.SelectedPanel.Contacts)
        Assert.Equal("7 8 12", Ticked("FCOCheckBox", 14))
        Assert.Equal("Show default fields", Combo("FCOComboBox1").Text)
        Combo("FCOComboBox1").SelectedIndex = 1
        ' The second preset adds boxes 3 to 6 to the default 7, 8 and 12, and Apply saves
        ' ShowBusinessAddress.
        Assert.Equal("3 4 5 6 7 8 12", Ticked("FCOCheckBox", 14))
        Apply()
        Assert.True(New SysalioRegistryContacts().ShowBusinessAddress)
        ' Closing the dialog means the next Open builds a fresh one on its own page.
        o.Close()

        Open(Options.SelectedPanel.Calendar)
        Assert.Equal("1 3 4 5 6", Ticked("FCCheckBox", 6))
        ' Ticking box 2 leaves all six fields ticked, so the preset list changes to "Show all
        ' fields", and Apply saves ShowEnd.
        Box("FCCheckBox2").Checked = True
        Assert.Equal("Show all fields", Combo("FCComboBox1").Text)
        Apply()
        Assert.True(New SysalioRegistryCalendar().ShowEnd)
        o.Close()

        Open(Options.SelectedPanel.Tasks)
        Assert.Equal("1 2 4 5 8", Ticked("FTCheckBox", 8))
        Combo("FTComboBox1").SelectedIndex = 1
        Assert.Equal("1 2 3 4 5 6 7 8", Ticked("FTCheckBox", 8))
        Box("FTCheckBox1").Checked = False
        ' Unticking one box of the all-fields preset makes the list Custom. Apply saves ShowBody
        ' off and ShowStartDate on.
        Assert.Equal("Custom", Combo("FTComboBox1").Text)
        Apply()
        Dim tasks As New SysalioRegistryTasks
        Assert.False(tasks.ShowBody)
        Assert.True(tasks.ShowStartDate)
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutSaving()
        Open(Options.SelectedPanel.Tasks)
        Combo("FTComboBox1").SelectedIndex = 1
        ' Cancel hides the dialog and discards the preset change, so ShowStartDate keeps its
        ' default of False.
        Dialogs.Click(o, "Cancel")
        Assert.False(o.Visible)
        Assert.False(New SysalioRegistryTasks().ShowStartDate)
    End Sub
End Class

''' <summary>
''' These tests call SysalioRegistry directly, without Options. CheckCustomerInformation validates
''' serials through SysalioRegistration.CheckRegistration, which returns False for every serial.
''' </summary>
Public Class SysalioRegistryTests
    Implements IDisposable

    Private reg As New SysalioRegistry
    ''' <summary>
    ''' The registration dialogs shown during a test, kept so Dispose can dispose them.
    ''' </summary>
    Private shown As New List(Of Form)
    ''' <summary>
    ''' The product code handed to CheckCustomerInformation.
    ''' </summary>
    Private Const CODE As String = "LL-100"

    Public Sub New()
        ' There is no RegistryInitialise here, because the first test checks the first run itself.
        CleanRegistry()
    End Sub

    ''' <summary>CheckCustomerInformation leaves its dialog undisposed; Mono's finalizer would then dispose
    ''' the message boxes it owns against a dead form and end the run, so they are disposed here.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In shown
            ' Owned message boxes are disposed before their owner.
            For Each m As Form In f.OwnedForms
                m.Dispose()
            Next
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub FirstRunStampsTrialAndWritesEveryDefaultOnce()
        ' On this first run RegistryInitialise returns True. It stamps the trial date as now,
        ' stores the version it is given, and writes the defaults for every area.
        Assert.True(reg.RegistryInitialise(1.5))
        Assert.InRange(Now.Subtract(reg.ProductTrialDate).TotalMinutes, -1, 1)
        Assert.Equal(1.5, reg.ProductVersion)
        Assert.Equal("", reg.UserName)
        Assert.True(reg.AlertScreenEnabled)
        Assert.Equal(2, reg.AlertScreenDismissTime)
        Dim mail As New SysalioRegistryMail
        Assert.StartsWith("An email with subject ""%subject""", mail.NotificationMessage)
        Assert.True(mail.NotificationIdentifiersEnabled)
        Assert.True(mail.ShowBody)
        Assert.True(New SysalioRegistryContacts().ShowMobileTelephoneNumber)
        Assert.True(New SysalioRegistryCalendar().ShowLocation)
        Assert.True(New SysalioRegistryTasks().ShowDueDate)
        Assert.True(New SysalioRegistryPhone().AutoSendUnsentSMS)

        ' A later start finds the trial date and leaves the user's settings alone.
        SetRegistryFriend("setProductTrialDate", Now.AddDays(-5))
        reg.UserName = "Ann Lee"
        reg.RegistryInitialise(1.5)
        ' Five days after the stored date, the date is left alone on a later start, and so is the
        ' user name.
        Assert.Equal(5, CInt(Now.Subtract(reg.ProductTrialDate).TotalDays))
        Assert.Equal("Ann Lee", reg.UserName)
    End Sub

    <Fact>
    Public Sub AfterRegistryDeleteSettingsAreRebuiltAndTrialDateKept()
        reg.RegistryInitialise(1)
        SetRegistryFriend("setProductTrialDate", Now.AddDays(-12))
        Dim trial As Date = reg.ProductTrialDate
        reg.UserName = "Ann Lee"
        Dim phone As New SysalioRegistryPhone
        phone.AutoBackupSMS = True
        ' This deletes the settings key but not ProductDate, which is kept under the Outlook key.
        reg.RegistryDelete()
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SETTINGS_KEY))

        ' The rebuild keeps the trial date, stores the new version 2, and writes the defaults
        ' again. The phone instance created before the delete sees them, because it reads the
        ' registry each time.
        reg.RegistryInitialise(2)
        Assert.Equal(trial, reg.ProductTrialDate)
        Assert.Equal(2.0, reg.ProductVersion)
        Assert.Equal("", reg.UserName)
        Assert.False(phone.AutoBackupSMS)
        Assert.True(phone.AutoSendUnsentSMS)
    End Sub

    <Fact>
    Public Sub RegistryResetRestoresOnlyItsArea()
        reg.RegistryInitialise(1)
        Dim mail As New SysalioRegistryMail, contacts As New SysalioRegistryContacts, calendar As New SysalioRegistryCalendar
        Dim tasks As New SysalioRegistryTasks, phone As New SysalioRegistryPhone
        ' For each area, whether it still holds the change made below.
        Dim changed As New Dictionary(Of SysalioRegistry.ResetMode, Func(Of Boolean)) From {
            {SysalioRegistry.ResetMode.All, Function() reg.UserName = "Ann Lee"},
            {SysalioRegistry.ResetMode.SysalioMail, Function() mail.ShowTo},
            {SysalioRegistry.ResetMode.SysalioContacts, Function() contacts.ShowPagerNumber},
            {SysalioRegistry.ResetMode.SysalioCalendar, Function() calendar.ShowEnd},
            {SysalioRegistry.ResetMode.SysalioTasks, Function() tasks.ShowStartDate},
            {SysalioRegistry.ResetMode.SysalioPhone, Function() phone.AutoBackupSMS}}
        For Each mode As SysalioRegistry.ResetMode In changed.Keys
            reg.UserName = "Ann Lee" : mail.ShowTo = True : contacts.ShowPagerNumber = True
            calendar.ShowEnd = True : tasks.ShowStartDate = True : phone.AutoBackupSMS = True
            reg.RegistryReset(mode)
            For Each area As KeyValuePair(Of SysalioRegistry.ResetMode, Func(Of Boolean)) In changed
                ' All resets every area. Any other mode resets only its own area. For example,
                ' SysalioMail clears mail.ShowTo while contacts.ShowPagerNumber keeps its change.
                Dim kept As Boolean = mode <> SysalioRegistry.ResetMode.All AndAlso area.Key <> mode
                Assert.True(area.Value.Invoke() = kept, "Reset " & mode.ToString() & ": " & area.Key.ToString() & If(kept, " lost", " kept") & " its change")
            Next
        Next
    End Sub

    <Fact>
    Public Sub CheckCustomerInformationShowsRegistrationUntilAValidSerialAndHandsBackItsAnswer()
        reg.RegistryInitialise(1)
        ' Twenty-nine days into a 30-day trial leaves "1 Day Left".
        SetRegistryFriend("setProductTrialDate", Now.AddDays(-29))
        Dim daysLeft As String = Nothing
        ' A click that opens a message box is posted (BeginInvoke) from the dialog's answer, so that the
        ' UI timer, busy while it answers, is free to answer that message box too.
        Dialogs.Answer(Sub(f As Form)
                           shown.Add(f)
                           daysLeft = Dialogs.Field(Of Label)(f, "lblDaysLeft").Text
                           Dialogs.Field(Of TextBox)(f, "txtName").Text = "Ann Lee"
                           Dialogs.Field(Of TextBox)(f, "txtCompany").Text = "Lee Ltd"
                           Dialogs.Field(Of TextBox)(f, "txtMobile").Text = "0123"
                           Dialogs.Field(Of TextBox)(f, "txtSerial").Text = "1234-5678"
                           f.BeginInvoke(New MethodInvoker(Sub() Dialogs.Click(f, "OK")))
                       End Sub, Dialogs.Press("OK"))
        ' The invalid serial brings up a message box, answered OK. The dialog still returns OK and
        ' stores the details, but no serial is stored.
        Assert.Equal(DialogResult.OK, reg.CheckCustomerInformation(CODE))
        Assert.Equal("Product Registration: 1 Day Left", daysLeft)
        Assert.Equal({"LorviLio Product Registration", "Invalid serial number! | LorviLio Registration"}, Dialogs.Seen)
        Assert.Equal("Ann Lee", reg.UserName)
        Assert.Equal("0123", reg.UserMobile)
        Assert.Null(reg.ProductSerial)

        ' The details are stored but no valid serial is: the dialog comes again, filled, and Cancel is handed back.
        Dim filled As String = Nothing
        Dialogs.Answer(Sub(f As Form)
                           shown.Add(f)
                           filled = Dialogs.Field(Of TextBox)(f, "txtName").Text & "|" & Dialogs.Field(Of TextBox)(f, "txtCompany").Text
                           Dialogs.Click(f, "Cancel")
                       End Sub)
        ' Without a valid serial the dialog comes back filled with the stored details, and its
        ' Cancel is what CheckCustomerInformation returns.
        Assert.Equal(DialogResult.Cancel, reg.CheckCustomerInformation(CODE))
        Assert.Equal("Ann Lee|Lee Ltd", filled)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesToGoOnOnceTheThirtyTrialDaysHavePassed()
        reg.RegistryInitialise(1)
        reg.UserName = "Ann Lee" : reg.UserCompany = "Lee Ltd" : reg.UserMobile = "0123"
        ' Thirty days gone gives "0 Days Left". OK is then refused with the expiry message, and
        ' the dialog stays open until it is cancelled.
        SetRegistryFriend("setProductTrialDate", Now.AddDays(-30))
        Dim daysLeft As String = Nothing, stayed As Boolean
        Dialogs.Answer(Sub(f As Form)
                           shown.Add(f)
                           daysLeft = Dialogs.Field(Of Label)(f, "lblDaysLeft").Text
                           f.BeginInvoke(New MethodInvoker(Sub()
                                                               Dialogs.Click(f, "OK")
                                                               ' Still visible with DialogResult None is taken to
                                                               ' mean that OK did not close the dialog.
                                                               stayed = f.Visible AndAlso f.DialogResult = DialogResult.None
                                                               Dialogs.Click(f, "Cancel")
                                                           End Sub))
                       End Sub, Dialogs.Press("OK"))
        Assert.Equal(DialogResult.Cancel, reg.CheckCustomerInformation(CODE))
        Assert.Equal("Product Registration: 0 Days Left", daysLeft)
        Assert.Equal("Your trial period has expired! Please enter a valid serial number. | LorviLio Registration", Dialogs.Last)
        Assert.True(stayed)
    End Sub
End Class
