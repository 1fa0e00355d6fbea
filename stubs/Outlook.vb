' Stand-in for Microsoft Outlook's object model (Microsoft.Office.Interop.Outlook): an in-memory
' Outlook with one store (Inbox, Outbox, Sent Items, Deleted Items, Drafts, Contacts, Calendar and
' Tasks under one root), its items, the explorer with its command bars and Outlook-bar shortcuts,
' the inspectors that Display opens, and the COM add-ins it has loaded.
' It also holds the registry key Software\Microsoft\Office\10.0\Outlook\Preferences, as an installed Outlook does.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
    End Enum

    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3
        olFolderOutbox = 4
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderCalendar = 9
        olFolderContacts = 10
        olFolderTasks = 13
        olFolderDrafts = 16
    End Enum

    Public Enum OlImportance
        olImportanceLow = 0
        olImportanceNormal = 1
        olImportanceHigh = 2
    End Enum

    Public Enum OlFlagStatus
        olFlagComplete = 1
        olFlagMarked = 2
    End Enum

    Public Enum OlInspectorClose
        olSave = 0
        olDiscard = 1
    End Enum

#Region "Application"

    Public Class Application
        ''' <summary>Raised by MailItem.Send before the mail goes; Cancel = True keeps it.</summary>
        Public Event ItemSend(ByVal Item As Object, ByRef Cancel As Boolean)

        Private ReadOnly mapi As [NameSpace]
        Private ReadOnly explorer As Explorer

        Public ReadOnly Property Inspectors() As Inspectors
        Public ReadOnly Property COMAddIns() As COMAddIns

        ''' <summary>An installed Outlook has its Preferences key, where the tray option (MinToTray) lives.</summary>
        Public Sub New()
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\10.0\Outlook\Preferences").Close()
            mapi = New [NameSpace](Me)
            Inspectors = New Inspectors()
            COMAddIns = New COMAddIns(Me)
            explorer = New Explorer(mapi)
        End Sub

        ''' <summary>"MAPI" is the only namespace Outlook has.</summary>
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return mapi
        End Function

        Public Function ActiveExplorer() As Explorer
            Return explorer
        End Function

        ''' <summary>The inspector opened or brought forward last; Nothing when none is open.</summary>
        Public Function ActiveInspector() As Inspector
            If Inspectors.Count = 0 Then Return Nothing
            Return Inspectors.list(Inspectors.Count - 1)
        End Function

        ''' <summary>
        ''' A new, unsaved item whose home is the default folder of its type; Save puts it there,
        ''' Move anywhere else.
        ''' </summary>
        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            Select Case ItemType
                Case OlItemType.olContactItem
                    Return newItem(ItemType, mapi.GetDefaultFolder(OlDefaultFolders.olFolderContacts))
                Case OlItemType.olAppointmentItem
                    Return newItem(ItemType, mapi.GetDefaultFolder(OlDefaultFolders.olFolderCalendar))
                Case OlItemType.olTaskItem
                    Return newItem(ItemType, mapi.GetDefaultFolder(OlDefaultFolders.olFolderTasks))
                Case Else
                    Return newItem(ItemType, mapi.GetDefaultFolder(OlDefaultFolders.olFolderDrafts))
            End Select
        End Function

        Friend Function newItem(ByVal ItemType As OlItemType, ByVal folder As MAPIFolder) As OutlookItem
            Select Case ItemType
                Case OlItemType.olContactItem
                    Return New ContactItem(Me, folder)
                Case OlItemType.olAppointmentItem
                    Return New AppointmentItem(Me, folder)
                Case OlItemType.olTaskItem
                    Return New TaskItem(Me, folder)
                Case Else
                    Return New MailItem(Me, folder)
            End Select
        End Function

        Friend Function raiseItemSend(ByVal Item As Object) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent ItemSend(Item, cancel)
            Return cancel
        End Function
    End Class

    Public Class [NameSpace]
        Private ReadOnly defaults As New Dictionary(Of OlDefaultFolders, MAPIFolder)

        ''' <summary>The store: one root folder holding the default folders.</summary>
        Public ReadOnly Property Folders() As New Folders(Nothing)

        Friend Sub New(ByVal app As Application)
            Dim root As New MAPIFolder(app, "Personal Folders", OlItemType.olMailItem, Nothing)
            Folders.list.Add(root)
            For Each f As OlDefaultFolders In [Enum].GetValues(GetType(OlDefaultFolders))
                Dim name As String = f.ToString().Substring(8)
                If f = OlDefaultFolders.olFolderDeletedItems Then name = "Deleted Items"
                If f = OlDefaultFolders.olFolderSentMail Then name = "Sent Items"
                defaults(f) = root.Folders.Add(name, f)
            Next
        End Sub

        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
            Return defaults(FolderType)
        End Function
    End Class

#End Region
#Region "Folders"

    Public Class MAPIFolder
        Public Property Name() As String
        Public ReadOnly Property Application() As Application
        ''' <summary>The folder holding this one; Nothing for the root of the store.</summary>
        Public ReadOnly Property Parent() As MAPIFolder
            Get
                Return holder
            End Get
        End Property
        Public ReadOnly Property Folders() As Folders
        Public ReadOnly Property Items() As Items
        Public ReadOnly Property DefaultItemType() As OlItemType

        Private holder As MAPIFolder

        Friend Sub New(ByVal app As Application, ByVal folderName As String, ByVal itemType As OlItemType, ByVal parentFolder As MAPIFolder)
            Application = app
            Name = folderName
            DefaultItemType = itemType
            holder = parentFolder
            Folders = New Folders(Me)
            Items = New Items(Me)
        End Sub

        ''' <summary>
        ''' Moves the folder, with what it holds, into Deleted Items; a folder already there is
        ''' removed for good.
        ''' </summary>
        Public Sub Delete()
            Dim deleted As MAPIFolder = Application.GetNamespace("MAPI").GetDefaultFolder(OlDefaultFolders.olFolderDeletedItems)
            holder.Folders.list.Remove(Me)
            If Not holder Is deleted Then
                deleted.Folders.list.Add(Me)
                holder = deleted
            End If
        End Sub
    End Class

    Public Class Folders
        Inherits ItemList(Of MAPIFolder)

        Private ReadOnly owner As MAPIFolder

        Friend Sub New(ByVal parentFolder As MAPIFolder)
            owner = parentFolder
        End Sub

        ''' <summary>By name (case ignored) or position; throws when there is none.</summary>
        Public Function Item(ByVal Index As Object) As MAPIFolder
            Return byIndex(Index, Function(f) f.Name)
        End Function

        ''' <summary>
        ''' Type is an OlDefaultFolders value saying what the folder holds (contacts, appointments,
        ''' tasks, else mail); without it the folder holds what its parent holds. A name already
        ''' taken here throws.
        ''' </summary>
        Public Function Add(ByVal Name As String, Optional ByVal Type As Object = Nothing) As MAPIFolder
            For Each f As MAPIFolder In list
                If String.Equals(f.Name, Name, StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("A folder named " & Name & " already exists.")
            Next
            Dim itemType As OlItemType = owner.DefaultItemType
            If Not Type Is Nothing Then
                Select Case CType(Type, OlDefaultFolders)
                    Case OlDefaultFolders.olFolderContacts
                        itemType = OlItemType.olContactItem
                    Case OlDefaultFolders.olFolderCalendar
                        itemType = OlItemType.olAppointmentItem
                    Case OlDefaultFolders.olFolderTasks
                        itemType = OlItemType.olTaskItem
                    Case Else
                        itemType = OlItemType.olMailItem
                End Select
            End If
            Dim folder As New MAPIFolder(owner.Application, Name, itemType, owner)
            list.Add(folder)
            Return folder
        End Function
    End Class

    Public Class Items
        Inherits ItemList(Of Object)

        ''' <summary>Raised when an item enters the folder: saved there, moved there or sent there.</summary>
        Public Event ItemAdd(ByVal Item As Object)

        Private ReadOnly folder As MAPIFolder

        Friend Sub New(ByVal owner As MAPIFolder)
            folder = owner
        End Sub

        Public Function Item(ByVal Index As Object) As Object
            Return byIndex(Index, Function(i) CallByName(i, "Subject", CallType.Get))
        End Function

        ''' <summary>
        ''' A new item of this folder (of Type, else of the folder's DefaultItemType); it enters the
        ''' folder when saved.
        ''' </summary>
        Public Function Add(Optional ByVal Type As Object = Nothing) As Object
            If Type Is Nothing Then Return folder.Application.newItem(folder.DefaultItemType, folder)
            Return folder.Application.newItem(CType(Type, OlItemType), folder)
        End Function

        ''' <summary>
        ''' The first item matching a filter of the form [Field] = "value" (case ignored, the quote
        ''' inside the value doubled); Nothing when none. Items without the field, and empty fields,
        ''' never match.
        ''' </summary>
        Public Function Find(ByVal Filter As String) As Object
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Filter, "^\s*\[(\w+)\]\s*=\s*(""|')((?:(?!\2).|\2\2)*)\2\s*$")
            If Not m.Success Then Throw New ArgumentException("Cannot parse the filter " & Filter)
            Dim value As String = m.Groups(3).Value.Replace(m.Groups(2).Value & m.Groups(2).Value, m.Groups(2).Value)
            For Each i As Object In list
                Dim p As System.Reflection.PropertyInfo = i.GetType().GetProperty(m.Groups(1).Value)
                If Not p Is Nothing Then
                    Dim v As String = Convert.ToString(p.GetValue(i, Nothing))
                    If v <> "" And String.Equals(v, value, StringComparison.OrdinalIgnoreCase) Then Return i
                End If
            Next
            Return Nothing
        End Function

        Friend Sub enter(ByVal Item As Object)
            If list.Contains(Item) Then Exit Sub
            list.Add(Item)
            RaiseEvent ItemAdd(Item)
        End Sub
    End Class

