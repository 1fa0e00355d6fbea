' Reads and writes three per-user phone flags as named values under one HKEY_CURRENT_USER subkey.
' Each accessor tests whether the subkey opens, calls buildTree if not, reopens it into the
' externally declared key variable, then reads with a False fallback or writes. phoneInit stores a
' default for all three flags through the setters.
Imports Microsoft
Imports Microsoft.Win32
Imports cymevo.basRegistry

Public Class SysalioRegistryPhone

    ''' <summary>
    ''' Relative to HKEY_CURRENT_USER, so these flags are kept separately for each Windows user.
    ''' </summary>
    Private Const sPhoneKey As String = "Software\SysalioTelecom\LorviLio\Phone"

    Public Property AutoBackupSMS() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, False)
            ' The setter stores "True" or "False" as text, which CBool parses back; an absent
            ' value reads False.
            Return CBool(key.GetValue("AutoBackupSMS", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            ' Opened writable because SetValue needs write access to the key.
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, True)
            key.SetValue("AutoBackupSMS", Value)
        End Set
    End Property
    Public Property AutoBackupPhonebook() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, False)
            Return CBool(key.GetValue("AutoBackupPhonebook", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, True)
            key.SetValue("AutoBackupPhonebook", Value)
        End Set
    End Property
    Public Property AutoSendUnsentSMS() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, False)
            Return CBool(key.GetValue("AutoSendUnsentSMS", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sPhoneKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sPhoneKey, True)
            key.SetValue("AutoSendUnsentSMS", Value)
        End Set
    End Property

    ''' <summary>
    ''' Overwrites any saved values; only AutoSendUnsentSMS starts True.
    ''' </summary>
    Friend Sub phoneInit()
        AutoBackupSMS = False
        AutoBackupPhonebook = False
        AutoSendUnsentSMS = True
    End Sub

End Class
