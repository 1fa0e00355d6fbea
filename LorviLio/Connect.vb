' Outlook COM add-in that links Outlook to a mobile phone: it adds a "LorviLio" toolbar to the
' main window and a per-item toolbar to each item window, sends Outlook items as SMS, sends queued
' SMS from an SMS outbox folder, and backs up the phone's SMS and phonebook into Outlook folders.
' OnConnection must run first: it stores olApp, then creates the registry and phone objects,
' folders, shortcut and toolbars that every other member reads. After that, work is driven by
' events from Outlook (ItemSend, NewInspector, outbox ItemAdd), from the phone objects (connect,
' disconnect, calls, received SMS) and from toolbar clicks. All of these pass through the shared
' helpers alert, backup and sendUnsentSMS. OnDisconnection removes the toolbar and clears every
' field.
Option Explicit On
Option Strict Off
Imports System.Threading
Imports System.Drawing
Imports System.Windows.Forms
Imports Office = Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook
''' <summary>
''' The ProgId "LorviLio.Connect" is the same string checkProductRegistered uses to find this add-in
''' in olApp.COMAddIns when it turns itself off.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("263698A8-65AA-4D91-ACD4-C2E866227A6A"), System.Runtime.InteropServices.ProgIdAttribute("LorviLio.Connect")> _
Public Class Connect
    Implements Extensibility.IDTExtensibility2

#Region "Common Vars, Functions and Subroutines"

    ''' <summary>
    ''' Passed to ftReg.CheckCustomerInformation to check registration at startup.
    ''' </summary>
    Private Const productCode As String = "9DAF"

    ''' <summary>
    ''' Declared WithEvents so olApp_ItemSend receives every item Outlook sends, and assigned only
    ''' in OnConnection.
    ''' </summary>
    Private WithEvents olApp As Outlook.Application
    Private olNameSpace As Outlook.NameSpace

    ''' <summary>
    ''' Registry wrappers are created in connectMainInitialisation and read by the handlers for
    ''' settings such as notification mode, alert screen and auto-backup flags.
    ''' </summary>
    Private ftReg As SysalioRegistry
    Private ftRegMail As SysalioRegistryMail
    Private ftRegCaln As SysalioRegistryCalendar
    Private ftRegCont As SysalioRegistryContacts
    Private ftRegTask As SysalioRegistryTasks
    Private ftRegPhone As SysalioRegistryPhone

    ''' <summary>
    ''' Phone objects are held WithEvents so their connect, call and SMS events reach the handlers
    ''' below, and they are also used directly for Connected, PhoneModel and SMS calls.
    ''' </summary>
    Private WithEvents ftNokiaPhone As SysalioNokiaPhone
    Private WithEvents ftNokiaSMS As SysalioNokiaSMS

    ''' <summary>
    ''' Shared between the call handlers: callIncoming stores the number and callMissed reads it
    ''' back, so a missed-call alert shows the last incoming number, or nothing if none arrived yet.
    ''' </summary>
    Private caller As String

    ''' <summary>
    ''' olIns raises NewInspector for each opened item window, and olItems is the SMS outbox
    ''' collection watched for ItemAdd.
    ''' </summary>
    Private WithEvents olIns As Outlook.Inspectors
    Private WithEvents olItems As Outlook.Items
    ''' <summary>
    ''' Created lazily by alert and reused, so only one alert window is shown and later messages
    ''' replace its text.
    ''' </summary>
    Private alertForm As frmAlert

#Region "Connect Main Startup and Initialisation"

    ''' <summary>
    ''' Needs olApp to be set first, because it reads Inspectors and the MAPI namespace from it, and
    ''' OnConnection calls it right after the cast.
    ''' </summary>
    Public Sub connectMainInitialisation()
        olIns = olApp.Inspectors
        olNameSpace = olApp.GetNamespace("MAPI")

        ftReg = New SysalioRegistry()
        ftRegMail = New SysalioRegistryMail()
        ftRegCaln = New SysalioRegistryCalendar()
        ftRegCont = New SysalioRegistryContacts()
        ftRegTask = New SysalioRegistryTasks()
        ftRegPhone = New SysalioRegistryPhone()
        ftNokiaPhone = New SysalioNokiaPhone()
        ftNokiaSMS = New SysalioNokiaSMS()
    End Sub

#End Region
#Region "Connect Main Shutdown and Cleanup"

    ''' <summary>
    ''' On Error Resume Next lets every release run even if one fails, for example alertForm.Dispose
    ''' when no alert was ever shown and alertForm is still Nothing.
    ''' </summary>
    Private Sub connectMainCleanup()
        On Error Resume Next
        olApp = Nothing
        olIns = Nothing
        olItems = Nothing
        olNameSpace = Nothing

        ftReg = Nothing
        ftRegMail = Nothing
        ftRegCaln = Nothing
        ftRegCont = Nothing
        ftRegTask = Nothing
        ftRegPhone = Nothing
        ftNokiaPhone = Nothing
        ftNokiaSMS = Nothing
        alertForm.Dispose()
        alertForm = Nothing
    End Sub

