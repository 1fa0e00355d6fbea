' Keeps the application's settings in the current user's registry. A module holds the key paths,
' the message templates and one shared RegistryKey field, and buildTree creates any of its keys
' that are missing. SysalioRegistry and SysalioRegistryCalendar expose each setting as a property:
' most accessors check that the key exists (calling buildTree if not), reopen it into the shared
' field (read-only for Get, writable for Set), then read with a fallback value or write.
' RegistryInitialise uses the stored trial date to detect a first run and then calls
' RegistryReset, which runs the init routines that write default values. CheckCustomerInformation
' shows a registration form when a user detail is empty or the serial check fails.
Imports System.Windows.Forms

'<FUNCTION NAME="basRegistry">
Module basRegistry
    ''' <summary>
    ''' Holds whichever key was opened last. Every accessor reassigns it just before reading or
    ''' writing, so no caller should rely on its value between calls.
    ''' </summary>
    Friend key As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Root key under HKEY_CURRENT_USER. PHONE, MAIL, CONTACTS, CALENDAR and TASKS are subkeys of
    ''' it, so RegistryDelete, which removes this tree, removes them too.
    ''' </summary>
    Friend Const APP As String = "Software\SysalioTelecom\LorviLio"
    ''' <summary>
    ''' The trial date lives under this path, outside APP. RegistryDelete therefore leaves it in
    ''' place, and a later RegistryInitialise still finds the earlier date instead of treating the
    ''' run as a first run.
    ''' </summary>
    Friend Const TRIAL As String = "Software\Microsoft\Office\10.0\Outlook\Options\General"
    ''' <summary>
    ''' Only AllowOutlookTray uses this path. buildTree does not create it, so that property reads a
    ''' missing key as off and ignores writes to it.
    ''' </summary>
    Friend Const MIN As String = "Software\Microsoft\Office\10.0\Outlook\Preferences"
    Friend Const PHONE As String = "Software\SysalioTelecom\LorviLio\Phone"
    Friend Const MAIL As String = "Software\SysalioTelecom\LorviLio\Mail"
    Friend Const CONTACTS As String = "Software\SysalioTelecom\LorviLio\Contacts"
    Friend Const CALENDAR As String = "Software\SysalioTelecom\LorviLio\Calendar"
    Friend Const TASKS As String = "Software\SysalioTelecom\LorviLio\Tasks"
    Friend Const MAILALERT_MSG As String = ""
    ''' <summary>
    ''' The placeholders %subject, %email, %name, %coy and %today are plain text here; no code in
    ''' this module substitutes them.
    ''' </summary>
    Friend Const MAILNOTIFY_MSG As String = "An email with subject ""%subject"" has just been sent to your ""%email"" account!" & _
            vbNewLine & _
            vbNewLine & _
            "Regards," & _
            vbNewLine & _
            "%name, %coy" & _
            vbNewLine & _
            "%today"
    ''' <summary>
    ''' The alert texts are fixed. The calendar and task notification texts below carry a %name
    ''' placeholder.
    ''' </summary>
    Friend Const CALNALERT_MSG As String = "An appointment is due!"
    Friend Const CALNNOTIFY_MSG As String = "A calendar entry has just been created by %name"
    Friend Const TASKALERT_MSG As String = "A task is due!"
    Friend Const TASKNOTIFY_MSG As String = "A task entry has just been created by %name"

    '<FUNCTION NAME="buildTree">
    Friend Sub buildTree()
        'This function creates the windows registry key tree
        '************************************************************************************************
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP)
        ' OpenSubKey returns Nothing when the path is absent, and only then is CreateSubKey
        ' called, so values under a key that already exists are never touched. CreateSubKey also
        ' creates any missing parent keys on the way.
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(APP)
        ' TRIAL is created here too, so ProductTrialDate can open it after buildTree even on a
        ' fresh profile.
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL)
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(TRIAL)
        ' The five area subkeys sit under APP, which already exists at this point.
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(PHONE)
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(PHONE)
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MAIL)
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(MAIL)
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CONTACTS)
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CONTACTS)
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR)
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CALENDAR)
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS)
        ' After the last pair, key refers to TASKS rather than APP. This is why every accessor
        ' reopens its own key after calling buildTree.
        If key Is Nothing Then key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(TASKS)
    End Sub
    '</FUNCTION NAME="buildTree">

End Module
'</FUNCTION NAME="basRegistry">



'<CLASS NAME="SysalioRegistry">
Public Class SysalioRegistry

    '<CLASSPROPERTY NAME="ProductVersion">
    Public Property [ProductVersion]() As Double
        Get
            ' If APP is missing, the whole tree is rebuilt first so that the OpenSubKey below
            ' returns a key. The version falls back to 1.0 when it has never been written.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            ' LorviLio.key and key name the same module field, so the key opened here is the one
            ' read on the next line.
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' SetValue stores a Double as its string form, so this Get converts that text back to
            ' Double on return.
            Return key.GetValue("ProductVersion", 1.0)
        End Get
        Set(ByVal myVersion As Double)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            ' A writable open (True) is needed because SetValue on a read-only key throws.
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("ProductVersion", myVersion)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ProductVersion">

    '<CLASSPROPERTY NAME="ProductSerial">
    Public ReadOnly Property [ProductSerial]() As String
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Returns Nothing when no serial was stored. CheckCustomerInformation removes the
            ' hyphens from this value before checking it.
            Return key.GetValue("ProductSerial", Nothing)
        End Get
    End Property
    '</CLASSPROPERTY NAME="ProductSerial">

    '<HIDDENCLASSPROPERTY NAME="setProductSerial">
    Friend WriteOnly Property setProductSerial() As String
        Set(ByVal mySerial As String)
            ' This setter is Friend and write-only, so code outside the assembly can read the
            ' serial through ProductSerial but cannot change it.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("ProductSerial", mySerial)
        End Set
    End Property
    '</HIDDENCLASSPROPERTY NAME="setProductSerial">

    '<CLASSPROPERTY NAME="ProductTrialDate">
    Public ReadOnly Property [ProductTrialDate]() As Date
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL) Is Nothing Then buildTree()
            ' Opens TRIAL, not APP, so the trial date survives RegistryDelete.
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL, False)
            ' When no date is stored, Nothing converts to the Date default (midnight, 1 January of
            ' year 1), and RegistryInitialise compares against exactly that value. A stored date
            ' comes back as text and is converted to Date; if that conversion throws,
            ' RegistryInitialise's Catch also treats the run as a first run.
            Return key.GetValue("ProductDate", Nothing)
        End Get
    End Property
    '</CLASSPROPERTY NAME="ProductTrialDate">

    '<HIDDENCLASSSPROPERTY NAME="setProductTrialDate">
    Friend WriteOnly Property setProductTrialDate() As Date
        Set(ByVal myDate As Date)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TRIAL, True)
            ' Called from RegistryInitialise with Now() only when no usable date was found, so
            ' later runs keep the first date.
            LorviLio.key.SetValue("ProductDate", myDate)
        End Set
    End Property
    '</HIDDENCLASSSPROPERTY NAME="setProductTrialDate">

    '<CLASSPROPERTY NAME="UserName">
    Public Property [UserName]() As String
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Returns Nothing when missing. Len of Nothing is 0, so CheckCustomerInformation
            ' treats a missing name the same as an empty one.
            Return key.GetValue("UserName", Nothing)
        End Get
        Set(ByVal myUserName As String)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            ' regInit writes an empty string here rather than deleting the value, so after a reset
            ' the value exists but has length 0.
            LorviLio.key.SetValue("UserName", myUserName)
        End Set
    End Property
    '</CLASSPROPERTY NAME="UserName">

    '<CLASSPROPERTY NAME="UserCompany">
    Public Property [UserCompany]() As String
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Same fallback as UserName: missing reads as Nothing, which the registration check
            ' counts as empty.
            Return key.GetValue("UserCompany", Nothing)
        End Get
        Set(ByVal myUserCompany As String)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("UserCompany", myUserCompany)
        End Set
    End Property
    '</CLASSPROPERTY NAME="UserCompany">

    '<CLASSPROPERTY NAME="UserMobile">
    Public Property [UserMobile]() As String
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Checked like UserName and UserCompany; any one of the three being empty triggers the
            ' registration form.
            Return key.GetValue("UserMobile", Nothing)
        End Get
        Set(ByVal myUserMobile As String)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("UserMobile", myUserMobile)
        End Set
    End Property
    '</CLASSPROPERTY NAME="UserMobile">

    '<CLASSPROPERTY NAME="SplashScreenEnabled">
    Public Property [SplashScreenEnabled]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Falls back to True when never written, while the two alert flags below fall back to
            ' False.
            Return key.GetValue("SplashScreenEnabled", True)
        End Get
        Set(ByVal myState As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("SplashScreenEnabled", myState)
        End Set
    End Property
    '</CLASSPROPERTY NAME="SplashScreenEnabled">

    '<CLASSPROPERTY NAME="AlertScreenEnabled">
    Public Property [AlertScreenEnabled]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Falls back to False, but regInit writes True, so the state after a reset differs
            ' from a never-written key.
            Return key.GetValue("AlertScreenEnabled", False)
        End Get
        Set(ByVal myState As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("AlertScreenEnabled", myState)
        End Set
    End Property
    '</CLASSPROPERTY NAME="AlertScreenEnabled">

    '<CLASSPROPERTY NAME="AlertScreenDismissEnabled">
    Public Property [AlertScreenDismissEnabled]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' A stored Boolean comes back as the text True or False and is converted back on
            ' return.
            Return key.GetValue("AlertScreenDismissEnabled", False)
        End Get
        Set(ByVal myDismissState As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            LorviLio.key.SetValue("AlertScreenDismissEnabled", myDismissState)
        End Set
    End Property
    '</CLASSPROPERTY NAME="AlertScreenDismissEnabled">

    '<CLASSPROPERTY NAME="AlertScreenDismissTime">
    Public Property [AlertScreenDismissTime]() As Integer
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, False)
            ' Falls back to 0 when missing, while regInit stores 2.
            Return key.GetValue("AlertScreenDismissTime", 0)
        End Get
        Set(ByVal myDismissTime As Integer)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP, True)
            ' An Integer is written as a DWORD value, so it reads back as an integer with no text
            ' conversion.
            LorviLio.key.SetValue("AlertScreenDismissTime", myDismissTime)
        End Set
    End Property
    '</CLASSPROPERTY NAME="AlertScreenDismissTime">

    '<CLASSPROPERTY NAME="AllowOutlookTray">
    Public Property [AllowOutlookTray]() As Boolean
        Get
            ' Unlike the other accessors this one never calls buildTree. A missing MIN key reports
            ' False rather than being created.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MIN, False) Is Nothing Then
                Return False
            End If

            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MIN, False)
            ' CInt accepts both a DWORD 1 and the string "1", so either counts as on. Any other
            ' number, such as 2, reads as off.
            If CInt(key.GetValue("MinToTray", 0)) = 1 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' With MIN missing the setter does nothing, so setting True and then reading back
            ' still gives False.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MIN, False) Is Nothing Then Exit Property

            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MIN, True)
            If value Then
                ' Writes the Integer 1 or 0 as a DWORD, matching the = 1 test in the getter.
                key.SetValue("MinToTray", 1)
            Else
                key.SetValue("MinToTray", 0)
            End If
        End Set
    End Property
    '</CLASSPROPERTY NAME="AllowOutlookTray">


    '<FUNCTION NAME="regInit">
    Friend Sub regInit()
        ' Writes defaults through the setters, each of which rebuilds the tree if APP is gone.
        ' ProductVersion, the serial and the trial date are left as they are.
        Me.UserName = ""
        Me.UserCompany = ""
        Me.UserMobile = ""
        Me.SplashScreenEnabled = True
        Me.AlertScreenEnabled = True
        Me.AlertScreenDismissEnabled = False
        Me.AlertScreenDismissTime = 2
    End Sub
    '</FUNCTION NAME="regInit">

    '<FUNCTION NAME="RegistryInitialise">
    Public Function RegistryInitialise(ByVal Version As Double) As Boolean
        'Check for product installation
        '**********************************************************************************************************
        Try
            ' A Date cannot hold Nothing, so CType(Nothing, Date) is the Date default. It matches
            ' what the getter returns for a missing value; any real stored date skips this block.
            If Me.ProductTrialDate = CType(Nothing, Date) Then
                ' The date is written before the reset, so the trial start is the time of the
                ' first run.
                Me.setProductTrialDate = Now()
                Me.RegistryReset(ResetMode.All)
                Me.ProductVersion = Version
            End If

        Catch
            ' Reached when reading or converting the stored date throws. The date is then replaced
            ' with now and all defaults are rewritten, exactly as on a first run.
            Me.setProductTrialDate = Now()
            Me.RegistryReset(ResetMode.All)
            Me.ProductVersion = Version
        End Try

        ' Covers a missing APP key while a valid trial date remains, for example after
        ' RegistryDelete. Defaults and version are rewritten, but the trial date is kept.
        If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(APP) Is Nothing Then
            Me.RegistryReset(ResetMode.All)
            Me.ProductVersion = Version
        End If
        ' There is no False return; the function returns True on every path that finishes.
        Return True
    End Function
    '</FUNCTION NAME="RegistryIntitialise">

    '<FUNCTION NAME="RegistryDelete">
    Public Sub RegistryDelete()
        'This function deletes the application key
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(APP)
    End Sub
    '</FUNCTION NAME="RegistryDelete">

    '<ENUM NAME="ResetMode">
    Public Enum ResetMode
        ''' <summary>
        ''' Only All wraps each init in its own Try in RegistryReset. Each other member runs a
        ''' single area's init without one.
        ''' </summary>
        All = 0
        SysalioMail = 1
        SysalioContacts = 2
        SysalioCalendar = 3
        SysalioTasks = 4
        SysalioPhone = 5
    End Enum
    '</ENUM NAME="ResetMode">

    '<FUNCTION NAME="RegistryReset">
    Public Sub RegistryReset(ByVal Reset As ResetMode)
        'This function resets the application registry entries
        '*********************************************************************************************************************
        Dim regMail As SysalioRegistryMail
        Dim regContact As SysalioRegistryContacts
        Dim regCalendar As SysalioRegistryCalendar
        Dim regTasks As SysalioRegistryTasks
        Dim regPhone As SysalioRegistryPhone

        ' With All, each step has an empty Catch, so one failing area neither stops the others nor
        ' raises an error to the caller. A single-area mode has no Try, so its exception
        ' propagates.
        Select Case Reset
            Case ResetMode.All

                ' regInit runs first and writes the main settings under APP.
                Try : regInit() : Catch : End Try
                ' Each area object is created, its init is called, and the reference is dropped
                ' straight away; nothing from it is kept.
                Try : regMail = New SysalioRegistryMail() : regMail.mailInit() : regMail = Nothing : Catch : End Try
                Try : regContact = New SysalioRegistryContacts() : regContact.contInit() : regContact = Nothing : Catch : End Try
                Try : regCalendar = New SysalioRegistryCalendar() : regCalendar.calnInit() : regCalendar = Nothing : Catch : End Try
                Try : regTasks = New SysalioRegistryTasks() : regTasks.taskInit() : regTasks = Nothing : Catch : End Try
                Try : regPhone = New SysalioRegistryPhone() : regPhone.phoneInit() : regPhone = Nothing : Catch : End Try

            Case ResetMode.SysalioMail
                ' Not wrapped in a Try, so an error from mailInit reaches the caller.
                regMail = New SysalioRegistryMail() : regMail.mailInit() : regMail = Nothing

            Case ResetMode.SysalioContacts
                regContact = New SysalioRegistryContacts() : regContact.contInit() : regContact = Nothing

            Case ResetMode.SysalioCalendar
                regCalendar = New SysalioRegistryCalendar() : regCalendar.calnInit() : regCalendar = Nothing

            Case ResetMode.SysalioTasks
                regTasks = New SysalioRegistryTasks() : regTasks.taskInit() : regTasks = Nothing

            Case ResetMode.SysalioPhone
                regPhone = New SysalioRegistryPhone() : regPhone.phoneInit() : regPhone = Nothing

        End Select
    End Sub
    '</FUNCTION NAME="RegistryReset">

    '<FUNCTION NAME="CheckCustomerInformation">
    Public Function CheckCustomerInformation(ByVal ProductCode As String) As DialogResult
        'This function check to see if the customer information
        'is available and correct. If not Then the ProductRegistration
        ' form will be displayed for data capture
        '******************************************************************************************************************************************
        Dim frmProdReg As ProductRegistration
        Dim mresult As DialogResult
        ' Created before the test because the serial check is part of the condition.
        Dim objSysalioReg As SysalioRegistration = New SysalioRegistration

        ' Or, unlike OrElse, evaluates every operand, so CheckRegistration runs even when a user
        ' field is already empty. The serial's hyphens are removed before the check: "AB-CD-EF" is
        ' passed as "ABCDEF".
        If Len(UserName) = 0 _
                Or Len(UserCompany) = 0 _
                Or Len(UserMobile) = 0 _
                Or objSysalioReg.CheckRegistration(Join(Split(ProductSerial, "-"), ""), ProductCode) = False Then
            frmProdReg = New ProductRegistration(ProductCode)
            ' The dialog result is returned as is, so a Cancel on the form reaches the caller.
            ' Nothing is checked again after the form closes.
            mresult = frmProdReg.ShowDialog()
            frmProdReg = Nothing
            objSysalioReg = Nothing
            Return mresult
        End If
        objSysalioReg = Nothing
        ' Here OK means all three details were present and the serial passed, with no form shown.
        Return DialogResult.OK
    End Function
    '</FUNCTION NAME="CheckCustomerInformation">

End Class
'</CLASS NAME="SysalioRegistry">



'<CLASS NAME="SysalioRegistryCalendar">
Public Class SysalioRegistryCalendar

    '<CLASSPROPERTY NAME="NotificationMessage">
    Public Property [NotificationMessage]() As String
        Get
            ' Same pattern as SysalioRegistry but on the CALENDAR subkey. buildTree rebuilds the
            ' whole tree, not only this key.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            ' Nothing when never written. calnInit does not set the message texts, so they stay
            ' absent after a reset.
            Return key.GetValue("NotificationMessage", Nothing)
        End Get
        Set(ByVal value As String)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("NotificationMessage", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="NotificationMessage">

    '<CLASSPROPERTY NAME="NotificationIdentifiersEnabled">
    Public Property [NotificationIdentifiersEnabled]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            ' The fallback Nothing converts to False for the Boolean return, so an unwritten flag
            ' reads as off.
            Return key.GetValue("NotificationIdentifiersEnabled", Nothing)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("NotificationIdentifiersEnabled", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="NotificationIdentifiersEnabled">

    '<CLASSPROPERTY NAME="AlertMode">
    Public Property [AlertMode]() As Integer
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            ' Falls back to 0. calnInit does not write it, so after a reset it keeps its earlier
            ' value or stays missing.
            Return key.GetValue("AlertMode", 0)
        End Get
        Set(ByVal value As Integer)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("AlertMode", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="AlertMode">

    '<CLASSPROPERTY NAME="AlertMessage">
    Public Property [AlertMessage]() As String
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            Return key.GetValue("AlertMessage", Nothing)
        End Get
        Set(ByVal value As String)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("AlertMessage", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="AlertMessage">

    '<CLASSPROPERTY NAME="ShowBody">
    Public Property [ShowBody]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            ' Reads False when unset, but calnInit writes True, so a reset turns it on.
            Return key.GetValue("ShowBody", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowBody", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowBody">

    '<CLASSPROPERTY NAME="ShowEnd">
    Public Property [ShowEnd]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            ' ShowEnd is the one display flag that calnInit sets to False.
            Return key.GetValue("ShowEnd", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowEnd", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowEnd">

    '<CLASSPROPERTY NAME="ShowImportance">
    Public Property [ShowImportance]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            Return key.GetValue("ShowImportance", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowImportance", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowImportance">

    '<CLASSPROPERTY NAME="ShowLocation">
    Public Property [ShowLocation]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            Return key.GetValue("ShowLocation", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowLocation", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowLocation">

    '<CLASSPROPERTY NAME="ShowStart">
    Public Property [ShowStart]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            Return key.GetValue("ShowStart", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowStart", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowStart">

    '<CLASSPROPERTY NAME="ShowSubject">
    Public Property [ShowSubject]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, False)
            Return key.GetValue("ShowSubject", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CALENDAR, True)
            LorviLio.key.SetValue("ShowSubject", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowSubject">

    '<FUNCTION NAME="calnInit">
    Friend Sub calnInit()
        ' The names differ from the properties only in case, and Visual Basic ignores case, so
        ' these lines call the setters above. Only the six Show flags are written.
        Me.showBody = True
        Me.showEnd = False
        Me.showImportance = True
        Me.showLocation = True
        Me.showStart = True
        Me.showSubject = True
    End Sub
    '</FUNCTION NAME="calnInit">

End Class
'</CLASS NAME="SysalioRegistryCalendar">
