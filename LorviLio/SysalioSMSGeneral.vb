Imports Outlook = Microsoft.Office.Interop.Outlook
''' <summary>
''' The LorviLio folders in the Outlook store: a "LorviLio" folder beside the Inbox holding the SMS
''' Inbox, Outbox and Sent folders and the Backup folder.
''' </summary>
Public Class SysalioSMSGeneral

    Private olApp As Outlook.Application

    ''' <summary>
    ''' SMSCustom and Backup name the same folder: Connect files its backups under SMSCustom and
    ''' basSMS searches the contact backups under Backup.
    ''' </summary>
    Public Enum Folder
        SMSInbox = 0
        SMSOutbox = 1
        SMSSent = 2
        SMSCustom = 3
        Backup = 3
    End Enum

    Private Const mainFolder As String = "LorviLio"
    ''' <summary>The sub-folder names, in the order of the Folder values.</summary>
    Private ReadOnly folderNames() As String = {"Inbox", "Outbox", "Sent", "Backup"}

    Sub New(ByVal App As Outlook.Application)
        olApp = App
    End Sub

    ''' <summary>
    ''' Makes whatever is missing of the LorviLio folder and its sub-folders. Folders already there
    ''' are kept with their items, so running it again leaves one tree.
    ''' </summary>
    Public Sub BuildFolders()
        Dim root As Outlook.MAPIFolder = olApp.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Parent
        Dim ft As Outlook.MAPIFolder
        Dim n As String

        ft = findFolder(root, mainFolder)
        If ft Is Nothing Then ft = root.Folders.Add(mainFolder, Outlook.OlDefaultFolders.olFolderInbox)
        For Each n In folderNames
            If findFolder(ft, n) Is Nothing Then ft.Folders.Add(n, Outlook.OlDefaultFolders.olFolderInbox)
        Next
    End Sub

    ''' <summary>
    ''' The folder f names. The folders are built first when any is missing.
    ''' </summary>
    Public Function GetFolder(ByVal f As Folder) As Outlook.MAPIFolder
        BuildFolders()
        Return olApp.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Parent.Folders.Item(mainFolder).Folders.Item(folderNames(f))
    End Function

    ''' <summary>
    ''' Moves the mail into the folder f names and returns the moved item, which the caller uses
    ''' from then on.
    ''' </summary>
    Public Function MoveToFolder(ByVal mail As Outlook.MailItem, ByVal f As Folder) As Outlook.MailItem
        Return mail.Move(GetFolder(f))
    End Function

    ''' <summary>
    ''' Folders.Item throws for a missing name, so the sub-folders are walked instead. Case is
    ''' ignored, as Outlook ignores it in folder names.
    ''' </summary>
    Private Function findFolder(ByVal parent As Outlook.MAPIFolder, ByVal name As String) As Outlook.MAPIFolder
        Dim f As Outlook.MAPIFolder
        For Each f In parent.Folders
            If StrComp(f.Name, name, CompareMethod.Text) = 0 Then Return f
        Next
        Return Nothing
    End Function

End Class