#End Region

#End Region
#Region "Main Commandbar Vars, Functions and Subroutines"

    ''' <summary>
    ''' Held WithEvents so their Click handlers fire, and built once in OnConnection as temporary
    ''' controls on the "LorviLio" bar.
    ''' </summary>
    Private WithEvents mainIcon, mainSendSMS, mainNewSMS As Office.CommandBarButton
    Private WithEvents mainAllSynch, mainSMSSynch, mainContSynch As Office.CommandBarButton
    Private WithEvents mainConnection As Office.CommandBarComboBox

    Private Sub connectMainCommandbarCleanup()
        On Error Resume Next
        mainIcon = Nothing
        mainNewSMS = Nothing
        mainSendSMS = Nothing
        mainAllSynch = Nothing
        mainSMSSynch = Nothing
        mainContSynch = Nothing
        mainConnection = Nothing
    End Sub

#End Region
#Region "Inspector Commandbar Vars, Functions and Subroutines"

    ''' <summary>
    ''' Each new item window rebuilds these buttons, so the fields hold only the most recently built
    ''' set, and the click handlers tell item types apart by the button Tag instead of by field.
    ''' </summary>
    Private WithEvents insIcon, insSendToPhone As Office.CommandBarButton
    Private WithEvents insSendAsSMS, insReplyAsSMS, insReplyAllAsSMS As Office.CommandBarButton

    Private Sub connectInspectorCleanup()
        insIcon = Nothing
        insSendAsSMS = Nothing
        insReplyAsSMS = Nothing
        insReplyAllAsSMS = Nothing
        insSendToPhone = Nothing
    End Sub