#End Region
#Region "Items"

    ''' <summary>What mail, contact, appointment and task items share.</summary>
    Public MustInherit Class OutlookItem
        ''' <summary>Outlook's "None" date, held by date fields never set.</summary>
        Public Const NoDate As Date = #1/1/4501#

        Private folder As MAPIFolder

        Public ReadOnly Property Application() As Application
        Public Property Subject() As String = ""
        Public Property Body() As String = ""
        Public Property UnRead() As Boolean
        Public Property Importance() As OlImportance = OlImportance.olImportanceNormal

        Friend Sub New(ByVal app As Application, ByVal home As MAPIFolder)
            Application = app
            folder = home
        End Sub

        ''' <summary>The folder the item is in, or will enter when saved.</summary>
        Public ReadOnly Property Parent() As MAPIFolder
            Get
                Return folder
            End Get
        End Property

        Public Sub Save()
            folder.Items.enter(Me)
        End Sub

        ''' <summary>Moves the item (saved or not) into DestFldr and returns it.</summary>
        Public Function Move(ByVal DestFldr As MAPIFolder) As Object
            folder.Items.list.Remove(Me)
            folder = DestFldr
            folder.Items.enter(Me)
            Return Me
        End Function

        ''' <summary>Opens the item in an inspector (or brings its open one forward).</summary>
        Public Sub Display()
            Application.Inspectors.open(Me)
        End Sub
    End Class

    Public Class MailItem
        Inherits OutlookItem

        Public Property [To]() As String = ""
        Public Property CC() As String = ""
        Public Property BCC() As String = ""
        Public Property SenderName() As String = ""
        Public Property SenderEmailAddress() As String = ""
        Public Property ReceivedTime() As Date = NoDate
        Public Property FlagStatus() As OlFlagStatus
        Public Property ReadReceiptRequested() As Boolean
        Public ReadOnly Property Attachments() As New Attachments

        Friend Sub New(ByVal app As Application, ByVal home As MAPIFolder)
            MyBase.New(app, home)
        End Sub

        ''' <summary>The addresses in To, CC and BCC (separated by ";"), in that order.</summary>
        Public ReadOnly Property Recipients() As Recipients
            Get
                Dim r As New Recipients
                For Each s As String In Split([To] & ";" & CC & ";" & BCC, ";")
                    If Trim(s) <> "" Then r.list.Add(New Recipient(Trim(s)))
                Next
                Return r
            End Get
        End Property

        ''' <summary>
        ''' Raises Application.ItemSend; unless cancelled, closes the mail's inspector and files the
        ''' mail in Sent Items.
        ''' </summary>
        Public Sub Send()
            If Application.raiseItemSend(Me) Then Exit Sub
            Application.Inspectors.close(Me)
            Move(Application.GetNamespace("MAPI").GetDefaultFolder(OlDefaultFolders.olFolderSentMail))
        End Sub
    End Class

    Public Class Recipients
        Inherits ItemList(Of Recipient)

    End Class

    Public Class Recipient
        Public ReadOnly Property Name() As String
        Public ReadOnly Property Address() As String

        Friend Sub New(ByVal nameAndAddress As String)
            Name = nameAndAddress
            Address = nameAndAddress
        End Sub
    End Class

    Public Class Attachments
        Inherits ItemList(Of Attachment)

    End Class

    Public Class Attachment
        Public ReadOnly Property FileName() As String
    End Class

    Public Class ContactItem
        Inherits OutlookItem

        Public Property FullName() As String = ""
        Public Property FileAs() As String = ""
        Public Property Email1Address() As String = ""
        Public Property Email1DisplayName() As String = ""
        Public Property Email2Address() As String = ""
        Public Property Email2DisplayName() As String = ""
        Public Property Email3Address() As String = ""
        Public Property Email3DisplayName() As String = ""
        Public Property MobileTelephoneNumber() As String = ""
        Public Property HomeTelephoneNumber() As String = ""
        Public Property BusinessTelephoneNumber() As String = ""
        Public Property CompanyMainTelephoneNumber() As String = ""
        Public Property HomeFaxNumber() As String = ""
        Public Property BusinessFaxNumber() As String = ""
        Public Property PagerNumber() As String = ""
        Public Property HomeAddress() As String = ""
        Public Property BusinessAddress() As String = ""
        Public Property WebPage() As String = ""
        Public Property PersonalHomePage() As String = ""
        Public Property BusinessHomePage() As String = ""
        Public Property Birthday() As Date = NoDate
        Public Property Anniversary() As Date = NoDate

        Friend Sub New(ByVal app As Application, ByVal home As MAPIFolder)
            MyBase.New(app, home)
        End Sub
    End Class

    Public Class AppointmentItem
        Inherits OutlookItem

        Public Property Start() As Date = NoDate
        Public Property [End]() As Date = NoDate
        Public Property Location() As String = ""

        Friend Sub New(ByVal app As Application, ByVal home As MAPIFolder)
            MyBase.New(app, home)
        End Sub
    End Class

    Public Class TaskItem
        Inherits OutlookItem

        Public Property StartDate() As Date = NoDate
        Public Property DueDate() As Date = NoDate
        Public Property DateCompleted() As Date = NoDate
        Public Property Complete() As Boolean
        Public Property PercentComplete() As Integer

        Friend Sub New(ByVal app As Application, ByVal home As MAPIFolder)
            MyBase.New(app, home)
        End Sub
    End Class

