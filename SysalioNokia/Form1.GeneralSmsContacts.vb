' Windows Forms front end that shows phone status and manages the phone's SMS folders, messages
' and contacts on separate tabs. Every tab switch reloads that tab's data from the phone, and the
' ftnphone events enable or disable the controls on the non-general tabs as the link comes and
' goes. The SMS tab keeps folderIDs and smsIDs in the same order as the combo box and list box
' items, so a selected index works as an index into them. The contacts tab does the same with the
' contacts array. contactMode (0 view, 1 new, 2 edit) decides what the Save button writes.
Imports System
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Global Variables "

#End Region

#Region " Form Initialization Code"

    ''' <summary>
    ''' Fills the General tab once at startup so the status boxes are correct before any tab switch.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadGeneral()
    End Sub

    ''' <summary>
    ''' Each switch re-reads the newly selected tab's data from the phone, so a tab is never shown
    ''' with data older than its last selection.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                loadGeneral()
            Case 1
                loadSMS()
            Case 2
                loadContact()
            Case 3
                loadCalendar()
            Case 4
                loadTask()
        End Select
    End Sub

#End Region

#Region " Tab 1: General "

    ''' <summary>
    ''' Sets the status boxes from the phone's current state and turns the other tabs' controls on
    ''' or off to match. The title shows WaitTitle while the phone is queried and returns to
    ''' OriginalTitle afterwards.
    ''' </summary>
    Private Sub loadGeneral()
        Me.Text = WaitTitle

        ' With no connection all three boxes read "Disconnected" and the controls on tabs 2 to 5
        ' are disabled, so none of their phone calls can be triggered.
        If ftnphone.Connected = False Then
            T1TextBox1.Text = "Disconnected"
            T1TextBox2.Text = "Disconnected"
            T1TextBox3.Text = "Disconnected"
            disableTabs()
        Else
            T1TextBox1.Text = ftnphone.PhoneModel
            T1TextBox2.Text = "Connected"
            ' The incoming-call state is polled here because the CallIncoming event only covers
            ' calls that start while the form is open.
            If ftnphone.HasCallIncoming = True Then ' A bug that doesnt auto update it...
                T1TextBox3.Text = "Incoming Call"
            Else
                T1TextBox3.Text = "Ready"
            End If
            enableTabs()
        End If

        Me.Text = OriginalTitle
    End Sub

    ''' <summary>
    ''' Raised when the link comes up. It resets the call status to "Ready" regardless of any
    ''' earlier call text and re-enables the other tabs' controls.
    ''' </summary>
    Private Sub ftnphone_PhoneConnected(ByVal phoneModel As String) Handles ftnphone.PhoneConnected
        T1TextBox1.Text = ftnphone.PhoneModel
        T1TextBox2.Text = "Connected"
        T1TextBox3.Text = "Ready"
        enableTabs()
    End Sub

    ''' <summary>
    ''' Mirrors the disconnected branch of loadGeneral so the event path and the load path leave the
    ''' form in the same state.
    ''' </summary>
    Private Sub ftnphone_PhoneDisconnected() Handles ftnphone.PhoneDisconnected
        T1TextBox1.Text = "Disconnected"
        T1TextBox2.Text = "Disconnected"
        T1TextBox3.Text = "Disconnected"
        disableTabs()
    End Sub

    Private Sub ftnphone_CallAnswered() Handles ftnphone.CallAnswered
        T1TextBox3.Text = "Call Answered"
    End Sub

    ''' <summary>
    ''' The caller's number is appended to the status, for example "Incoming Call: 12345".
    ''' </summary>
    Private Sub ftnphone_CallIncoming(ByVal phoneNumber As String) Handles ftnphone.CallIncoming
        T1TextBox3.Text = "Incoming Call: " + phoneNumber

    End Sub

    Private Sub ftnphone_CallMissed() Handles ftnphone.CallMissed
        T1TextBox3.Text = "Call Missed"
    End Sub

    ''' <summary>
    ''' Only the direct child controls of TabPage2 to TabPage5 are switched off. Controls nested
    ''' inside them are disabled through their parent, and the General tab stays usable.
    ''' </summary>
    Private Sub disableTabs()
        Dim tmpControl As Control
        For Each tmpControl In TabPage2.Controls
            tmpControl.Enabled = False
        Next
        For Each tmpControl In TabPage3.Controls
            tmpControl.Enabled = False
        Next
        For Each tmpControl In TabPage4.Controls
            tmpControl.Enabled = False
        Next
        For Each tmpControl In TabPage5.Controls
            tmpControl.Enabled = False
        Next
        tmpControl = Nothing
    End Sub

    ''' <summary>
    ''' Exact counterpart of disableTabs. It re-enables the same direct children of TabPage2 to
    ''' TabPage5.
    ''' </summary>
    Private Sub enableTabs()
        Dim tmpControl As Control
        For Each tmpControl In TabPage2.Controls
            tmpControl.Enabled = True
        Next
        For Each tmpControl In TabPage3.Controls
            tmpControl.Enabled = True
        Next
        For Each tmpControl In TabPage4.Controls
            tmpControl.Enabled = True
        Next
        For Each tmpControl In TabPage5.Controls
            tmpControl.Enabled = True
        Next
        tmpControl = Nothing
    End Sub

#End Region

#Region " Tab 2: SMS "

    ' Load The SMS Tab
    Private Sub loadSMS()
        ' Nothing is read while disconnected, which leaves the SMS tab as it was.
        If ftnphone.Connected = False Then Exit Sub
        refreshT2Combo()
        T2TextBox8.Text = "Ready"
    End Sub

    ' Reload ComboBox
    Private Sub refreshT2Combo(Optional ByVal index As Integer = 0)
        ' Rebuilds the folder combo box and the parallel folderIDs array from the phone, then
        ' selects the given position. That selection raises T2ComboBox1_SelectedIndexChanged,
        ' which loads the message list, so callers pass the current SelectedIndex to stay on the
        ' same folder. The default 0 selects the first folder.
        Me.Text = WaitTitle
        Dim i As Integer
        Dim folders(,) As String

        ' Refresh The Combo Box
        T2ComboBox1.Items.Clear()
        ' The result is a two-row table with one column per folder: row 0 holds the folder id and
        ' row 1 its display name. For example, folders(0, 2) and folders(1, 2) are the id and name
        ' of the third folder.
        folders = ftnsms.FolderRetrieveAll
        ' folderIDs is cleared and then grown one slot per folder, so folderIDs(i) always belongs
        ' to combo item i.
        folderIDs = Nothing
        For i = 0 To folders.GetUpperBound(1)
            T2ComboBox1.Items.Add(folders(1, i))
            ReDim Preserve folderIDs(i)
            folderIDs(i) = CByte(folders(0, i))
        Next

        ' Set the selected Item to index
        T2ComboBox1.SelectedIndex = index
        Erase folders
        Me.Text = OriginalTitle
    End Sub

    ''' <summary>
    ''' Shows the phone's remaining SMS capacity as reported by ftnsms.SMSRemaining.
    ''' </summary>
    Private Sub showSMSMemory()
        T2TextBox9.Text = ftnsms.SMSRemaining.ToString()
    End Sub

    ''' <summary>
    ''' Loads the selected folder's messages. It shows the folder id, clears the detail boxes, fills
    ''' the list with one name per entry of smsIDs and then selects the first message.
    ''' </summary>
    Private Sub T2ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2ComboBox1.SelectedIndexChanged
        Me.Text = WaitTitle

        showSMSMemory()
        ' folderIDs is indexed by the combo position, which matches because refreshT2Combo builds
        ' both in the same loop.
        T2TextBox1.Text = Me.folderIDs(T2ComboBox1.SelectedIndex).ToString()
        T2TextBox2.Text = Nothing
        T2TextBox3.Text = Nothing
        T2TextBox4.Text = Nothing
        T2ListBox1.Items.Clear()

        Try
            ' The old ids are erased first, so a failed retrieval below leaves smsIDs empty
            ' instead of holding another folder's ids.
            Erase smsIDs
            Dim folderID As Byte = folderIDs(T2ComboBox1.SelectedIndex)
            Dim i As Integer

            ' If the retrieval throws, or returns no array so that GetUpperBound fails, the Catch
            ' shows "0 Items" and the list stays empty.
            smsIDs = ftnsms.SMSRetrieveIndices(folderID)

            ' Change the Label
            T2Label1.Text = CStr(Me.smsIDs.GetUpperBound(0) + 1) + " Items"
            ' List item i is the name of smsIDs(i), which keeps later lookups by SelectedIndex
            ' aligned.
            For i = 0 To smsIDs.GetUpperBound(0)
                T2ListBox1.Items.Add(ftnsms.SMSRetrieveName(folderID, smsIDs(i)))
            Next
        Catch
            T2Label1.Text = "0 Items"
        End Try

        ' Selecting item 0 raises T2ListBox1_SelectedIndexChanged and shows the first message. On
        ' an empty list that assignment throws, and the Catch falls back to no selection.
        Try
            T2ListBox1.SelectedIndex = 0
        Catch
            T2ListBox1.SelectedIndex = -1
        End Try

        Me.Text = OriginalTitle
    End Sub

    ' Just Reload The Combobox
    Private Sub T2Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Button1.Click
        ' Re-reads the folders but stays on the current folder, which also reloads its message
        ' list.
        refreshT2Combo(T2ComboBox1.SelectedIndex)
    End Sub

    ' Shows the SMS Message
    Private Sub T2ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2ListBox1.SelectedIndexChanged
        ' Shows the sender and text of the selected message, using the selected folder's id and
        ' the smsIDs entry at the same position as the list item.
        Dim results() As String
        Try
            ' results(0) goes to T2TextBox2 and results(1) to T2TextBox4. Any failure, for example
            ' with no list selection (index -1), is swallowed and leaves the boxes unchanged.
            results = ftnsms.SMSRetrieve(folderIDs(T2ComboBox1.SelectedIndex), smsIDs(T2ListBox1.SelectedIndex))
            T2TextBox2.Text = results(0)
            T2TextBox3.Text = Me.smsIDs(T2ListBox1.SelectedIndex)
            T2TextBox4.Text = results(1)
        Catch

        End Try
        results = Nothing

    End Sub

    ' Delete the selected SMS
    Private Sub T2Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Button2.Click
        ' Without a selection there is no smsIDs entry to delete.
        If T2ListBox1.SelectedIndex = -1 Then
            Exit Sub
        End If
        If MsgBox("Are you sure you want to delete this SMS?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Confirmation") = MsgBoxResult.Yes Then
            Dim ids() As String
            Dim i As Integer
            ' One list entry can carry several comma-separated ids. For example, "3,4" is split
            ' into "3" and "4", and each is deleted as a Short from the selected folder.
            ids = Split(Me.smsIDs(T2ListBox1.SelectedIndex), ",")
            For i = 0 To ids.GetUpperBound(0)
                ftnsms.SMSDelete(Me.folderIDs(Me.T2ComboBox1.SelectedIndex), CType(ids(i), Short))
            Next
            ' The reload refreshes both the folder list and the messages, so the deleted entries
            ' disappear.
            refreshT2Combo(T2ComboBox1.SelectedIndex)
        End If

    End Sub

    ' Create Folder
    Private Sub T2Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Button3.Click
        ' An empty name is rejected before anything is sent to the phone.
        If T2TextBox5.Text.Length = 0 Then
            MsgBox("Please enter a valid folder name!", MsgBoxStyle.Exclamation, "Create Folder")
            Exit Sub
        End If
        ' A separate SysalioNokiaSMS instance is used for this call; the refresh below re-reads
        ' the folders through ftnsms.
        Dim smsObject As New SysalioNokiaSMS ' Create the SMS Object
        smsObject.FolderCreate(T2TextBox5.Text)
        smsObject = Nothing
        T2TextBox5.Text = Nothing
        refreshT2Combo(T2ComboBox1.SelectedIndex)
    End Sub

    ' Create SMS in Saved Folder
    Private Sub T2Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Button4.Click
        ' The message is stored in whichever folder the combo box currently selects. On success
        ' the entry boxes are cleared and the lists reloaded, and the outcome is appended to the
        ' T2TextBox8 log.
        If ftnsms.SMSCreate(T2TextBox7.Text, folderIDs(T2ComboBox1.SelectedIndex)) = True Then
            T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "SMS Successfully Created!" + vbCrLf + "Message:" + vbCrLf + T2TextBox7.Text
            T2TextBox6.Text = Nothing
            T2TextBox7.Text = Nothing
            refreshT2Combo(T2ComboBox1.SelectedIndex)
        Else
            T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "SMS Cannot Be Created!"
        End If

    End Sub

    ' Send the SMS
    Private Sub T2Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2Button5.Click
        ' The local ftnsms shadows the form's field, so this send goes through a fresh
        ' SysalioNokiaSMS instance used only inside this handler.
        Dim ftnsms As New SysalioNokiaSMS
        ' The recipient box may hold several numbers separated by commas. A single number leaves
        ' numbers with an upper bound of 0.
        Dim numbers() As String = Split(T2TextBox6.Text, ",")
        Dim fnumbers As String
        If numbers.GetUpperBound(0) = 0 Then
            ' Single recipient: the send result decides between a success entry and a failure
            ' entry in the log. The input boxes are cleared only on success.
            If ftnsms.SMSSend(T2TextBox7.Text, T2TextBox6.Text) = True Then
                T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "SMS Successfully Sent to: " + T2TextBox6.Text + vbCrLf + "Message:" + vbCrLf + T2TextBox7.Text
                T2TextBox6.Text = Nothing
                T2TextBox7.Text = Nothing
            Else
                T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "SMS Cannot Be Sent To " + T2TextBox6.Text + "!"
            End If
        Else
            ' Multiple recipients: after the call, the entries still present in numbers are
            ' reported as not sent. Entries left empty collapse away in the joining below.
            ftnsms.SMSSend(T2TextBox7.Text, numbers)
            ' Worked example: the entries "111", "" and "333" join to "111,,333", and the loop
            ' reduces that to "111,333".
            fnumbers = Join(numbers, ",")
            While fnumbers.IndexOf(",,") <> -1
                fnumbers = fnumbers.Replace(",,", ",")
            End While
            ' When every entry is empty, the joined text collapses to a lone comma. For example,
            ' three empty entries give ",," and then ",". That comma is turned into Nothing so the
            ' log line ends with no numbers.
            If fnumbers = "," Then fnumbers = Nothing
            T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "Cannot Be Sent To: " + fnumbers
            T2TextBox6.Text = Nothing
            T2TextBox7.Text = Nothing
        End If
        Erase numbers
        ftnsms = Nothing

    End Sub
    

    Private Sub T2TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2TextBox7.TextChanged
        ' Keeps a live character count of the message text, for example "12 Chars".
        T2Label2.Text = CStr(T2TextBox7.Text.Length) + " Chars"
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Resets the SMS log box to its initial "Ready" text.
        T2TextBox8.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Reloads the folders and the current folder's messages whenever the phone reports a change in
    ''' SMS memory.
    ''' </summary>
    Private Sub ftnsms_SMSMemoryChanged() Handles ftnsms.SMSMemoryChanged
        refreshT2Combo(Me.T2ComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Logs the sender and text, then reloads the current folder so the new message can appear, and
    ''' updates the remaining-memory count.
    ''' </summary>
    Private Sub ftnsms_SMSReceived(ByVal msg As String, ByVal sender As String) Handles ftnsms.SMSReceived
        T2TextBox8.Text = T2TextBox8.Text + vbCrLf + "Message Received From: " + sender + vbCrLf + "Message: " + vbCrLf + msg
        refreshT2Combo(Me.T2ComboBox1.SelectedIndex)
        showSMSMemory()
    End Sub


#End Region

#Region " Tab 3: Contacts "

    ' Variables

    ' Load The Contact Tab
    Private Sub loadContact()
        ' Reads every phone contact into Me.contacts and lists one display name per contact in the
        ' same order. The list index therefore also indexes contacts, and the delete and save
        ' handlers turn it into a 1-based position by adding one.
        If ftnphone.Connected = False Then Exit Sub
        Me.Text = WaitTitle

        ' Assign a SysalioNokiaContact Object
        Dim FTNContact As New SysalioNokiaContact

        ' Retrieve the Contacts
        Erase Me.contacts
        ' The previous array is erased first, so a failed retrieval cannot leave stale contacts
        ' matched against the new list.
        Me.contacts = FTNContact.ContactsRetrieveAll

        ' Dispose the object
        FTNContact = Nothing

        ' If contacts is Nothing, UBound throws. The Catch then shows "0 Items" with an empty
        ' list.
        Try
            Dim i, j As Integer
            ' Show That Number of Contacts
            T3Label1.Text = CStr(UBound(Me.contacts) + 1) + " Items"
            T3ListBox1.Items.Clear()

            Dim name As String
            For i = 0 To UBound(Me.contacts)
                Try
                    name = ""
                    ' Fields are visited by setting the 1-based FieldIndex cursor and then reading
                    ' ValueType and StringValue for that field.
                    For j = 1 To Me.contacts(i).AmountOfFields
                        Me.contacts(i).FieldIndex = j
                        ' If a contact has several name fields, the last one wins.
                        If Me.contacts(i).ValueType = PhonebookAdapterDS3.FieldType.FT_Name Then
                            name = Me.contacts(i).StringValue
                        End If
                    Next
                    T3ListBox1.Items.Add(name)
                Catch
                    ' A contact whose fields cannot be read still gets a blank list entry, so list
                    ' positions keep matching the contacts array.
                    T3ListBox1.Items.Add("")
                End Try
            Next

        Catch ex As Exception
            T3Label1.Text = "0 Items"
            T3ListBox1.Items.Clear()
        End Try

        setReadOnly()
        Me.Text = OriginalTitle
    End Sub

    ' Display The Specified Contact
    Private Sub T3ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3ListBox1.SelectedIndexChanged
        ' With no selection, the Edit and Delete buttons are disabled and the boxes keep their
        ' last content.
        If Me.T3ListBox1.SelectedIndex = -1 Then ' Disable the Delete button if there isnt any selection in the listbox
            T3Button3.Enabled = False
            T3Button4.Enabled = False
            Exit Sub
        Else ' Else Enable it
            ' prevListIndex remembers this selection so that saving in edit mode writes back to
            ' the same position.
            Me.prevListIndex = Me.T3ListBox1.SelectedIndex
            T3Button3.Enabled = True
            T3Button4.Enabled = True
        End If
        Me.clearTextBoxes()
        Dim contact As PhonebookAdapterDS3.IContact2

        ' Show The Contact Details
        contact = Me.contacts(Me.T3ListBox1.SelectedIndex)
        Dim i As Integer
        Dim box As TextBox
        ' Each field is routed to the text box for its type.
        For i = 1 To contact.AmountOfFields
            contact.FieldIndex = i
            Select Case contact.ValueType
                Case PhonebookAdapterDS3.FieldType.FT_Name
                    box = T3TextBox1
                Case PhonebookAdapterDS3.FieldType.FT_Notes
                    box = T3TextBox2
                Case PhonebookAdapterDS3.FieldType.FT_Group
                    box = T3TextBox3
                Case PhonebookAdapterDS3.FieldType.FT_Ringtone
                    box = T3TextBox4
                Case PhonebookAdapterDS3.FieldType.FT_HomeNumber
                    box = T3TextBox5
                Case PhonebookAdapterDS3.FieldType.FT_WorkNumber
                    box = T3TextBox6
                Case PhonebookAdapterDS3.FieldType.FT_FaxNumber
                    box = T3TextBox7
                Case PhonebookAdapterDS3.FieldType.FT_MobileNumber
                    box = T3TextBox8
                Case PhonebookAdapterDS3.FieldType.FT_Address
                    box = T3TextBox9
                Case PhonebookAdapterDS3.FieldType.FT_City
                    box = T3TextBox10
                Case PhonebookAdapterDS3.FieldType.FT_State
                    box = T3TextBox11
                Case PhonebookAdapterDS3.FieldType.FT_Zip
                    box = T3TextBox12
                Case PhonebookAdapterDS3.FieldType.FT_Country
                    box = T3TextBox13
                Case PhonebookAdapterDS3.FieldType.FT_Email
                    box = T3TextBox14
                Case Else
                    ' A field of a type with no box is not shown.
                    Continue For
            End Select
            ' Fields of the same type are joined with ";". For example, two mobile numbers "111"
            ' and "222" show as "111;222" in T3TextBox8.
            If box.Text.Length = 0 Then
                box.Text = contact.StringValue
            Else
                box.Text = box.Text + ";" + contact.StringValue
            End If
        Next

        ' Dispose the objects
        contact = Nothing
        box = Nothing
    End Sub

    ' Reload ListBox
    Private Sub T3Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button1.Click
        ' Re-reads all contacts from the phone.
        loadContact()
    End Sub

    ' Create New Contact
    Private Sub T3Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button2.Click
        ' Starts a new contact: the boxes are emptied and contactMode 1 makes Save create rather
        ' than overwrite.
        clearTextBoxes()
        setReadWrite()
        Me.contactMode = 1
    End Sub

    ' Edit Contact
    Private Sub T3Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button3.Click
        ' Edits the shown contact in place. contactMode 2 makes Save write to position
        ' prevListIndex + 1.
        setReadWrite()
        Me.contactMode = 2
    End Sub

    ' Delete Contact
    Private Sub T3Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button4.Click
        ' With no selection there is no position to delete.
        If Me.T3ListBox1.SelectedIndex = -1 Then
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this Contact?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Confirmation") = MsgBoxResult.Yes Then
            Dim FTNContact As New SysalioNokiaContact
            ' The phone position is the list index plus one. For example, the third list item
            ' (index 2) deletes contact 3. The list is then reloaded so the positions match again.
            FTNContact.ContactsDelete(Me.T3ListBox1.SelectedIndex + 1)
            FTNContact = Nothing
            loadContact()
        End If
    End Sub

    ' Save Contact
    Private Sub T3Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button5.Click
        ' A name is required. This also guarantees that fields and textboxes get at least one
        ' element below.
        If Me.T3TextBox1.Text.Length = 0 Then
            MsgBox("Please enter a name!", MsgBoxStyle.Exclamation, "Contact")
            Exit Sub
        End If

        ' Create The Arrays
        Dim amount As Integer = 0
        ' fields and textboxes are parallel arrays: element k of textboxes is the raw text for the
        ' field type in element k of fields.
        Dim fields() As PhonebookAdapterDS3.FieldType
        Dim textboxes() As String
        Dim index As Integer
        Dim box As TextBox
        Dim value As PhonebookAdapterDS3.FieldType

        ' Loop and find how many fields there are
        For index = 0 To 13
            Select Case index
                Case 0
                    box = Me.T3TextBox1
                    value = PhonebookAdapterDS3.FieldType.FT_Name
                Case 1
                    box = Me.T3TextBox2
                    value = PhonebookAdapterDS3.FieldType.FT_Notes
                Case 2
                    box = Me.T3TextBox3
                    value = PhonebookAdapterDS3.FieldType.FT_Group
                Case 3
                    box = Me.T3TextBox4
                    value = PhonebookAdapterDS3.FieldType.FT_Ringtone
                Case 4
                    box = Me.T3TextBox5
                    value = PhonebookAdapterDS3.FieldType.FT_HomeNumber
                Case 5
                    box = Me.T3TextBox6
                    value = PhonebookAdapterDS3.FieldType.FT_WorkNumber
                Case 6
                    box = Me.T3TextBox7
                    value = PhonebookAdapterDS3.FieldType.FT_FaxNumber
                Case 7
                    box = Me.T3TextBox8
                    value = PhonebookAdapterDS3.FieldType.FT_MobileNumber
                Case 8
                    box = Me.T3TextBox9
                    value = PhonebookAdapterDS3.FieldType.FT_Address
                Case 9
                    box = Me.T3TextBox10
                    value = PhonebookAdapterDS3.FieldType.FT_City
                Case 10
                    box = Me.T3TextBox11
                    value = PhonebookAdapterDS3.FieldType.FT_State
                Case 11
                    box = Me.T3TextBox12
                    value = PhonebookAdapterDS3.FieldType.FT_Zip
                Case 12
                    box = Me.T3TextBox13
                    value = PhonebookAdapterDS3.FieldType.FT_Country
                Case 13
                    box = Me.T3TextBox14
                    value = PhonebookAdapterDS3.FieldType.FT_Email
            End Select
            ' Only non-empty boxes are sent, in the fixed order of the loop. With only a name and
            ' a mobile number, amount ends at 2 and the arrays hold FT_Name and FT_MobileNumber.
            ' Text containing ";" is passed as it stands.
            If box.Text.Length <> 0 Then
                ReDim Preserve fields(amount)
                fields(amount) = value
                ReDim Preserve textboxes(amount)
                textboxes(amount) = box.Text
                amount = amount + 1
            End If

        Next

        Dim FTNContact As New SysalioNokiaContact ' Create the contact object
        ' Mode 1 passes position 0 to ContactsCreate, while mode 2 passes the edited contact's
        ' 1-based position. In mode 0 neither case matches and nothing is written.
        Select Case contactMode
            Case 1
                ' On failure the mode stays unchanged, so the user can correct the boxes and save
                ' again.
                If FTNContact.ContactsCreate(fields, textboxes, 0) = False Then
                    MsgBox("Cannot Create Contact!", MsgBoxStyle.Exclamation, "Create Contact")
                Else
                    Me.contactMode = 0
                    loadContact()
                End If
            Case 2
                If FTNContact.ContactsCreate(fields, textboxes, Me.prevListIndex + 1) = False Then
                    MsgBox("Cannot Create Contact!", MsgBoxStyle.Exclamation, "Create Contact")
                Else
                    Me.contactMode = 0
                    loadContact()
                End If
        End Select

        ' Dispose the objects
        FTNContact = Nothing
        Erase fields
        Erase textboxes
        box = Nothing
    End Sub

    Private Sub T3Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3Button6.Click
        ' Cancels editing: contactMode returns to 0, which also makes the TextChanged handlers
        ' ignore further changes.
        Me.contactMode = 0
        setReadOnly()
    End Sub

    Private Sub T3TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox1.TextChanged
        ' Only active while creating or editing, so filling the boxes for display does not change
        ' their ReadOnly state.
        If Me.contactMode = 0 Then Exit Sub
        ' The other boxes are writable only while a name is present, and clearing the name locks
        ' them all again.
        If Me.T3TextBox1.Text.Length <> 0 Then
            Me.T3TextBox2.ReadOnly = False
            Me.T3TextBox3.ReadOnly = False
            Me.T3TextBox4.ReadOnly = False
            Me.T3TextBox5.ReadOnly = False
            Me.T3TextBox6.ReadOnly = False
            Me.T3TextBox7.ReadOnly = False
            Me.T3TextBox8.ReadOnly = False
            Me.T3TextBox9.ReadOnly = False
            Me.T3TextBox10.ReadOnly = False
            Me.T3TextBox11.ReadOnly = False
            Me.T3TextBox12.ReadOnly = False
            Me.T3TextBox13.ReadOnly = False
            Me.T3TextBox14.ReadOnly = False
        Else
            Me.T3TextBox2.ReadOnly = True
            Me.T3TextBox3.ReadOnly = True
            Me.T3TextBox4.ReadOnly = True
            Me.T3TextBox5.ReadOnly = True
            Me.T3TextBox6.ReadOnly = True
            Me.T3TextBox7.ReadOnly = True
            Me.T3TextBox8.ReadOnly = True
            Me.T3TextBox9.ReadOnly = True
            Me.T3TextBox10.ReadOnly = True
            Me.T3TextBox11.ReadOnly = True
            Me.T3TextBox12.ReadOnly = True
            Me.T3TextBox13.ReadOnly = True
            Me.T3TextBox14.ReadOnly = True
        End If
    End Sub

    Private Sub T3TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox5.TextChanged
        ' The handlers for T3TextBox5 to T3TextBox13 share this pattern: while in an edit mode,
        ' every change re-applies the limit in checkTextBoxes.
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox6.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox7.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox8.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox9.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox10.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox11.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox12.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    Private Sub T3TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T3TextBox13.TextChanged
        If Me.contactMode = 0 Then Exit Sub
        checkTextBoxes()
    End Sub

    ''' <summary>
    ''' Empties all fourteen contact boxes. It is used before showing a contact and when starting a
    ''' new one.
    ''' </summary>
    Private Sub clearTextBoxes()
        Me.T3TextBox1.Text = Nothing
        Me.T3TextBox2.Text = Nothing
        Me.T3TextBox3.Text = Nothing
        Me.T3TextBox4.Text = Nothing
        Me.T3TextBox5.Text = Nothing
        Me.T3TextBox6.Text = Nothing
        Me.T3TextBox7.Text = Nothing
        Me.T3TextBox8.Text = Nothing
        Me.T3TextBox9.Text = Nothing
        Me.T3TextBox10.Text = Nothing
        Me.T3TextBox11.Text = Nothing
        Me.T3TextBox12.Text = Nothing
        Me.T3TextBox13.Text = Nothing
        Me.T3TextBox14.Text = Nothing
    End Sub

    ''' <summary>
    ''' Limits how many of the nine number and address boxes (T3TextBox5 to T3TextBox13) can be
    ''' filled. The email box T3TextBox14 is not counted.
    ''' </summary>
    Private Sub checkTextBoxes()
        Dim i As Integer = 0
        Dim index As Integer
        Dim box As TextBox

        ' The first pass counts the filled boxes among the nine.
        For index = 0 To 8
            Select Case index
                Case 0
                    box = Me.T3TextBox5
                Case 1
                    box = Me.T3TextBox6
                Case 2
                    box = Me.T3TextBox7
                Case 3
                    box = Me.T3TextBox8
                Case 4
                    box = Me.T3TextBox9
                Case 5
                    box = Me.T3TextBox10
                Case 6
                    box = Me.T3TextBox11
                Case 7
                    box = Me.T3TextBox12
                Case 8
                    box = Me.T3TextBox13
            End Select
            If box.Text.Length <> 0 Then i = i + 1
        Next

        ' More than 4 filled boxes means 5 or more. For example, with 5 filled, the 4 empty boxes
        ' become read-only and the filled ones stay editable.
        If i > 4 Then
            For index = 0 To 8
                Select Case index
                    Case 0
                        box = Me.T3TextBox5
                    Case 1
                        box = Me.T3TextBox6
                    Case 2
                        box = Me.T3TextBox7
                    Case 3
                        box = Me.T3TextBox8
                    Case 4
                        box = Me.T3TextBox9
                    Case 5
                        box = Me.T3TextBox10
                    Case 6
                        box = Me.T3TextBox11
                    Case 7
                        box = Me.T3TextBox12
                    Case 8
                        box = Me.T3TextBox13
                End Select
                ' Filled boxes are left alone, so their values can still be edited or cleared, and
                ' clearing one lifts the limit on the next check.
                If box.Text.Length = 0 Then box.ReadOnly = True
            Next
        Else
            For index = 0 To 8
                Select Case index
                    Case 0
                        box = Me.T3TextBox5
                    Case 1
                        box = Me.T3TextBox6
                    Case 2
                        box = Me.T3TextBox7
                    Case 3
                        box = Me.T3TextBox8
                    Case 4
                        box = Me.T3TextBox9
                    Case 5
                        box = Me.T3TextBox10
                    Case 6
                        box = Me.T3TextBox11
                    Case 7
                        box = Me.T3TextBox12
                    Case 8
                        box = Me.T3TextBox13
                End Select
                ' At 4 or fewer filled boxes, all nine are writable again.
                box.ReadOnly = False
            Next
        End If

    End Sub


#End Region

End Class
