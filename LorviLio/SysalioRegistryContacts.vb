' Keeps fourteen yes/no display flags for contact details as named values in one per-user registry
' key, read and written through the properties below and reset together by contInit. Each accessor
' probes the key, calls basRegistry.buildTree when the probe returns Nothing, and then reopens the
' key into the shared basRegistry.key field before a single GetValue or SetValue. Because every
' access overwrites basRegistry.key, that field holds only the key opened by the latest accessor.
' Option Strict Off is what lets each getter return the Object from GetValue as a Boolean without
' an explicit conversion.
Option Strict Off
Option Explicit On

''' <summary>
''' Per-user display choices for contact details, kept as values under
''' HKEY_CURRENT_USER\Software\SysalioTelecom\LorviLio\Contacts. Every property follows the same
''' pattern. A new one needs the same existence check, read-only access for get, writable access for
''' set, and one value name shared by both.
''' </summary>
Public Class SysalioRegistryContacts

    ''' <summary>
    ''' A value name that is absent reads as False through the GetValue default, so on a fresh tree
    ''' every flag reads as off until contInit or a setter writes it.
    ''' </summary>
    Public Property ShowAnniversary() As Boolean
        Get
	        ' OpenSubKey with only a name opens read-only and returns Nothing when the path is
	        ' absent; that Nothing is the only thing that triggers buildTree, and the key returned
	        ' by the probe is not kept.
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        ' If the subkey still does not exist at this point, basRegistry.key becomes Nothing
	        ' and the next line raises a NullReferenceException instead of returning the default.
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' A stored string "True" comes back as an Object String and converts implicitly, as
	        ' CBool would, to True; a missing name gives the boxed default False unchanged.
	        Return basRegistry.key.GetValue("ShowAnniversary", False)
        End Get
        Set(ByVal Value As Boolean)
	        ' The setter repeats the existence check because it can run before any getter, as
	        ' contInit does on a fresh profile.
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        ' The second argument True asks for write access; a key opened read-only would make
	        ' SetValue throw UnauthorizedAccessException.
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        ' RegistryKey.SetValue has no Boolean-specific kind, so the value is saved as a REG_SZ
	        ' string, "True" or "False", which is the form the getter converts back.
	        basRegistry.key.SetValue("ShowAnniversary", Value)
        End Set
    End Property
    ''' <summary>
    ''' Same layout as ShowAnniversary; only the value name "ShowBirthday" differs, and it must be
    ''' spelled identically in get and set.
    ''' </summary>
    Public Property ShowBirthday() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' If this name ever differed from the one written by the setter, saved choices would
	        ' silently read back as the False default.
	        Return basRegistry.key.GetValue("ShowBirthday", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowBirthday", Value)
        End Set
    End Property
    ''' <summary>
    ''' Same layout as the other flags, stored under "ShowBusinessAddress".
    ''' </summary>
    Public Property ShowBusinessAddress() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' A value created outside this class as REG_DWORD comes back as an Integer; any
	        ' nonzero number converts to True and zero to False.
	        Return basRegistry.key.GetValue("ShowBusinessAddress", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        ' Writing an unchanged value just replaces the stored string; there is no comparison
	        ' with the current value first.
	        basRegistry.key.SetValue("ShowBusinessAddress", Value)
        End Set
    End Property
    Public Property ShowBusinessFaxNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' A stored string that is not a Boolean form, such as "yes", makes the implicit
	        ' conversion throw InvalidCastException.
	        Return basRegistry.key.GetValue("ShowBusinessFaxNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowBusinessFaxNumber", Value)
        End Set
    End Property
    Public Property ShowBusinessHomePage() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' Each read reopens the key, so a value changed elsewhere between two reads is seen by
	        ' the second one; nothing is cached in this class.
	        Return basRegistry.key.GetValue("ShowBusinessHomePage", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowBusinessHomePage", Value)
        End Set
    End Property
    Public Property ShowBusinessTelephoneNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' Registry value names are matched without regard to case, so
	        ' "showbusinesstelephonenumber" written elsewhere would be read here too.
	        Return basRegistry.key.GetValue("ShowBusinessTelephoneNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowBusinessTelephoneNumber", Value)
        End Set
    End Property
    Public Property ShowEmailAddress() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowEmailAddress", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        ' After this line basRegistry.key remains a writable key until the next accessor
	        ' replaces it, so other code using that field meanwhile sees this one.
	        basRegistry.key.SetValue("ShowEmailAddress", Value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True in contInit, unlike the fallback False used by this getter when the value
    ''' was never written.
    ''' </summary>
    Public Property ShowFullName() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowFullName", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowFullName", Value)
        End Set
    End Property
    Public Property ShowHomeAddress() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        ' Reading never creates the value name; only a setter or contInit does, so the
	        ' fallback applies until then.
	        Return basRegistry.key.GetValue("ShowHomeAddress", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowHomeAddress", Value)
        End Set
    End Property
    Public Property ShowHomeFaxNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowHomeFaxNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowHomeFaxNumber", Value)
        End Set
    End Property
    Public Property ShowHomeTelephoneNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowHomeTelephoneNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowHomeTelephoneNumber", Value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True in contInit, like ShowEmailAddress and ShowFullName.
    ''' </summary>
    Public Property ShowMobileTelephoneNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowMobileTelephoneNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowMobileTelephoneNumber", Value)
        End Set
    End Property
    ''' <summary>
    ''' Same layout as the other flags, stored under "ShowPagerNumber".
    ''' </summary>
    Public Property ShowPagerNumber() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowPagerNumber", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowPagerNumber", Value)
        End Set
    End Property
    ''' <summary>
    ''' Last of the fourteen flags; contInit sets it last too.
    ''' </summary>
    Public Property ShowPersonalHomePage() As Boolean
        Get
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", False)
	        Return basRegistry.key.GetValue("ShowPersonalHomePage", False)
        End Get
        Set(ByVal Value As Boolean)
	        If (System.Object.ReferenceEquals(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts"), Nothing)) Then
		        basRegistry.buildTree()
	        End If
	        basRegistry.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SysalioTelecom\LorviLio\Contacts", True)
	        basRegistry.key.SetValue("ShowPersonalHomePage", Value)
        End Set
    End Property

    ''' <summary>
    ''' Writes a default for all fourteen flags through the setters, so each assignment repeats the
    ''' existence check and overwrites whatever the user had saved; afterward every value name
    ''' exists and the GetValue fallback no longer applies.
    ''' </summary>
    Friend Sub contInit()

        ' Each line is an independent registry write, so their order does not matter; if one
        ' throws, the flags before it are already saved and those after it are not.
        ShowAnniversary = False
        ShowBirthday = False
        ShowBusinessAddress = False
        ShowBusinessFaxNumber = False
        ShowBusinessHomePage = False
        ShowBusinessTelephoneNumber = False
        ' Email address, full name and mobile number are the only three defaults set to True;
        ' without contInit the getters would report all three as False.
        ShowEmailAddress = True
        ShowFullName = True
        ShowHomeAddress = False
        ShowHomeFaxNumber = False
        ShowHomeTelephoneNumber = False
        ShowMobileTelephoneNumber = True
        ShowPagerNumber = False
        ' The last default written; after this call a getter on any of the fourteen flags reads a
        ' stored string rather than the fallback.
        ShowPersonalHomePage = False

    End Sub

End Class