#End Region

    Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub

    Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub

    Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub

    ''' <summary>
    ''' Runs in order: delete the main bar, release the main fields, then the button fields, then
    ''' show the exit message. On Error Resume Next keeps a missing bar or explorer from stopping
    ''' the cleanup.
    ''' </summary>
    Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        On Error Resume Next
        olApp.ActiveExplorer.CommandBars.Item("LorviLio").Delete()
        connectMainCleanup()
        connectMainCommandbarCleanup()
        connectInspectorCleanup()
        MsgBox("LorviLio successfully exited", MsgBoxStyle.OkOnly, "LorviLio")
    End Sub

    ''' <summary>
    ''' Startup sequence: registry init, olApp and shared objects, Outlook folders, bar shortcut,
    ''' outbox monitor, then the toolbar, connection status, registration check and auto actions.
    ''' Later steps depend on earlier ones, for example buildShortcuts needs olNameSpace and
    ''' drawConnections needs mainConnection.
    ''' </summary>
    Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        Dim olSB As Office.CommandBar
        Dim cbiLorviLio As Office.CommandBarPopup
        Dim p As IO.Stream
        Dim myBitmap As Bitmap
        Dim splash As frmSplash
        ' Local variable that shadows the ftReg field, used only for the one-time
        ' RegistryInitialise call; the field itself is set in connectMainInitialisation.
        Dim ftReg As New SysalioRegistry
        ftReg.RegistryInitialise(1)
        ftReg = Nothing
        splash = New frmSplash

        olApp = DirectCast(application, Outlook.Application)
        connectMainInitialisation()

        Dim ftSG As New SysalioSMSGeneral(olApp)
        ftSG.BuildFolders()
        ftSG = Nothing

        buildShortcuts()
        addOutboxMonitor()

        Try
            ' Removes a bar left over from an earlier session; when none exists, Item throws and
            ' the empty Catch ignores it.
            olSB = olApp.ActiveExplorer.CommandBars.Item("LorviLio")
            olSB.Delete()
        Catch
        Finally
            ' Runs in Finally, so a fresh bar is created whether or not an old one was found. The
            ' last argument makes it temporary for this session.
            olSB = olApp.ActiveExplorer.CommandBars.Add("LorviLio", Office.MsoBarPosition.msoBarTop, False, True)
            With olSB
                .Visible = True
            End With
        End Try

        Try
            mainIcon = olSB.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainIcon
                .BeginGroup = True
                .Caption = " LorviLio"
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .TooltipText = "Click here to configure LorviLio"
            End With
            ' The button face is set by loading an embedded bitmap, placing it on the clipboard
            ' and calling PasteFace, which copies the clipboard image onto the button.
            p = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("LorviLio.bmpLorviLio.bmp")
            myBitmap = New Bitmap(p)
            Clipboard.SetDataObject(myBitmap)
            mainIcon.PasteFace()
            p.Close()
            myBitmap.Dispose()


            cbiLorviLio = olSB.Controls.Add(Office.MsoControlType.msoControlPopup, , , , True)
            With cbiLorviLio
                .BeginGroup = True
                .Caption = "SysalioSMS"
                .TooltipText = "SysalioSMS Functions"
            End With

            mainNewSMS = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainNewSMS
                .Caption = " Create New SMS"
                .FaceId = 1757
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .TooltipText = "Click here to create a new SMS"
            End With

            mainSendSMS = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainSendSMS
                .Caption = " Send Unsent SMS"
                .FaceId = 363
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .TooltipText = "Click here to send all unsent SMS"
            End With

            ' cbiLorviLio is reused for the second popup; the SMS popup's buttons are already
            ' stored in their own fields.
            cbiLorviLio = olSB.Controls.Add(Office.MsoControlType.msoControlPopup, , , , True)
            With cbiLorviLio
                .BeginGroup = True
                .Caption = "SysalioSynchronise"
                .TooltipText = "SysalioSynchronise Functions"
            End With

            mainAllSynch = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainAllSynch
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .Caption = " Synchronise Phone"
                .TooltipText = "Click here to sychronise your Phone with Outlook"
            End With
            ' This second stream and bitmap stay open until the cleanup at the end of the Try
            ' block, after every control is built.
            p = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("LorviLio.bmpSysalioSynchronise.bmp")
            myBitmap = New Bitmap(p)
            Clipboard.SetDataObject(myBitmap)
            mainAllSynch.PasteFace()

            mainSMSSynch = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainSMSSynch
                .BeginGroup = True
                .Caption = " Backup SMS"
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .TooltipText = "Click here to sychronise your SMS with Outlook"
            End With

            mainContSynch = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
            With mainContSynch
                .Caption = " Backup Phonebook"
                .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
                .TooltipText = "Click here to sychronise your Contacts with Outlook"
            End With

            mainConnection = olSB.Controls.Add(Office.MsoControlType.msoControlDropdown, , , , True)
            With mainConnection
                .BeginGroup = True
                .Caption = "Connection Status"
                .Style = Office.MsoComboStyle.msoComboLabel
                .TooltipText = "Connection status"
                .Width = 200
            End With

            ' Fills the status dropdown; it must follow the creation of mainConnection just above.
            drawConnections()

            p.Close()
            p = Nothing
            myBitmap.Dispose()
            myBitmap = Nothing
            ' Replaces the bitmap on the clipboard with an empty string so the last button image
            ' is not left there.
            Clipboard.SetDataObject("")
            olSB = Nothing
            cbiLorviLio = Nothing
            splash.Close()
            splash = Nothing
            ' May turn the add-in off, so the auto actions that follow run only while registration
            ' is still active.
            checkProductRegistered()
            ' Any exception anywhere in this Try block, including in these last two calls, lands
            ' in the empty Catch and skips the remaining steps.
            performOnPhoneConnected()
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' When NotificationMode is 0, each outgoing mail also produces a MailNotification SMS. Cancel
    ''' is never set, so the mail itself is always sent.
    ''' </summary>
    Private Sub olApp_ItemSend(ByVal Item As Object, ByRef Cancel As Boolean) Handles olApp.ItemSend
        If TypeOf Item Is Outlook.MailItem Then
            If ftRegMail.NotificationMode = 0 Then
                Dim olMI As Outlook.MailItem = DirectCast(Item, Outlook.MailItem)
                Dim ftSMS As New SysalioSMS(olApp, olMI, SysalioSMS.Type.MailNotification)
                ftSMS.Send()
                ftSMS = Nothing
                olMI = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a per-item toolbar for each new item window of type mail, contact, appointment or
    ''' task; checkItemType returns Nothing for any other type, Len(Nothing) is 0, and the sub exits
    ''' with no toolbar.
    ''' </summary>
    Private Sub olIns_NewInspector(ByVal Inspector As Microsoft.Office.Interop.Outlook.Inspector) Handles olIns.NewInspector
        Dim olSB As Office.CommandBar
        Dim myBitmap As Bitmap
        Dim found As Boolean
        Dim cbiLorviLio As Office.CommandBarPopup
        Dim p As IO.Stream
        Dim st As String
        Dim c As String

        st = checkItemType(Inspector.CurrentItem)
        If Len(st) = 0 Then
            Exit Sub
        End If

        Try
            ' The loop ends only when Item throws because no bar of that name is left, so every
            ' duplicate is deleted before Finally adds one new bar.
            While 1 = 1

                ' The bar name is "Sysalio" plus the item type, for example "SysalioMail". The
                ' same suffix builds the resource name and the button tags, so all three must stay
                ' in step with checkItemType.
                olSB = Inspector.CommandBars.Item("Sysalio" & st)
                olSB.Delete()
            End While
        Catch
        Finally
            olSB = Inspector.CommandBars.Add("Sysalio" & st, Office.MsoBarPosition.msoBarTop, False, True)
            With olSB
                .Visible = True
            End With
        End Try
        insIcon = olSB.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
        With insIcon
            .Caption = " Sysalio" & st
            .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
            .Tag = "Sysalio" & st & " insIcon"
            .TooltipText = "Sysalio" & st
        End With

        ' Example: for a contact window st is "Contacts" and the resource loaded is
        ' "LorviLio.bmpSysalioContacts.bmp", so each item type needs its own embedded bitmap.
        p = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("LorviLio.bmpSysalio" & st & ".bmp")
        myBitmap = New Bitmap(p)
        Clipboard.SetDataObject(myBitmap)
        insIcon.PasteFace()
        p.Close()
        myBitmap.Dispose()


        cbiLorviLio = olSB.Controls.Add(Office.MsoControlType.msoControlPopup, , , , True)
        With cbiLorviLio
            .BeginGroup = True
            .Caption = "SysalioSMS"
            .TooltipText = "SysalioSMS Functions"
        End With

        insSendAsSMS = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
        With insSendAsSMS
            .Caption = " Send as SMS"
            .FaceId = 363
            .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
            .Tag = "Sysalio" & st & " insSendAsSMS"
            .TooltipText = "Send current item as SMS"
        End With

        insReplyAsSMS = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
        With insReplyAsSMS
            .Caption = " Reply as SMS"
            .FaceId = 354
            .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
            .Tag = "Sysalio" & st & " insReplyAsSMS"
            .TooltipText = "Reply to current mail as SMS"
        End With

        insReplyAllAsSMS = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
        With insReplyAllAsSMS
            .Caption = " Reply All as SMS"
            .FaceId = 355
            .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
            .Tag = "Sysalio" & st & " insReplyAllAsSMS"
            .TooltipText = "Reply all to current mail as SMS"
        End With

        cbiLorviLio = olSB.Controls.Add(Office.MsoControlType.msoControlPopup, , , , True)
        With cbiLorviLio
            .BeginGroup = True
            .Caption = "SysalioSynchronise"
            .TooltipText = "SysalioSynchronise Functions"
        End With

        insSendToPhone = cbiLorviLio.Controls.Add(Office.MsoControlType.msoControlButton, , , , True)
        With insSendToPhone
            .Caption = "Send to Phone"
            .Style = Office.MsoButtonStyle.msoButtonIconAndCaption
            .TooltipText = "Send current item to a connected mobile"
            .Tag = "Sysalio" & st & " insSendToPhone"
        End With
        p = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("LorviLio.bmpSysalioSynchronise.bmp")
        myBitmap = New Bitmap(p)
        Clipboard.SetDataObject(myBitmap)
        insSendToPhone.PasteFace()

        ' The reply buttons are enabled only for mail, matching their click handlers, which act
        ' only on the "SysalioMail" tags.
        If st = "Mail" Then
            insReplyAsSMS.Enabled = True
            insReplyAllAsSMS.Enabled = True
        Else
            insReplyAsSMS.Enabled = False
            insReplyAllAsSMS.Enabled = False
        End If

        found = False

        ' For mail windows this probes the Standard bar of the Word or plain editor for a known
        ' control and records in found whether it exists. Neither found nor c is read later in
        ' this sub.
        If st = "Mail" Then
            If Inspector.IsWordMail Then
                Try
                    c = Inspector.CommandBars.Item("Standard").Controls.Item("New Blank Document").Caption
                    found = True
                Catch
                    found = False
                End Try
            Else
                Try
                    c = Inspector.CommandBars.Item("Standard").Controls.Item("Send").Caption
                    found = True
                Catch
                    found = False
                End Try
            End If

        End If

        ' Send to Phone follows the phone's connection state when the window opens and is then
        ' forced off for calendar and task items, which insSendToPhone_Click does not handle.
        insSendToPhone.Enabled = ftNokiaPhone.Connected
        If st = "Calendar" Or st = "Tasks" Then
            insSendToPhone.Enabled = False
        End If

        olSB = Nothing
        cbiLorviLio = Nothing
        p.Close()
        p = Nothing
        myBitmap.Dispose()
        myBitmap = Nothing
    End Sub

    ''' <summary>
    ''' Any item added to the SMS outbox triggers a full send pass over the outbox. Moving sent
    ''' items out of the outbox does not add to it, so the pass does not retrigger itself.
    ''' </summary>
    Private Sub olItems_ItemAdd(ByVal Item As Object) Handles olItems.ItemAdd
        sendUnsentSMS()
    End Sub

    ''' <summary>
    ''' On each connection the status dropdown is redrawn, an alert shows the model, and the same
    ''' auto backup and send steps used at startup run again.
    ''' </summary>
    Private Sub ftNokiaPhone_phoneConnected(ByVal phoneModel As String) Handles ftNokiaPhone.PhoneConnected
        drawConnections()
        alert(phoneModel & " Detected")

        performOnPhoneConnected()

    End Sub

    Private Sub ftNokiaPhone_phoneDisconnected() Handles ftNokiaPhone.PhoneDisconnected
        drawConnections()
        alert("Phone Disconnected")
    End Sub

    Private Sub ftNokiaPhone_callAnswered() Handles ftNokiaPhone.CallAnswered
        alert("Call Answered")
    End Sub

    Private Sub ftNokiaPhone_callIncoming(ByVal phoneNumber As String) Handles ftNokiaPhone.CallIncoming
        caller = phoneNumber
        alert("Incoming Call: " & caller)
    End Sub

    Private Sub ftNokiaPhone_callMissed() Handles ftNokiaPhone.CallMissed
        alert("Missed Call: " & caller)
    End Sub

    ''' <summary>
    ''' Stores a received SMS in Outlook with no target folder; the same constructor and Receive
    ''' call are used for the failure notices in sendUnsentSMS.
    ''' </summary>
    Private Sub ftNokiaSMS_smsReceived(ByVal msg As String, ByVal sender As String) Handles ftNokiaSMS.SMSReceived
        Dim ftSMS As New SysalioSMS(olApp, msg, sender)
        ftSMS.Receive(Nothing, True)
        ftSMS = Nothing
    End Sub

    Private Sub mainIcon_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainIcon.Click
        Dim ftO As New Options
        ftO.ShowNode(Options.SelectedPanel.Configurations)
        ftO.ShowDialog()
        ftO = Nothing
    End Sub

    ''' <summary>
    ''' The DirectCast(Nothing, String) arguments pick the constructor that takes message and sender
    ''' strings, producing an empty SMS for the user to fill in.
    ''' </summary>
    Private Sub mainNewSMS_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainNewSMS.Click
        ' Re-attaches the outbox ItemAdd watcher before a new SMS can be queued.
        addOutboxMonitor()
        Dim ftSMS As New SysalioSMS(olApp, DirectCast(Nothing, String), DirectCast(Nothing, String))
        ftSMS.Display()
        ftSMS = Nothing
    End Sub

    Private Sub mainSendSMS_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainSendSMS.Click
        addOutboxMonitor()
        sendUnsentSMS()
    End Sub

    Private Sub mainAllSynch_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainAllSynch.Click
        backup(backupMode.all)
    End Sub

    Private Sub mainSMSSynch_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainSMSSynch.Click
        backup(backupMode.sms)
    End Sub

    Private Sub mainContSynch_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles mainContSynch.Click
        backup(backupMode.phonebook)
    End Sub

    ''' <summary>
    ''' The Tag chooses which Options panel opens. An unknown tag opens the dialog at its default
    ''' panel, and any exception is ignored.
    ''' </summary>
    Private Sub insIcon_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles insIcon.Click
        Try

            Dim ftO As New Options
            Dim t As String = Ctrl.Tag

            If t = "SysalioMail insIcon" Then
                ftO.ShowNode(Options.SelectedPanel.Mail)
            ElseIf t = "SysalioCalendar insIcon" Then
                ftO.ShowNode(Options.SelectedPanel.Calendar)
            ElseIf t = "SysalioContacts insIcon" Then
                ftO.ShowNode(Options.SelectedPanel.Contacts)
            ElseIf t = "SysalioTasks insIcon" Then
                ftO.ShowNode(Options.SelectedPanel.Tasks)
            End If
            ftO.ShowDialog()
            ftO = Nothing
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each item type maps to a different SysalioSMS constructor: mail with SendAsSMS, appointment
    ''' and task with a Nothing second argument, and contact with only the item.
    ''' </summary>
    Private Sub insSendAsSMS_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles insSendAsSMS.Click
        addOutboxMonitor()
        Dim ftSMS As SysalioSMS
        Dim t As String = Ctrl.Tag
        If t = "SysalioMail insSendAsSMS" Then
            ftSMS = New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.MailItem), SysalioSMS.Type.SendAsSMS)
        ElseIf t = "SysalioCalendar insSendAsSMS" Then
            ftSMS = New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.AppointmentItem), Nothing)
        ElseIf t = "SysalioContacts insSendAsSMS" Then
            ftSMS = New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.ContactItem))
        ElseIf t = "SysalioTasks insSendAsSMS" Then
            ftSMS = New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.TaskItem), Nothing)
        End If

        ftSMS.Display()
        ftSMS = Nothing
    End Sub

    Private Sub insReplyAsSMS_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles insReplyAsSMS.Click
        If Ctrl.Tag = "SysalioMail insReplyAsSMS" Then
            addOutboxMonitor()
            Dim ftSMS As New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.MailItem), SysalioSMS.Type.ReplyAsSMS)
            ftSMS.Display()
            ftSMS = Nothing
        End If
    End Sub

    Private Sub insReplyAllAsSMS_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles insReplyAllAsSMS.Click
        If Ctrl.Tag = "SysalioMail insReplyAllAsSMS" Then
            addOutboxMonitor()
            Dim ftSMS As New SysalioSMS(olApp, DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.MailItem), SysalioSMS.Type.ReplyAllAsSMS)
            ftSMS.Display()
            ftSMS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only mail and contact windows are handled here. A mail body goes into a phone folder through
    ''' ftNokiaSMS, and a contact goes to the phone through SysalioNokiaContact.ContactsCreate; both
    ''' report the result with alert.
    ''' </summary>
    Private Sub insSendToPhone_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles insSendToPhone.Click
        Dim t As String = Ctrl.Tag
        If t = "SysalioMail insSendToPhone" Then
            Dim olMI As Outlook.MailItem = DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.MailItem)
            ' Stores the mail body as a message in a "LorviLio" folder on the phone, not as an
            ' outgoing SMS.
            If ftNokiaSMS.SMSCreate(olMI.Body, ftNokiaSMS.FolderCreate("LorviLio")) = True Then
                alert("Sending to phone complete!")
            Else
                alert("Cannot send to phone! Check for proper connection to phone, or that you have enough memory space left")
            End If
            olMI = Nothing
        ElseIf t = "SysalioContacts insSendToPhone" Then
            Dim olCI As Outlook.ContactItem = DirectCast(olApp.ActiveInspector.CurrentItem, Outlook.ContactItem)
            Dim ftCont As New SysalioNokiaContact()
            If ftCont.ContactsCreate(olCI) = True Then
                alert("Sending to phone complete!")
            Else
                alert("Cannot send to phone! Check for proper connection to phone")
            End If
            olCI = Nothing
            ftCont = Nothing
        End If
    End Sub

#Region "Common vars, Functions and Subroutines 2"
    ''' <summary>
    ''' Assigns the SMS outbox Items to the WithEvents field. Keeping this reference in a field is
    ''' what keeps ItemAdd firing, and each call replaces the previous collection.
    ''' </summary>
    Private Sub addOutboxMonitor()
        Dim ftSG As New SysalioSMSGeneral(olApp)
        olItems = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSOutbox).Items
        ftSG = Nothing
    End Sub

    ''' <summary>
    ''' The returned strings are the suffix used for bar names, bitmap resources and button tags,
    ''' and the Tag checks in the click handlers compare against these exact values.
    ''' </summary>
    Private Function checkItemType(ByVal item As Object) As String
        If TypeOf item Is Outlook.MailItem Then
            Return "Mail"
        ElseIf TypeOf item Is Outlook.ContactItem Then
            Return "Contacts"
        ElseIf TypeOf item Is Outlook.AppointmentItem Then
            Return "Calendar"
        ElseIf TypeOf item Is Outlook.TaskItem Then
            Return "Tasks"
        End If
        Return Nothing
    End Function

    Friend Enum backupMode
        phonebook
        sms
        all
    End Enum

    ''' <summary>
    ''' Checks the phone first. If it is disconnected an alert is shown, and if Connected itself
    ''' throws the sub exits silently. Each mode then asks for a phone number, which names the
    ''' backup folders; cancelling the prompt does nothing.
    ''' </summary>
    Friend Sub backup(ByVal bm As backupMode)
        Try
            If ftNokiaPhone.Connected = False Then
                alert("Phone Not Connected!")
                Exit Sub
            End If
        Catch
            Exit Sub
        End Try

        Select Case bm
            Case backupMode.phonebook
                Dim frm As New frmPhonePrompt
                If frm.ShowDialog() = DialogResult.OK Then
                    backupPhonebook(frm.GetPhoneNumber)
                End If
                frm = Nothing
            Case backupMode.sms
                Dim frm As New frmPhonePrompt
                If frm.ShowDialog() = DialogResult.OK Then
                    backupSMS(frm.GetPhoneNumber)
                End If
                frm = Nothing
            ' For all, SMS is backed up before the phonebook, and both use the same entered
            ' number.
            Case backupMode.all
                Dim frm As New frmPhonePrompt
                If frm.ShowDialog() = DialogResult.OK Then
                    backupSMS(frm.GetPhoneNumber)
                    backupPhonebook(frm.GetPhoneNumber)
                End If
                frm = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Replaces the Outlook folder named after the phone number and phone folder with a fresh one,
    ''' then copies every SMS from the chosen phone folder into it.
    ''' </summary>
    Friend Sub backupSMS(ByVal phoneNumber As String)
        Try
            Dim frmFolder As New frmPhoneFolderPrompt

            If frmFolder.ShowDialog() = DialogResult.OK Then
                alert("Please wait!")

                Dim phoneFolder As String()
                Dim indices As String()
                Dim i As Integer
                Dim sms As String()
                phoneFolder = frmFolder.GetFolder
                ' phoneFolder(0) is the phone folder code and must fit a Byte (0 to 255). Otherwise
                ' CByte throws and the outer Catch reports an unknown error. phoneFolder(1) is only
                ' used in the folder name, for example "0123 SMS Backup (Inbox)".
                Dim folderCode As Byte = CByte(phoneFolder(0))
                Dim toFold As String = phoneNumber & " SMS Backup (" & phoneFolder(1) & ")"
                ' indices lists the messages in the phone folder, and each one is fetched below by
                ' folder code and index.
                indices = ftNokiaSMS.SMSRetrieveIndices(folderCode)
                Dim ftSG As New SysalioSMSGeneral(olApp)
                Dim f As Outlook.MAPIFolder = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSCustom)
                Dim foldObj As Outlook.MAPIFolder
                ' An existing folder of the same name is renamed with " - Deleted" and then
                ' deleted; if none exists, Item throws. Either way Finally creates the new empty
                ' folder.
                Try
                    foldObj = f.Folders.Item(toFold)
                    foldObj.Name = toFold & " - Deleted"
                    foldObj.Delete()
                Catch
                Finally
                    foldObj = f.Folders.Add(toFold)
                End Try
                f = Nothing
                ' A failure while reading any message ends the copy loop silently, and "Backup
                ' complete!" is still shown with the messages copied so far.
                Try
                    For i = 0 To indices.GetUpperBound(0)
                        ' sms(1) is passed as the message and sms(0) as the sender, the same
                        ' argument order as the received-SMS path.
                        sms = ftNokiaSMS.SMSRetrieve(folderCode, indices(i))
                        Dim ftSMS As New SysalioSMS(olApp, sms(1), sms(0))
                        ftSMS.Receive(foldObj, False)
                        ftSMS = Nothing
                    Next i
                Catch
                End Try
                indices = Nothing
                sms = Nothing

                foldObj = Nothing
                ftSG = Nothing

                alert("Backup complete!")
            End If
        Catch
            alert("An unknown error has occured!")
        End Try
    End Sub

    ''' <summary>
    ''' Example: phone number "0123" gives the folder "0123 Phonebook Backup" under the SMS custom
    ''' folder, created as a contacts folder. Any earlier folder of that name is renamed and deleted
    ''' first, the same way as in backupSMS.
    ''' </summary>
    Friend Sub backupPhonebook(ByVal phoneNumber As String)
        alert("Please wait!")
        Try
            Dim ftCont As New SysalioNokiaContact(olApp)
            Dim i As Integer
            Dim contacts As Outlook.ContactItem()
            contacts = ftCont.ContactsRetrieveAllContacts
            ftCont = Nothing

            Dim ftSG As New SysalioSMSGeneral(olApp)
            Dim f As Outlook.MAPIFolder = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSCustom)
            Dim folderCont As String
            Dim folderObj As Outlook.MAPIFolder
            folderCont = phoneNumber & " Phonebook Backup"
            Try
                folderObj = f.Folders.Item(folderCont)
                folderObj.Name = folderCont & " - Deleted"
                folderObj.Delete()
            Catch
            Finally
                folderObj = f.Folders.Add(folderCont, Outlook.OlDefaultFolders.olFolderContacts)
            End Try
            f = Nothing

            ' Each contact item returned from the phone is moved into the new folder. An empty
            ' array has an upper bound of -1, so the loop does not run, while a Nothing result
            ' throws and shows the unknown error alert.
            For i = 0 To contacts.GetUpperBound(0)
                contacts(i).Move(folderObj)

            Next i
            folderObj = Nothing
            contacts = Nothing
            alert("Backup complete!")
        Catch
            alert("An unknown error has occured!")
        End Try
    End Sub

    ''' <summary>
    ''' If the registration dialog is cancelled, the bar is removed and the add-in is switched off
    ''' through COMAddIns, which makes Outlook call OnDisconnection.
    ''' </summary>
    Private Sub checkProductRegistered()
        If ftReg.CheckCustomerInformation(productCode) = DialogResult.Cancel Then
            olApp.ActiveExplorer.CommandBars.Item("LorviLio").Delete()
            olApp.COMAddIns.Item("LorviLio.Connect").Connect = False
        End If
    End Sub

    ''' <summary>
    ''' The dropdown is rebuilt with a single entry, the phone model or "Disconnected". Its list is
    ''' 1-based, so ListIndex 1 selects that only entry.
    ''' </summary>
    Private Sub drawConnections()
        mainConnection.Clear()
        If ftNokiaPhone.Connected Then
            mainConnection.AddItem(ftNokiaPhone.PhoneModel)
        Else
            mainConnection.AddItem("Disconnected")
        End If
        mainConnection.ListIndex = 1
    End Sub

    Private Sub buildShortcuts()
        ' Any failure, such as a missing LorviLio Inbox folder or Outlook Bar pane, silently skips
        ' the rest.
        On Error Resume Next
        ' The shortcut target is the "Inbox" subfolder of a "LorviLio" folder at the same level as
        ' the default Inbox.
        Dim ft As Outlook.MAPIFolder = olNameSpace.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Parent.Folders.Item("LorviLio").Folders.Item("Inbox")
        Dim c As Integer
        Dim i As Integer
        Dim obp As Outlook.OutlookBarPane = olApp.ActiveExplorer.Panes.Item("OutlookBar")
        Dim obg As Outlook.OutlookBarGroup = obp.Contents.Groups.Item(1)
        Dim obs As Outlook.OutlookBarShortcut
        Dim obss As Outlook.OutlookBarShortcuts = obg.Shortcuts
        c = 0
        For i = obss.Count To 1 Step -1
            obs = obss.Item(i)
            If obs.Name = "LorviLio" Then
                c += 1
            End If
        Next i
        ' Acts only when there is not exactly one "LorviLio" shortcut. Every copy is removed and a
        ' single new one is added, so zero and duplicate shortcuts both end as one.
        If c <> 1 Then
            ' Example with two copies: the first pass removes one and sets c to 0, the second
            ' removes the other, and the third finds none, leaves c at 1 and ends. Removing one
            ' per pass keeps indexes valid after each Remove.
            While c <> 1
                c = 1
                For i = 1 To obss.Count
                    obs = obss.Item(i)
                    If obs.Name = "LorviLio" Then
                        obss.Remove(i)
                        c = 0
                        Exit For
                    End If
                Next i
            End While
            obs = obss.Add(ft, "LorviLio")
        End If
        ft = Nothing
        obp = Nothing
        obg = Nothing
        obss = Nothing
        obs = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing when the alert screen is turned off in the registry; otherwise it reuses the
    ''' open alert window or creates it with the message.
    ''' </summary>
    Private Sub alert(ByVal s As String)
        If ftReg.AlertScreenEnabled = False Then
            Exit Sub
        Else
            If Not alertForm Is Nothing Then
                alertForm.ChangeMessage(s)
            Else
                alertForm = New frmAlert(s)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both auto-backup flags set run backup all, only the phonebook flag runs phonebook, and only
    ''' the SMS flag runs sms. Sending unsent SMS is checked on its own afterwards.
    ''' </summary>
    Private Sub performOnPhoneConnected()
        If ftRegPhone.AutoBackupPhonebook Then
            If ftRegPhone.AutoBackupSMS Then
                backup(backupMode.all)
            Else
                backup(backupMode.phonebook)
            End If
        Else
            If ftRegPhone.AutoBackupSMS Then
                backup(backupMode.sms)
            End If
        End If
        If ftRegPhone.AutoSendUnsentSMS Then
            sendUnsentSMS()

        End If
    End Sub

    ''' <summary>
    ''' Sends each outbox mail whose subject starts with "SMS Sending: " to its To address through
    ''' the phone. Whether or not the send succeeds, the item is renamed, for example "SMS Sending:
    ''' Hi" becomes "SMS Sent: Hi", moved to the SMS sent folder and marked read.
    ''' </summary>
    Private Sub sendUnsentSMS()
        If ftNokiaPhone.Connected = False Then
            alert("Phone Not Connected!")
            Exit Sub
        End If

        Dim ftSG As New SysalioSMSGeneral(olApp)
        Dim ot As Outlook.MAPIFolder = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSOutbox)
        Dim oi As Object
        ' An empty outbox exits here, so neither "Sending SMS..." nor the completion alert is
        ' shown.
        If ot.Items.Count = 0 Then
            Exit Sub
        Else
            alert("Sending SMS...")
            ' A snapshot of the items: moving an item out of ot.Items while enumerating it would
            ' skip the next one.
            For Each oi In ot.Items.Cast(Of Object)().ToList()
                If TypeOf oi Is Outlook.MailItem Then
                    Dim mail As Outlook.MailItem = DirectCast(oi, Outlook.MailItem)
                    If mail.Subject.StartsWith("SMS Sending: ") Then
                        ' On failure the user is told through a notice stored like a received SMS
                        ' from "LorviLio System", but the item is still renamed and moved below.
                        If ftNokiaSMS.SMSSend(mail.Body, mail.To) = False Then
                            Dim ftSMS As New SysalioSMS(olApp, "Message could not be sent to " & mail.To.Trim & vbCrLf & _
                            "Please check your address book and send again!", "LorviLio System")
                            ftSMS.Receive(Nothing, True)
                            ftSMS = Nothing
                        End If
                        mail.Subject = mail.Subject.Replace("SMS Sending: ", "SMS Sent: ")
                        ' mail is reassigned to the returned item so UnRead is set on that item.
                        mail = ftSG.MoveToFolder(mail, SysalioSMSGeneral.Folder.SMSSent)
                        mail.UnRead = False
                    End If
                    mail = Nothing
                End If
            Next oi
        End If
        ftSG = Nothing
        ot = Nothing
        alert("SMS Sending Complete!")
    End Sub

#End Region

End Class
