' Runs a settings dialog whose pages are chosen from a tree. Selecting a node maps its path to one
' panel, fills that panel's controls from a new settings object, and hides the form's other
' top-level panels. Change handlers re-enable Button3. apply finds the visible panel and runs that
' page's apply function, which copies control values back onto a new settings object and can
' refuse with a message. Button1 applies and closes only on success, Button2 closes without
' applying, and ShowNode jumps to a page by selecting its tree node, so each page's load and apply
' must map controls to the same properties.
Imports Microsoft.Win32
Imports ftreg

Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses in this file bind to these controls; the labels
    ''' get no handlers here and are only written to, as FMNLabel6 and FMNLabel7 are by
    ''' FMNTextBox1_TextChanged.
    ''' </summary>
    Private WithEvents GCILabel8 As System.Windows.Forms.Label
    Private WithEvents FMNPanel1 As System.Windows.Forms.Panel
    Private WithEvents FMNLabel9 As System.Windows.Forms.Label
    Private WithEvents FMNLabel8 As System.Windows.Forms.Label
    Private WithEvents FMNLabel14 As System.Windows.Forms.Label
    Private WithEvents FMNLabel11 As System.Windows.Forms.Label
    Private WithEvents FMNLabel12 As System.Windows.Forms.Label
    Private WithEvents FMNLabel13 As System.Windows.Forms.Label
    Private WithEvents FMNLabel10 As System.Windows.Forms.Label
    Private WithEvents FMNLabel7 As System.Windows.Forms.Label
    Private WithEvents FMNLabel6 As System.Windows.Forms.Label
    Private WithEvents FMNCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents FMNTextBox1 As System.Windows.Forms.TextBox
    Private WithEvents FMNComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents PCheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents PCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents PCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents GPRPanel1 As System.Windows.Forms.Panel
    Private WithEvents GCPanel1 As System.Windows.Forms.Panel
    Private WithEvents GPPanel1 As System.Windows.Forms.Panel
    Private WithEvents FCAPanel1 As System.Windows.Forms.Panel
    Private WithEvents GPCheckBox4 As System.Windows.Forms.CheckBox

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Expanding every node makes nested pages such as Mail\SysalioNotification visible without
        ' the user opening their parents first.
        TreeView1.ExpandAll()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Dim panelName As String
        ' FullPath joins node texts with the tree's path separator, so these strings must match
        ' both the node texts and that separator exactly; a renamed node falls to Case Else.
        Select Case e.Node.FullPath
            Case "General\Product Registration"
                panelName = "GPRPanel1"
                loadCustomerInfo()
            Case "General\Configurations"
                panelName = "GCPanel1"
                loadGeneralPreferences()
            Case "General\Phone"
                panelName = "GPPanel1"
                loadPhonePreferences()
            Case "LorviLio\Mail"
                panelName = "FMPanel1"
                loadSysalioMail()
            Case "LorviLio\Mail\SysalioNotification"
                panelName = "FMNPanel1"
                loadSysalioMailNotification()
            Case "LorviLio\Contacts"
                panelName = "FCOPanel1"
                loadSysalioContacts()
            Case "LorviLio\Calendar"
                panelName = "FCAPanel1"
                loadSysalioCalendar()
            Case "LorviLio\Tasks"
                panelName = "FTPanel1"
                loadSysalioTasks()
            Case Else
                ' Nodes without a page, such as the top-level parents, leave the current panel and
                ' the Button3 state unchanged.
                Exit Sub
        End Select
        ' Disabled after the load call, not before: loading assigns control values, which fires
        ' the TextChanged and CheckedChanged handlers that enable Button3, so a freshly loaded
        ' page starts with nothing to apply.
        Button3.Enabled = False
        Dim c As Control
        ' Only panels placed directly on the form are toggled; the one whose Name equals panelName
        ' is shown, so a name with no matching panel leaves every such panel hidden.
        For Each c In Me.Controls
            If TypeOf c Is Panel Then
                If c.Name = panelName Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
            End If
        Next
        c = Nothing
    End Sub

    ''' <summary>
    ''' The OK button saves the visible page and then closes. When the page's validation fails,
    ''' the dialog stays open with the values entered.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If apply() Then Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without calling apply, so changes made since the last Button3 click are not
        ' written.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The result of apply is not checked, so Button3 is turned off even when validation showed
        ' a message and nothing was assigned.
        apply()
        Button3.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes only the page that is currently visible, and returns False when that page's
    ''' validation fails. Edits made on a page and left without applying are not stored, because
    ''' selecting another node reloads from storage when the page is shown again.
    ''' </summary>
    Private Function apply() As Boolean
        ' Starts True, so a form with no visible panel, or a visible panel not listed below,
        ' counts as applied.
        apply = True
        Dim c As Control
        For Each c In Me.Controls
            If TypeOf c Is Panel Then
                If c.Visible Then
                    ' Each case runs the apply function of the page whose panel name
                    ' TreeView1_AfterSelect uses; the two name lists must stay in step.
                    Select Case c.Name
                        Case "GPRPanel1"
                            apply = applyCustomerInfo()
                        Case "GCPanel1"
                            apply = applyGeneralPreferences()
                        Case "GPPanel1"
                            apply = applyPhonePreferences()
                        Case "FMPanel1"
                            apply = applySysalioMail()
                        Case "FMNPanel1"
                            apply = applySysalioMailNotification()
                        Case "FCOPanel1"
                            apply = applySysalioContacts()
                        Case "FCAPanel1"
                            apply = applySysalioCalendar()
                        Case "FTPanel1"
                            apply = applySysalioTasks()
                        Case Else
                    End Select
                    ' Stops at the first visible panel, relying on AfterSelect keeping at most one
                    ' shown.
                    Exit For
                End If
            End If
        Next
        c = Nothing
    End Function

    Public Sub ShowNode(ByVal p As SelectedPanel)
        Dim nodeToSelect As TreeNode = Nothing
        Select Case p
            Case SelectedPanel.ProductRegistration
                ' Indexes mirror the tree layout: node 0 holds three General pages, node 1 holds
                ' Mail, Contacts, Calendar and Tasks, and the notification page sits under Mail.
                ' Reordering nodes in the designer must be matched here.
                nodeToSelect = TreeView1.Nodes(0).Nodes(0)
            Case SelectedPanel.Configurations
                nodeToSelect = TreeView1.Nodes(0).Nodes(1)
            Case SelectedPanel.Phone
                nodeToSelect = TreeView1.Nodes(0).Nodes(2)
            Case SelectedPanel.Mail
                nodeToSelect = TreeView1.Nodes(1).Nodes(0)
            Case SelectedPanel.MailNotification
                nodeToSelect = TreeView1.Nodes(1).Nodes(0).Nodes(0)
            Case SelectedPanel.Contacts
                nodeToSelect = TreeView1.Nodes(1).Nodes(1)
            Case SelectedPanel.Calendar
                nodeToSelect = TreeView1.Nodes(1).Nodes(2)
            Case SelectedPanel.Tasks
                nodeToSelect = TreeView1.Nodes(1).Nodes(3)
        End Select
        ' If p matches no case, nodeToSelect stays Nothing. Any exception from the assignment is
        ' discarded, so an index that does not exist in the tree fails silently here.
        Try
            ' When the node differs from the current selection, assigning it raises AfterSelect,
            ' which loads and shows the page, so callers get a filled page without further calls.
            TreeView1.SelectedNode = nodeToSelect
        Catch ex As Exception
        End Try
        nodeToSelect = Nothing
    End Sub

#Region "Products Registration"
    Private Sub loadCustomerInfo()
        ' A new settings object is created for each load and dropped afterwards; no settings state
        ' is kept on the form between pages.
        Dim regFC As SysalioRegistry = New SysalioRegistry
        GCITextBox1.Text = regFC.UserName
        GCITextBox2.Text = regFC.UserCompany
        GCITextbox3.Text = regFC.UserMobile
        ' An empty serial puts the page in trial mode; Len of a Nothing string is 0, so an unset
        ' serial counts as empty too.
        If Len(regFC.ProductSerial) = 0 Then
            Dim intDays As Integer = 30
            ' CInt rounds the elapsed days to the nearest whole number, halves to even, so a trial
            ' started 10.6 days ago gives 30 - 11 = 19 days left; a trial date in the future makes
            ' TotalDays negative and the count exceed 30.
            Dim intDayLeft As Integer = intDays - CInt(Now.Subtract(regFC.ProductTrialDate).TotalDays)
            ' Past the trial period the label shows 0 rather than a negative count; exactly 0
            ' falls to the Else branch and reads the same way.
            If intDayLeft < 0 Then
                GCILabel8.Text = "Product Registration: 0 Days Left"
            ElseIf intDayLeft = 1 Then
                GCILabel8.Text = "Product Registration: 1 Day Left"
            Else
                GCILabel8.Text = "Product Registration: " & intDayLeft & " Days Left"
            End If
        Else
            ' When a serial exists it replaces the countdown entirely.
            GCILabel8.Text = "Product Registration: " & regFC.ProductSerial
        End If
        regFC = Nothing
    End Sub

    Private Function applyCustomerInfo() As Boolean
        ' Fields are checked in order, and the first empty one stops with its own message; only
        ' the length is tested, so a value of spaces passes.
        If Len(GCITextBox1.Text) = 0 Then
            MsgBox("User name not set!", , "LorviLio Options")
            Return False
        End If
        If Len(GCITextBox2.Text) = 0 Then
            MsgBox("User company not set!", , "LorviLio Options")
            Return False
        End If
        If Len(GCITextbox3.Text) = 0 Then
            MsgBox("User mobile number not set!", , "LorviLio Options")
            Return False
        End If

        ' No property is assigned until all three checks pass, so a refused apply leaves the
        ' settings object untouched.
        Dim regFC As SysalioRegistry = New SysalioRegistry
        regFC.UserName = GCITextBox1.Text
        regFC.UserCompany = GCITextBox2.Text
        regFC.UserMobile = GCITextbox3.Text
        regFC = Nothing
        Return True
    End Function

    ''' <summary>
    ''' These text handlers also fire while loadCustomerInfo fills the boxes, which is why
    ''' AfterSelect disables Button3 after loading.
    ''' </summary>
    Private Sub GCITextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GCITextBox1.TextChanged
        Button3.Enabled = True
    End Sub

    Private Sub GCITextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GCITextBox2.TextChanged
        Button3.Enabled = True
    End Sub

    Private Sub GCITextbox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GCITextbox3.TextChanged
        Button3.Enabled = True
    End Sub
#End Region

#Region "General Configurations"
    ''' <summary>
    ''' Reads four flags and the dismiss time into the General Configurations controls from a new
    ''' SysalioRegistry object.
    ''' </summary>
    Private Sub loadGeneralPreferences()
        Dim regFT As SysalioRegistry = New SysalioRegistry
        GPCheckBox1.Checked = regFT.SplashScreenEnabled
        GPCheckBox2.Checked = regFT.AlertScreenEnabled
        GPCheckBox3.Checked = regFT.AlertScreenDismissEnabled
        GPCheckBox4.Checked = regFT.AllowOutlookTray
        ' The stored number is used directly as a list position, so it must lie between -1 and the
        ' item count minus one, or the assignment throws ArgumentOutOfRangeException.
        GPComboBox1.SelectedIndex = regFT.AlertScreenDismissTime
        ' Set here as well because CheckedChanged fires only when Checked actually changes, so
        ' loading an unchanged value would not run GPCheckBox3_CheckedChanged.
        GPComboBox1.Enabled = GPCheckBox3.Checked
        regFT = Nothing
    End Sub

    Private Function applyGeneralPreferences() As Boolean
        Dim regFT As SysalioRegistry = New SysalioRegistry
        regFT.SplashScreenEnabled = GPCheckBox1.Checked
        regFT.AlertScreenEnabled = GPCheckBox2.Checked
        regFT.AlertScreenDismissEnabled = GPCheckBox3.Checked
        regFT.AllowOutlookTray = GPCheckBox4.Checked
        ' Stored as the list position, mirroring how loadGeneralPreferences reads it; reordering
        ' the combo items changes what saved values select.
        regFT.AlertScreenDismissTime = GPComboBox1.SelectedIndex
        regFT = Nothing
        ' This page has no validation, so its apply returns True unconditionally.
        Return True
    End Function

    Private Sub GPCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPCheckBox1.CheckedChanged
        Button3.Enabled = True
    End Sub

    Private Sub GPCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPCheckBox2.CheckedChanged
        Button3.Enabled = True
    End Sub

    Private Sub GPCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPCheckBox3.CheckedChanged
        ' Keeps the dismiss-time combo usable only while GPCheckBox3 is checked, the same rule
        ' loadGeneralPreferences applies on load.
        GPComboBox1.Enabled = GPCheckBox3.Checked
        Button3.Enabled = True
    End Sub

    Private Sub GPCheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPCheckBox4.CheckedChanged
        Button3.Enabled = True
        ' Shown on every change of Checked, including one made by loadGeneralPreferences when the
        ' loaded value differs from the box's current state.
        MsgBox("Requires Outlook to be restarted for this to take effect!", , "LorviLio")
    End Sub
    Private Sub GPComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPComboBox1.SelectedIndexChanged
        Button3.Enabled = True
    End Sub
#End Region

#Region "Phone Configurations"
    ''' <summary>
    ''' Same pattern as the general page, using a SysalioRegistryPhone object and three independent
    ''' flags with no dependent controls.
    ''' </summary>
    Private Sub loadPhonePreferences()
        Dim regFR As SysalioRegistryPhone = New SysalioRegistryPhone
        PCheckBox1.Checked = regFR.AutoBackupSMS
        PCheckBox2.Checked = regFR.AutoBackupPhonebook
        PCheckBox3.Checked = regFR.AutoSendUnsentSMS
        regFR = Nothing
    End Sub

    Private Function applyPhonePreferences() As Boolean
        Dim regFR As SysalioRegistryPhone = New SysalioRegistryPhone
        regFR.AutoBackupSMS = PCheckBox1.Checked
        regFR.AutoBackupPhonebook = PCheckBox2.Checked
        regFR.AutoSendUnsentSMS = PCheckBox3.Checked
        regFR = Nothing
        Return True
    End Function

    Private Sub PCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCheckBox1.CheckedChanged
        Button3.Enabled = True
    End Sub

    Private Sub PCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCheckBox2.CheckedChanged
        Button3.Enabled = True
    End Sub

    Private Sub PCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCheckBox3.CheckedChanged
        Button3.Enabled = True
    End Sub
#End Region

#Region "Mail Preferences"
    Private Sub loadSysalioMail()
        Dim regFMP As SysalioRegistryMail = New SysalioRegistryMail
        FMCheckBox1.Checked = regFMP.ShowAttachments
        FMCheckBox2.Checked = regFMP.ShowBCC
        FMCheckBox3.Checked = regFMP.ShowBody
        FMCheckBox4.Checked = regFMP.ShowCC
        FMCheckBox5.Checked = regFMP.ShowDateReceived
        FMCheckBox6.Checked = regFMP.ShowFlagStatus
        FMCheckBox7.Checked = regFMP.ShowFrom
        FMCheckBox8.Checked = regFMP.ShowImportance
        FMCheckBox9.Checked = regFMP.ShowReadReceipt
        FMCheckBox10.Checked = regFMP.ShowSubject
        FMCheckBox11.Checked = regFMP.ShowTo

        regFMP = Nothing
        ' Called explicitly so FMComboBox1 shows the preset matching the loaded boxes even when no
        ' box changed and no CheckedChanged fired.
        mailCheckbox()
    End Sub

    ''' <summary>
    ''' Writes back the same eleven box-to-property pairs that loadSysalioMail reads; FMCheckBox12
    ''' and the preset combo are not assigned.
    ''' </summary>
    Private Function applySysalioMail() As Boolean
        Dim regFMP As SysalioRegistryMail = New SysalioRegistryMail
        regFMP.ShowAttachments = FMCheckBox1.Checked
        regFMP.ShowBCC = FMCheckBox2.Checked
        regFMP.ShowBody = FMCheckBox3.Checked
        regFMP.ShowCC = FMCheckBox4.Checked
        regFMP.ShowDateReceived = FMCheckBox5.Checked
        regFMP.ShowFlagStatus = FMCheckBox6.Checked
        regFMP.ShowFrom = FMCheckBox7.Checked
        regFMP.ShowImportance = FMCheckBox8.Checked
        regFMP.ShowReadReceipt = FMCheckBox9.Checked
        regFMP.ShowSubject = FMCheckBox10.Checked
        regFMP.ShowTo = FMCheckBox11.Checked
        regFMP = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Applies a preset by rewriting every checkbox on FMPanel1 except FMCheckBox12: 0 checks only
    ''' FMCheckBox3, 1 adds FMCheckBox10, 2 checks boxes 2, 3, 4, 7, 10 and 11, and 3 checks all;
    ''' any other index, including 4, changes nothing.
    ''' </summary>
    Private Sub FMComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMComboBox1.SelectedIndexChanged
        Dim c As CheckBox
        Dim oc As Control
        Select Case FMComboBox1.SelectedIndex
            Case 0
                ' Each Checked change runs mailCheckbox, which may set the combo to 4 for an
                ' in-between state and re-enter this handler, where Case Else does nothing. The
                ' loop continues because the index was read once. For example, choosing 0 from
                ' preset 3 shows 4 until the last uncheck leaves only FMCheckBox3, which maps back
                ' to 0 and re-runs this case with nothing left to change.
                For Each oc In FMPanel1.Controls
                    If TypeOf oc Is CheckBox Then
                        c = CType(oc, CheckBox)
                        If c.Name = "FMCheckBox3" Then
                            c.Checked = True
                        ElseIf c.Name = "FMCheckBox12" Then
                            ' do nothing
                        Else
                            c.Checked = False
                        End If
                    End If
                Next
            Case 1
                For Each oc In FMPanel1.Controls
                    If TypeOf oc Is CheckBox Then
                        c = CType(oc, CheckBox)
                        If c.Name = "FMCheckBox3" Or c.Name = "FMCheckBox10" Then
                            c.Checked = True
                        ElseIf c.Name = "FMCheckBox12" Then
                            ' do nothing
                        Else
                            c.Checked = False
                        End If
                    End If
                Next
            Case 2
                For Each oc In FMPanel1.Controls
                    If TypeOf oc Is CheckBox Then
                        c = CType(oc, CheckBox)
                        If c.Name = "FMCheckBox2" Or c.Name = "FMCheckBox3" Or c.Name = "FMCheckBox4" Or c.Name = "FMCheckBox7" Or c.Name = "FMCheckBox10" Or c.Name = "FMCheckBox11" Then
                            c.Checked = True
                        ElseIf c.Name = "FMCheckBox12" Then
                            ' do nothing
                        Else
                            c.Checked = False
                        End If
                    End If
                Next
            Case 3
                For Each oc In FMPanel1.Controls
                    If TypeOf oc Is CheckBox Then
                        c = CType(oc, CheckBox)
                        ' FMCheckBox12 is skipped by every preset and ignored by mailCheckbox, so
                        ' it keeps whatever state it had.
                        If c.Name = "FMCheckBox12" Then
                            ' do nothing
                        Else
                            c.Checked = True
                        End If
                    End If
                Next
            Case Else

        End Select
        c = Nothing
        oc = Nothing
    End Sub

    ''' <summary>
    ''' Every mail box handler funnels into mailCheckbox, so the preset combo follows manual edits.
    ''' </summary>
    Private Sub FMCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox1.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox2.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox3.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox4.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox5.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox6.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox7.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox8.CheckedChanged
        mailCheckbox()
    End Sub

    Private Sub FMCheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox9.CheckedChanged
        mailCheckbox()
    End Sub
    Private Sub FMCheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox10.CheckedChanged
        mailCheckbox()
    End Sub
    Private Sub FMCheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMCheckBox11.CheckedChanged
        mailCheckbox()
    End Sub
    ''' <summary>
    ''' Maps the eleven mail boxes back to a preset index, the inverse of
    ''' FMComboBox1_SelectedIndexChanged; any combination that is not exactly one of the four
    ''' presets selects index 4, so FMComboBox1 must hold at least five items. Checking FMCheckBox10
    ''' while only FMCheckBox3 is set moves the combo from 0 to 1.
    ''' </summary>
    Private Sub mailCheckbox()
        If FMCheckBox1.Checked = False And _
                            FMCheckBox2.Checked = False And _
                            FMCheckBox3.Checked = True And _
                            FMCheckBox4.Checked = False And _
                            FMCheckBox5.Checked = False And _
                            FMCheckBox6.Checked = False And _
                            FMCheckBox7.Checked = False And _
                            FMCheckBox8.Checked = False And _
                            FMCheckBox9.Checked = False And _
                            FMCheckBox10.Checked = False And _
                            FMCheckBox11.Checked = False Then

            FMComboBox1.SelectedIndex = 0
        ElseIf FMCheckBox1.Checked = False And _
                            FMCheckBox2.Checked = False And _
                            FMCheckBox3.Checked = True And _
                            FMCheckBox4.Checked = False And _
                            FMCheckBox5.Checked = False And _
                            FMCheckBox6.Checked = False And _
                            FMCheckBox7.Checked = False And _
                            FMCheckBox8.Checked = False And _
                            FMCheckBox9.Checked = False And _
                            FMCheckBox10.Checked = True And _
                            FMCheckBox11.Checked = False Then
            FMComboBox1.SelectedIndex = 1
        ElseIf FMCheckBox1.Checked = False And _
                            FMCheckBox2.Checked = True And _
                            FMCheckBox3.Checked = True And _
                            FMCheckBox4.Checked = True And _
                            FMCheckBox5.Checked = False And _
                            FMCheckBox6.Checked = False And _
                            FMCheckBox7.Checked = True And _
                            FMCheckBox8.Checked = False And _
                            FMCheckBox9.Checked = False And _
                            FMCheckBox10.Checked = True And _
                            FMCheckBox11.Checked = True Then
            FMComboBox1.SelectedIndex = 2
        ElseIf FMCheckBox3.Checked = True And _
                            FMCheckBox1.Checked = True And _
                            FMCheckBox2.Checked = True And _
                            FMCheckBox4.Checked = True And _
                            FMCheckBox5.Checked = True And _
                            FMCheckBox6.Checked = True And _
                            FMCheckBox7.Checked = True And _
                            FMCheckBox8.Checked = True And _
                            FMCheckBox9.Checked = True And _
                            FMCheckBox10.Checked = True And _
                            FMCheckBox11.Checked = True Then
            FMComboBox1.SelectedIndex = 3
        Else
            FMComboBox1.SelectedIndex = 4
        End If
        ' Enables Button3 even when called from loadSysalioMail; AfterSelect turns it off again
        ' after loading.
        Button3.Enabled = True
    End Sub
#End Region

#Region "Mail Notification"
    Private Sub loadSysalioMailNotification()
        Dim regFMP As SysalioRegistryMail = New SysalioRegistryMail
        ' Assigning different text raises FMNTextBox1_TextChanged, which refreshes the character
        ' and SMS counts in FMNLabel6 and FMNLabel7.
        FMNTextBox1.Text = regFMP.NotificationMessage
        FMNCheckBox1.Checked = regFMP.NotificationIdentifiersEnabled
        ' The stored mode is a list position and must be within the combo's index range; the
        ' enable and disable handler runs only if the index actually changes.
        FMNComboBox1.SelectedIndex = regFMP.NotificationMode
        regFMP = Nothing
    End Sub

    Private Function applySysalioMailNotification() As Boolean
        Dim regFMP As SysalioRegistryMail = New SysalioRegistryMail
        ' The mode is stored as a list position, matching how loadSysalioMailNotification reads
        ' it back.
        regFMP.NotificationMode = FMNComboBox1.SelectedIndex
        regFMP.NotificationMessage = FMNTextBox1.Text
        regFMP.NotificationIdentifiersEnabled = FMNCheckBox1.Checked
        regFMP = Nothing
        Return True
    End Function

    Private Sub FMNComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMNComboBox1.SelectedIndexChanged
        ' Only mode 0 enables the message box, the identifier checkbox and labels 6 to 14; every
        ' other index disables them together.
        If FMNComboBox1.SelectedIndex = 0 Then
            FMNTextBox1.Enabled = True
            FMNCheckBox1.Enabled = True
            FMNLabel6.Enabled = True
            FMNLabel7.Enabled = True
            FMNLabel8.Enabled = True
            FMNLabel9.Enabled = True
            FMNLabel10.Enabled = True
            FMNLabel11.Enabled = True
            FMNLabel12.Enabled = True
            FMNLabel13.Enabled = True
            FMNLabel14.Enabled = True
        Else
            FMNTextBox1.Enabled = False
            FMNCheckBox1.Enabled = False
            FMNLabel6.Enabled = False
            FMNLabel7.Enabled = False
            FMNLabel8.Enabled = False
            FMNLabel9.Enabled = False
            FMNLabel10.Enabled = False
            FMNLabel11.Enabled = False
            FMNLabel12.Enabled = False
            FMNLabel13.Enabled = False
            FMNLabel14.Enabled = False
        End If
        Button3.Enabled = True
    End Sub

    Private Sub FMNTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMNTextBox1.TextChanged
        ' Len counts characters, so Nothing or empty text shows 0.
        FMNLabel6.Text = "No of Chars: " & Len(FMNTextBox1.Text)
        ' Up to 160 characters counts as one SMS; beyond that each part holds 153, so 161
        ' characters give Ceiling(161 / 153) = 2, 306 still give 2, and 307 give 3.
        If Len(FMNTextBox1.Text) > 160 Then
            FMNLabel7.Text = "No of SMS: " & Math.Ceiling(Len(FMNTextBox1.Text) / 153)
        Else
            FMNLabel7.Text = "No of SMS: 1"
        End If
        Button3.Enabled = True
    End Sub

    Private Sub FMNCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMNCheckBox1.CheckedChanged
        Button3.Enabled = True
    End Sub
#End Region

#Region "Contacts Preferences"
    ''' <summary>
    ''' Fills fourteen contact boxes from a new SysalioRegistryContacts object, then calls
    ''' contactsCheckbox once every box is set.
    ''' </summary>
    Private Sub loadSysalioContacts()
        Dim regFCO As SysalioRegistryContacts = New SysalioRegistryContacts
        FCOCheckBox1.Checked = regFCO.ShowAnniversary
        FCOCheckBox2.Checked = regFCO.ShowBirthday
        FCOCheckBox3.Checked = regFCO.ShowBusinessAddress
        FCOCheckBox4.Checked = regFCO.ShowBusinessFaxNumber
        FCOCheckBox5.Checked = regFCO.ShowBusinessHomePage
        FCOCheckBox6.Checked = regFCO.ShowBusinessTelephoneNumber
        FCOCheckBox7.Checked = regFCO.ShowEmailAddress
        FCOCheckBox8.Checked = regFCO.ShowFullName
        FCOCheckBox9.Checked = regFCO.ShowHomeAddress
        FCOCheckBox10.Checked = regFCO.ShowHomeFaxNumber
        FCOCheckBox11.Checked = regFCO.ShowHomeTelephoneNumber
        FCOCheckBox12.Checked = regFCO.ShowMobileTelephoneNumber
        FCOCheckBox13.Checked = regFCO.ShowPagerNumber
        FCOCheckBox14.Checked = regFCO.ShowPersonalHomePage
        regFCO = Nothing
        contactsCheckbox()
    End Sub

    ''' <summary>
    ''' Each checkbox maps to exactly one stored field. The pairs must stay the same as in
    ''' loadSysalioContacts, or a saved value would reload into a different box.
    ''' </summary>
    Private Function applySysalioContacts() As Boolean
        Dim regFCO As SysalioRegistryContacts = New SysalioRegistryContacts
        regFCO.ShowAnniversary = FCOCheckBox1.Checked
        regFCO.ShowBirthday = FCOCheckBox2.Checked
        regFCO.ShowBusinessAddress = FCOCheckBox3.Checked
        regFCO.ShowBusinessFaxNumber = FCOCheckBox4.Checked
        regFCO.ShowBusinessHomePage = FCOCheckBox5.Checked
        regFCO.ShowBusinessTelephoneNumber = FCOCheckBox6.Checked
        regFCO.ShowEmailAddress = FCOCheckBox7.Checked
        regFCO.ShowFullName = FCOCheckBox8.Checked
        regFCO.ShowHomeAddress = FCOCheckBox9.Checked
        regFCO.ShowHomeFaxNumber = FCOCheckBox10.Checked
        regFCO.ShowHomeTelephoneNumber = FCOCheckBox11.Checked
        regFCO.ShowMobileTelephoneNumber = FCOCheckBox12.Checked
        regFCO.ShowPagerNumber = FCOCheckBox13.Checked
        regFCO.ShowPersonalHomePage = FCOCheckBox14.Checked
        regFCO = Nothing
        ' The contacts page has no validation, so its apply returns True unconditionally.
        Return True
    End Function
#End Region

End Class
