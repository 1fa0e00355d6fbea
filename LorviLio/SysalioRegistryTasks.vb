'<CLASS NAME="SysalioRegistryTasks">
Public Class SysalioRegistryTasks

    '<CLASSPROPERTY NAME="ShowBody">
    Public Property [ShowBody]() As Boolean
        Get
            ' OpenSubKey returns Nothing when the TASKS subkey is missing under the current user's
            ' hive, so buildTree runs only then; every getter and setter in this class repeats
            ' this check.
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            ' LorviLio.key is shared with the rest of the program and is replaced on each access;
            ' this getter opens it read-only, which is enough for GetValue.
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            ' When the value is absent, GetValue returns the default False, so every flag reads as
            ' off until taskInit or a setter writes it.
            Return key.GetValue("ShowBody", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            ' The setter reopens the key with writable True, because SetValue on a key opened
            ' read-only throws UnauthorizedAccessException.
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            ' RegistryKey.SetValue stores a Boolean as its string form, "True" or "False", and the
            ' getters convert that string back into a Boolean on return.
            LorviLio.key.SetValue("ShowBody", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowBody">

    '<CLASSPROPERTY NAME="ShowComplete">
    Public Property [ShowComplete]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            ' The value name here must match the one in the setter below; a getter and setter that
            ' disagreed would read a value nothing writes, which always gives False.
            Return key.GetValue("ShowComplete", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowComplete", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowComplete">

    '<CLASSPROPERTY NAME="ShowDateCompleted">
    Public Property [ShowDateCompleted]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            Return key.GetValue("ShowDateCompleted", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowDateCompleted", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowDateCompleted">

    '<CLASSPROPERTY NAME="ShowDueDate">
    Public Property [ShowDueDate]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            ' Reading never writes, so a missing value stays missing and keeps reading as False on
            ' each call.
            Return key.GetValue("ShowDueDate", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowDueDate", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowDueDate">

    '<CLASSPROPERTY NAME="ShowImportance">
    Public Property [ShowImportance]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            Return key.GetValue("ShowImportance", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowImportance", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowImportance">

    '<CLASSPROPERTY NAME="ShowPercentComplete">
    Public Property [ShowPercentComplete]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            ' Each access opens the subkey anew rather than holding one key, so a change made to
            ' the registry between calls is seen on the next read.
            Return key.GetValue("ShowPercentComplete", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowPercentComplete", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowPercentComplete">

    '<CLASSPROPERTY NAME="ShowStartDate">
    Public Property [ShowStartDate]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            ' Start date, like date completed and percent complete, reads as False both before any
            ' write and after taskInit, so only an explicit set turns it on.
            Return key.GetValue("ShowStartDate", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowStartDate", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowStartDate">

    '<CLASSPROPERTY NAME="ShowSubject">
    Public Property [ShowSubject]() As Boolean
        Get
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, False)
            Return key.GetValue("ShowSubject", False)
        End Get
        Set(ByVal value As Boolean)
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS) Is Nothing Then buildTree()
            LorviLio.key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(TASKS, True)
            LorviLio.key.SetValue("ShowSubject", value)
        End Set
    End Property
    '</CLASSPROPERTY NAME="ShowSubject">

    '<FUNCTION NAME="taskInit">
    Friend Sub taskInit()
        ' Only the display flags are reset, to the Tasks page's "Show default fields" preset:
        ' date completed, percent complete and start date off, the rest on.
        Me.ShowBody = True
        ' Each assignment goes through its property setter, so each one reopens the subkey,
        ' repeats the missing-subkey check and replaces LorviLio.key.
        Me.ShowComplete = True
        Me.ShowDateCompleted = False
        Me.ShowDueDate = True
        Me.ShowImportance = True
        Me.ShowPercentComplete = False
        Me.ShowStartDate = False
        ' After this last call, LorviLio.key is left holding the writable TASKS key opened by the
        ' ShowSubject setter.
        Me.ShowSubject = True
    End Sub
    '</FUNCTION NAME="taskInit">

End Class
'</CLASS NAME="SysalioRegistryTasks">
