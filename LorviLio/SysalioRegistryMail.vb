' Reads and writes per-user mail settings stored as named values under one subkey of
' HKEY_CURRENT_USER, each property mapping to a single value name. Every getter and setter takes
' the same path: test whether the subkey opens, call buildTree if it does not, reopen the subkey
' into the key variable (read-only or writable), then call GetValue with a fallback or SetValue.
' The key variable is not declared in this class, so every accessor overwrites whatever it last
' held. mailInit writes defaults for the notification and column settings through those same
' setters, so it also builds the subkey when needed.
Option Strict On
Option Explicit On 

Imports Microsoft
Imports Microsoft.Win32
Imports cymevo.basRegistry

Public Class SysalioRegistryMail

    ''' <summary>
    ''' Relative to HKEY_CURRENT_USER, so all values below are kept separately for each Windows
    ''' user.
    ''' </summary>
    Private Const sMailKey As String = "Software\SysalioTelecom\LorviLio\Mail"

#Region "Mail Notifications"

    'Properties
    Public Property NotificationMode() As Integer
        Get
            ' The key opened here serves only the Nothing test; the subkey is opened again two
            ' lines down, so the getter depends on buildTree leaving the subkey in place,
            ' otherwise that reopened key is Nothing and GetValue fails.
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            ' Opened with writable False, which is enough for GetValue.
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' GetValue returns Object, so Option Strict On requires the explicit CInt; a missing
            ' value yields the fallback 0, while a stored DWORD such as 2 comes back as the
            ' Integer 2.
            Return CInt(key.GetValue("NotificationMode", 0))
        End Get
        Set(ByVal Value As Integer)
            ' The setter repeats the existence test so that a first-ever write builds the tree
            ' instead of opening a missing subkey.
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            ' Writable True is required here, since SetValue on a key opened read-only throws
            ' UnauthorizedAccessException.
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            ' An Integer is stored as a REG_DWORD, which is why the getter can convert it back
            ' with CInt without parsing text.
            key.SetValue("NotificationMode", Value)
        End Set
    End Property

    ''' <summary>
    ''' Holds free text containing tokens such as %subject; this class stores and returns it
    ''' verbatim and does no substitution.
    ''' </summary>
    Public Property NotificationMessage() As String
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' The fallback is Nothing rather than a default message, so text is present only after
            ' the setter or mailInit has written it.
            Return CStr(key.GetValue("NotificationMessage", Nothing))
        End Get
        Set(ByVal Value As String)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("NotificationMessage", Value)
        End Set
    End Property

    Public Property NotificationIdentifiersEnabled() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' SetValue stores a Boolean as the string "True" or "False", and CBool parses that
            ' text back; a value that was never written turns the fallback Nothing into False.
            Return CBool(key.GetValue("NotificationIdentifiersEnabled", Nothing))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            ' For example, assigning True leaves the registry string "True" under
            ' NotificationIdentifiersEnabled, not the number 1.
            key.SetValue("NotificationIdentifiersEnabled", Value)
        End Set
    End Property

#End Region

#Region "Mail Alerts"

    'Properties
    Public Property AlertMode() As Integer
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            ' mailInit does not write AlertMode, so until this setter runs the getter returns the
            ' fallback 0.
            Return CInt(key.GetValue("AlertMode", 0))
        End Get
        Set(ByVal Value As Integer)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("AlertMode", Value)
        End Set
    End Property

    'AlertByKeywords
    Public Property AlertByKeywordsEnabled() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            ' None of the three alert flags is written by mailInit, so each reads False until its
            ' setter is called.
            Return CBool(key.GetValue("AlertByKeywordsEnabled", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("AlertByKeywordsEnabled", Value)
        End Set
    End Property

    'AlertByImportance
    Public Property AlertByImportanceEnabled() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            Return CBool(key.GetValue("AlertByImportanceEnabled", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("AlertByImportanceEnabled", Value)
        End Set
    End Property

    'AlertByReadReceipt
    Public Property AlertByReadReceiptEnabled() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            Return CBool(key.GetValue("AlertByReadReceiptEnabled", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("AlertByReadReceiptEnabled", Value)
        End Set
    End Property

    Public Sub AlertAddKeyword(ByVal s As String)
    End Sub

    Public Sub AlertDeleteKeyword(ByVal s As String)
    End Sub

    Public Function AlertRetrieveAllKeywords() As String()
        Return Nothing
    End Function


#End Region

#Region "Columns in the UI"

    ''' <summary>
    ''' Each Show property reads or writes one value whose name matches the property; changing the
    ''' quoted name leaves previously saved values under the old name, where nothing reads them.
    ''' </summary>
    Public Property ShowAttachments() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' Fallback False means a column whose value is absent reads as hidden.
            Return CBool(key.GetValue("ShowAttachments", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            ' For example, ShowAttachments = True stores the text "True" under the value name
            ' ShowAttachments.
            key.SetValue("ShowAttachments", Value)
        End Set
    End Property

    Public Property ShowBCC() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowBCC", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowBCC", Value)
        End Set
    End Property


    Public Property ShowBody() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' After mailInit, ShowBody is the only column value stored as True.
            Return CBool(key.GetValue("ShowBody", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowBody", Value)
        End Set
    End Property


    Public Property ShowCC() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowCC", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowCC", Value)
        End Set
    End Property


    Public Property ShowDateReceived() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowDateReceived", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowDateReceived", Value)
        End Set
    End Property


    Public Property ShowFlagStatus() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowFlagStatus", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowFlagStatus", Value)
        End Set
    End Property


    Public Property ShowFrom() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowFrom", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowFrom", Value)
        End Set
    End Property


    Public Property ShowImportance() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowImportance", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowImportance", Value)
        End Set
    End Property


    Public Property ShowReadReceipt() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowReadReceipt", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowReadReceipt", Value)
        End Set
    End Property


    Public Property ShowSubject() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            Return CBool(key.GetValue("ShowSubject", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowSubject", Value)
        End Set
    End Property


    Public Property ShowTo() As Boolean
        Get
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, False)
            ' Like the other columns, a missing ShowTo value reads as False through the fallback.
            Return CBool(key.GetValue("ShowTo", False))
        End Get
        Set(ByVal Value As Boolean)
            If Registry.CurrentUser.OpenSubKey(sMailKey) Is Nothing Then
                buildTree()
            End If
            key = Registry.CurrentUser.OpenSubKey(sMailKey, True)
            key.SetValue("ShowTo", Value)
        End Set
    End Property

#End Region


    'Initialize the HKCU data

    Friend Sub mailInit()
        ' Each assignment goes through its property setter, so each one repeats the existence
        ' test, reopens the subkey writable and replaces any value the user had saved.
        NotificationMode = 0
        ' Doubled quotes put literal quotation marks around %subject and %email, and the doubled
        ' vbCrLf leaves a blank line before the closing lines; the % tokens are written unchanged.
        NotificationMessage = "An email with subject ""%subject"" has just been sent to your ""%email"" account!" & _
            vbCrLf & vbCrLf & "Regards," & _
            vbCrLf & "%name, %coy" & _
            vbCrLf & "%today"
        ' Stored as the string "True", which the getter parses back with CBool.
        NotificationIdentifiersEnabled = True
        ShowAttachments = False
        ShowBCC = False
        ' The one column that starts visible; every other column below starts hidden.
        ShowBody = True
        ShowCC = False
        ShowDateReceived = False
        ShowFlagStatus = False
        ShowFrom = False
        ShowImportance = False
        ShowReadReceipt = False
        ShowSubject = False
        ShowTo = False
    End Sub


End Class