#End Region
#Region "Inspectors and the explorer"

    Public Class Inspectors
        Inherits ItemList(Of Inspector)

        Public Event NewInspector(ByVal Inspector As Inspector)

        Friend Sub open(ByVal Item As Object)
            For Each i As Inspector In list
                If i.CurrentItem Is Item Then
                    list.Remove(i)
                    list.Add(i)
                    Exit Sub
                End If
            Next
            Dim ins As New Inspector(Me, Item)
            list.Add(ins)
            RaiseEvent NewInspector(ins)
        End Sub

        Friend Sub close(ByVal Item As Object)
            list.RemoveAll(Function(i) i.CurrentItem Is Item)
        End Sub
    End Class

    ''' <summary>The window an item is open in, with its own command bars.</summary>
    Public Class Inspector
        Private ReadOnly owner As Inspectors

        Public ReadOnly Property CurrentItem() As Object
        Public ReadOnly Property CommandBars() As New CommandBars

        Friend Sub New(ByVal inspectors As Inspectors, ByVal Item As Object)
            owner = inspectors
            CurrentItem = Item
        End Sub

        ''' <summary>The stand-in edits items as plain text, never in Word.</summary>
        Public Function IsWordMail() As Boolean
            Return False
        End Function

        ''' <summary>Closes the window, saving the item first when SaveMode is olSave.</summary>
        Public Sub Close(ByVal SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then CallByName(CurrentItem, "Save", CallType.Method)
            owner.list.Remove(Me)
        End Sub
    End Class

    ''' <summary>The main window: its command bars (none at first) and the Outlook bar.</summary>
    Public Class Explorer
        Public ReadOnly Property CommandBars() As New CommandBars
        Public ReadOnly Property Panes() As Panes

        Friend Sub New(ByVal mapi As [NameSpace])
            Panes = New Panes(mapi)
        End Sub
    End Class

    Public Class Panes
        Private ReadOnly outlookBar As OutlookBarPane

        Friend Sub New(ByVal mapi As [NameSpace])
            outlookBar = New OutlookBarPane(mapi)
        End Sub

        ''' <summary>"OutlookBar" is the only pane; any other name throws.</summary>
        Public Function Item(ByVal Index As Object) As OutlookBarPane
            If Not String.Equals(CStr(Index), "OutlookBar", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("No pane " & CStr(Index) & ".")
            Return outlookBar
        End Function
    End Class

    Public Class OutlookBarPane
        Public ReadOnly Property Contents() As New OutlookBarStorage

        ''' <summary>One group, "Outlook Shortcuts", with shortcuts to Inbox, Calendar, Contacts and Tasks.</summary>
        Friend Sub New(ByVal mapi As [NameSpace])
            Dim g As New OutlookBarGroup("Outlook Shortcuts")
            Contents.Groups.list.Add(g)
            For Each f As OlDefaultFolders In New OlDefaultFolders() {OlDefaultFolders.olFolderInbox, OlDefaultFolders.olFolderCalendar, OlDefaultFolders.olFolderContacts, OlDefaultFolders.olFolderTasks}
                g.Shortcuts.Add(mapi.GetDefaultFolder(f), mapi.GetDefaultFolder(f).Name)
            Next
        End Sub
    End Class

    Public Class OutlookBarStorage
        Public ReadOnly Property Groups() As New OutlookBarGroups
    End Class

    Public Class OutlookBarGroups
        Inherits ItemList(Of OutlookBarGroup)

        Public Function Item(ByVal Index As Object) As OutlookBarGroup
            Return byIndex(Index, Function(g) g.Name)
        End Function
    End Class

    Public Class OutlookBarGroup
        Public Property Name() As String
        Public ReadOnly Property Shortcuts() As New OutlookBarShortcuts

        Friend Sub New(ByVal groupName As String)
            Name = groupName
        End Sub
    End Class

    Public Class OutlookBarShortcuts
        Inherits ItemList(Of OutlookBarShortcut)

        Public Function Item(ByVal Index As Object) As OutlookBarShortcut
            Return byIndex(Index, Function(s) s.Name)
        End Function

        Public Function Add(ByVal Target As Object, ByVal Name As String) As OutlookBarShortcut
            Dim s As New OutlookBarShortcut(Target, Name)
            list.Add(s)
            Return s
        End Function

        Public Sub Remove(ByVal Index As Object)
            list.Remove(Item(Index))
        End Sub
    End Class

    Public Class OutlookBarShortcut
        Public Property Name() As String
        Public ReadOnly Property Target() As Object

        Friend Sub New(ByVal shortcutTarget As Object, ByVal shortcutName As String)
            Target = shortcutTarget
            Name = shortcutName
        End Sub
    End Class

#End Region
#Region "COM add-ins"

    Public Class COMAddIns
        Inherits ItemList(Of COMAddIn)

        Private ReadOnly app As Application

        Friend Sub New(ByVal outlook As Application)
            app = outlook
        End Sub

        ''' <summary>By ProgId or position; throws when there is none.</summary>
        Public Function Item(ByVal Index As Object) As COMAddIn
            Return byIndex(Index, Function(a) a.ProgId)
        End Function

        ''' <summary>
        ''' Not in Outlook: the host registers the add-in object it has loaded, under its ProgId.
        ''' It counts as connected (the host calls its OnConnection); Connect = False unloads it.
        ''' </summary>
        Public Function Add(ByVal ProgId As String, ByVal AddIn As Extensibility.IDTExtensibility2) As COMAddIn
            Dim a As New COMAddIn(app, ProgId, AddIn)
            list.Add(a)
            Return a
        End Function
    End Class

    Public Class COMAddIn
        Private ReadOnly app As Application
        Private connected As Boolean = True

        Public ReadOnly Property ProgId() As String
        Public ReadOnly Property [Object]() As Object

        Friend Sub New(ByVal outlook As Application, ByVal addInProgId As String, ByVal addIn As Extensibility.IDTExtensibility2)
            app = outlook
            ProgId = addInProgId
            [Object] = addIn
        End Sub

        ''' <summary>
        ''' False calls the add-in's OnDisconnection (user closed), True its OnConnection (after
        ''' start-up); setting the value it already has does nothing.
        ''' </summary>
        Public Property Connect() As Boolean
            Get
                Return connected
            End Get
            Set(ByVal Value As Boolean)
                If Value = connected Then Exit Property
                connected = Value
                Dim custom As System.Array = New Object() {}
                If Value Then
                    DirectCast([Object], Extensibility.IDTExtensibility2).OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, Me, custom)
                Else
                    DirectCast([Object], Extensibility.IDTExtensibility2).OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_UserClosed, custom)
                End If
            End Set
        End Property
    End Class

#End Region

End Namespace
