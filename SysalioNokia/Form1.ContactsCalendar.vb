' Drives two tabs of the form. The T3 controls switch between a read-only view and an editing
' state. The T4 controls list, show, create, replace and delete calendar entries of five types
' through SysalioNokiaCalendar. Choosing a type in T4ComboBox1, or pressing T4Button1, calls
' loadT4Listbox, which fetches that type's entries into the shared arrays calendar and
' calendarIndices; each array position matches a row of T4ListBox1. T4Button2 and T4Button3 set
' calendarMode to 1 or 2 before editing, and T4Button5 reads it to choose between creating and
' replacing, then reloads the list.
Imports Microsoft.Office.Interop


Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region " T3 GUI "

    ''' <summary>
    ''' Puts the T3 panel back into viewing state: every field is locked, only the first two buttons
    ''' are usable, and the list is enabled again so the user can pick a record.
    ''' </summary>
    Private Sub setReadOnly()

        T3TextBox1.ReadOnly = True
        T3TextBox2.ReadOnly = True
        T3TextBox3.ReadOnly = True
        T3TextBox4.ReadOnly = True
        T3TextBox5.ReadOnly = True
        T3TextBox6.ReadOnly = True
        T3TextBox7.ReadOnly = True
        T3TextBox8.ReadOnly = True
        T3TextBox9.ReadOnly = True
        T3TextBox10.ReadOnly = True
        T3TextBox11.ReadOnly = True
        T3TextBox12.ReadOnly = True
        T3TextBox13.ReadOnly = True
        T3TextBox14.ReadOnly = True

        ' Buttons 1 and 2 stay usable and 3 and 4 are switched off until a selection handler
        ' elsewhere turns them on again; 5 and 6 are the editing-only buttons that setReadWrite
        ' enables.
        T3Button1.Enabled = True
        T3Button2.Enabled = True
        T3Button3.Enabled = False
        T3Button4.Enabled = False
        T3Button5.Enabled = False
        T3Button6.Enabled = False

        T3ListBox1.Enabled = True

        ' Restores the row that was selected before editing. If prevListIndex is out of range the
        ' ListBox throws, and the Catch falls back to the last row; for example a stored 5 with
        ' three items gives 2, and an empty list gives -1, which clears the selection.
        Try
            T3ListBox1.SelectedIndex = prevListIndex
        Catch
            T3ListBox1.SelectedIndex = T3ListBox1.Items.Count - 1
        End Try
    End Sub

    ''' <summary>
    ''' Opposite of setReadOnly: unlocks the fields and leaves only buttons 5 and 6 enabled, so the
    ''' edit can only end through those two buttons.
    ''' </summary>
    Private Sub setReadWrite()

        T3TextBox1.ReadOnly = False
        ' The first box is always unlocked and focused. The remaining thirteen boxes are unlocked
        ' only when it already holds text; with an empty first box they keep whatever ReadOnly
        ' state they had.
        T3TextBox1.Focus()

        If T3TextBox1.Text.Length <> 0 Then
            T3TextBox2.ReadOnly = False
            T3TextBox3.ReadOnly = False
            T3TextBox4.ReadOnly = False
            T3TextBox5.ReadOnly = False
            T3TextBox6.ReadOnly = False
            T3TextBox7.ReadOnly = False
            T3TextBox8.ReadOnly = False
            T3TextBox9.ReadOnly = False
            T3TextBox10.ReadOnly = False
            T3TextBox11.ReadOnly = False
            T3TextBox12.ReadOnly = False
            T3TextBox13.ReadOnly = False
            T3TextBox14.ReadOnly = False
        End If

        ' Clearing the selection before disabling the list keeps the user from switching to
        ' another record while the fields are being edited.
        T3ListBox1.SelectedIndex = -1

        T3ListBox1.Enabled = False

        T3Button1.Enabled = False
        T3Button2.Enabled = False
        T3Button3.Enabled = False
        T3Button4.Enabled = False
        T3Button5.Enabled = True
        T3Button6.Enabled = True

    End Sub

#End Region

#Region " T4 GUI "
    ''' <summary>
    ''' Entry point for the T4 calendar tab. It does nothing unless ftnphone reports a connection.
    ''' Setting T4ComboBox1 to the first type raises its SelectedIndexChanged handler when the index
    ''' actually changes, and that handler loads the Birthday list.
    ''' </summary>
    Private Sub loadCalendar()
        If ftnphone.Connected = False Then Exit Sub

        ' Shows the current date and time in the computer's format as a sample of what the date
        ' boxes accept, because T4Button5 reads them with Date.Parse.
        T4Label21.Text = "Sample Date: " & Now
        T4ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the T4 list for one type. The index is the T4ComboBox1 position: 0 Birthday, 1 Call
    ''' To, 2 Meeting, 3 Memo, 4 Reminder. It empties every field, disables them all, re-enables
    ''' only the ones that type uses, fetches the entries and restores the previous selection.
    ''' </summary>
    Private Sub loadT4Listbox(ByVal index As Integer)

        ' The title shows WaitTitle while the device is queried and returns to OriginalTitle at
        ' the end of the method.
        Me.Text = WaitTitle

        clearCalnCombo()
        clearCalnText()

        T4ListBox1.Items.Clear()

        ' T4TextBox1 holds the device index of the shown entry. clearCalnText does not touch it,
        ' so it is cleared here on its own.
        T4TextBox1.Text = Nothing

        T4TextBox2.Enabled = False
        T4Label2.Enabled = False
        T4TextBox4.Enabled = False
        T4Label4.Enabled = False
        T4TextBox5.Enabled = False
        T4Label5.Enabled = False
        T4TextBox6.Enabled = False
        T4Label6.Enabled = False
        T4TextBox7.Enabled = False
        T4Label7.Enabled = False
        T4TextBox8.Enabled = False
        T4Label8.Enabled = False
        T4TextBox9.Enabled = False
        T4Label9.Enabled = False
        T4TextBox10.Enabled = False
        T4Label10.Enabled = False
        T4TextBox11.Enabled = False
        T4Label11.Enabled = False
        T4TextBox15.Enabled = False
        T4Label15.Enabled = False
        T4TextBox16.Enabled = False
        T4Label16.Enabled = False
        T4TextBox17.Enabled = False
        T4Label17.Enabled = False
        T4TextBox18.Enabled = False
        T4Label18.Enabled = False
        T4TextBox19.Enabled = False
        T4Label19.Enabled = False
        T4TextBox20.Enabled = False
        T4Label20.Enabled = False

        T4ComboBox12.Enabled = False
        T4Label12.Enabled = False

        T4ComboBox13.Enabled = False
        T4Label13.Enabled = False

        T4ComboBox14.Enabled = False
        T4Label14.Enabled = False

        ' Each case enables the same boxes that T4ListBox1_SelectedIndexChanged fills for that
        ' type and that T4Button5 reads back. Reminder leaves the priority, recurrence and secrecy
        ' combos disabled because its entries carry none of those values.
        Select Case index
            Case 0 'Birthday
                T4TextBox2.Enabled = True
                T4Label2.Enabled = True
                T4TextBox5.Enabled = True
                T4Label5.Enabled = True
                T4TextBox10.Enabled = True
                T4Label10.Enabled = True
                T4ComboBox12.Enabled = True
                T4Label12.Enabled = True
                T4ComboBox14.Enabled = True
                T4Label14.Enabled = True
                T4TextBox18.Enabled = True
                T4Label18.Enabled = True

            Case 1 'Call To
                T4TextBox2.Enabled = True
                T4Label2.Enabled = True
                T4TextBox4.Enabled = True
                T4Label4.Enabled = True
                T4TextBox10.Enabled = True
                T4Label10.Enabled = True
                T4TextBox11.Enabled = True
                T4Label11.Enabled = True
                T4ComboBox12.Enabled = True
                T4Label12.Enabled = True
                T4ComboBox13.Enabled = True
                T4Label13.Enabled = True
                T4ComboBox14.Enabled = True
                T4Label14.Enabled = True

            Case 2 'Meeting
                T4TextBox2.Enabled = True
                T4Label2.Enabled = True
                T4TextBox7.Enabled = True
                T4Label7.Enabled = True
                T4TextBox8.Enabled = True
                T4Label8.Enabled = True
                T4ComboBox12.Enabled = True
                T4Label12.Enabled = True
                T4ComboBox13.Enabled = True
                T4Label13.Enabled = True
                T4ComboBox14.Enabled = True
                T4Label14.Enabled = True
                T4TextBox16.Enabled = True
                T4Label16.Enabled = True
                T4TextBox17.Enabled = True
                T4Label17.Enabled = True

            Case 3 'Memo
                T4TextBox2.Enabled = True
                T4Label2.Enabled = True
                T4TextBox6.Enabled = True
                T4Label6.Enabled = True
                T4TextBox9.Enabled = True
                T4Label9.Enabled = True
                T4ComboBox12.Enabled = True
                T4Label12.Enabled = True
                T4ComboBox13.Enabled = True
                T4Label13.Enabled = True
                T4ComboBox14.Enabled = True
                T4Label14.Enabled = True
                T4TextBox15.Enabled = True
                T4Label15.Enabled = True

            Case 4 'Reminder
                T4TextBox19.Enabled = True
                T4Label19.Enabled = True
                T4TextBox20.Enabled = True
                T4Label20.Enabled = True

        End Select

        Dim i As Integer

        Dim ftnCalendar As New SysalioNokiaCalendar
        Dim calnType As NokiaCLCalendar.CalendarType
        ' Maps the combo position to the library's CalendarType. Any other index leaves calnType
        ' at its default value.
        Select Case index
            Case 0 'Birthday
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_BIRTHDAY

            Case 1 'Call To
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_CALL_TO
            Case 2 'Meeting
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_MEETING
            Case 3 'Memo
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_MEMO

            Case 4 'Reminder
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_REMINDER
        End Select

        ' Both shared arrays are reset before the fetch. CalendarRetrieveAll must fill calendar
        ' with the entries and calendarIndices with their device indexes, because the loop below
        ' and every later handler index them by list row.
        calendar = Nothing
        calendarIndices = Nothing

        ftnCalendar.CalendarRetrieveAll(calnType, calendar, calendarIndices)

        ' Adds one row per entry in array order, so row i always refers to calendar(i) and
        ' calendarIndices(i). Each type supplies its own caption: Name for Birthday and Call To,
        ' Subject for Meeting, Message for Memo and ReminderNote for Reminder.
        For i = 0 To UBound(calendar)
            Select Case index
                Case 0
                    Dim calnBirthday As NokiaCLCalendar.ICalendarBirthday

                    calnBirthday = calendar(i)
                    T4ListBox1.Items.Add(calnBirthday.Name)
                    calnBirthday = Nothing
                Case 1
                    Dim calnCallTo As NokiaCLCalendar.ICalendarCallTo

                    calnCallTo = calendar(i)
                    T4ListBox1.Items.Add(calnCallTo.Name)
                    calnCallTo = Nothing
                Case 2
                    Dim calnMeeting As NokiaCLCalendar.ICalendarMeeting

                    calnMeeting = calendar(i)
                    T4ListBox1.Items.Add(calnMeeting.Subject)
                    calnMeeting = Nothing
                Case 3
                    Dim calnMemo As NokiaCLCalendar.ICalendarMemo

                    calnMemo = calendar(i)
                    T4ListBox1.Items.Add(calnMemo.Message)
                    calnMemo = Nothing
                Case 4
                    Dim calnReminder As NokiaCLCalendar.ICalendarReminder

                    calnReminder = calendar(i)
                    T4ListBox1.Items.Add(calnReminder.ReminderNote)
                    calnReminder = Nothing
            End Select
        Next
        ftnCalendar = Nothing

        ' Selects the row that was last selected, so the same position stays highlighted after a
        ' save or delete. An index past the end throws, and the Catch picks the last row instead;
        ' on an empty list that is -1, meaning no selection.
        Try
            T4ListBox1.SelectedIndex = prevCalnListIndex
        Catch
            T4ListBox1.SelectedIndex = T4ListBox1.Items.Count - 1
        End Try

        T4Label1.Text = T4ListBox1.Items.Count & " Items"
        Me.Text = OriginalTitle
    End Sub

    ''' <summary>
    ''' Changing the type reloads the list for the new type. This is also how loadCalendar triggers
    ''' the first load.
    ''' </summary>
    Private Sub T4ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4ComboBox1.SelectedIndexChanged
        loadT4Listbox(T4ComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Refresh button: fetches the current type again from the device.
    ''' </summary>
    Private Sub T4Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button1.Click
        loadT4Listbox(T4ComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' With no selection, edit and delete are disabled and the fields keep their contents.
    ''' Otherwise the row is remembered in prevCalnListIndex for loadT4Listbox to restore after a
    ''' reload.
    ''' </summary>
    Private Sub T4ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4ListBox1.SelectedIndexChanged
        If T4ListBox1.SelectedIndex = -1 Then
            T4Button3.Enabled = False
            T4Button4.Enabled = False
            Exit Sub
        Else
            prevCalnListIndex = T4ListBox1.SelectedIndex
            T4Button3.Enabled = True
            T4Button4.Enabled = True
        End If

        ' Only the combos are emptied here. Each case below adds exactly one item, the stored
        ' value, and selects it, so in view mode each combo shows a single choice.
        clearCalnCombo()

        ' Puts the entry's device index into T4TextBox1. T4Button5 later reads it back with CInt
        ' when replacing, so it must match the selected row.
        T4TextBox1.Text = calendarIndices(T4ListBox1.SelectedIndex).ToString

        ' The branch follows T4ComboBox1 rather than the entry itself. This is correct because
        ' loadT4Listbox filled calendar using that same index.
        Select Case T4ComboBox1.SelectedIndex
            Case 0 'Birthday
                Dim calnBirthday As NokiaCLCalendar.ICalendarBirthday

                calnBirthday = calendar(T4ListBox1.SelectedIndex)
                T4TextBox2.Text = calnBirthday.AlarmTime.ToString
                ' The enum name is shown with its common prefix removed. For example
                ' CALENDAR_ALARM_TYPE_ONCE becomes TYPE_ONCE, and CALENDAR_PRIORITY_HIGH becomes
                ' HIGH.
                T4ComboBox3.Items.Add(calnBirthday.AlarmType.ToString.Replace("CALENDAR_ALARM_", ""))

                T4TextBox5.Text = calnBirthday.Birthday.ToString
                T4TextBox10.Text = calnBirthday.Name

                T4ComboBox12.Items.Add(calnBirthday.Priority.ToString.Replace("CALENDAR_PRIORITY_", ""))
                T4ComboBox14.Items.Add(calnBirthday.Secrecy.ToString.Replace("CALENDAR_SECRECY_", ""))

                T4TextBox18.Text = calnBirthday.YearOfBirth.ToString

                T4ComboBox3.SelectedIndex = 0

                T4ComboBox12.SelectedIndex = 0
                T4ComboBox14.SelectedIndex = 0

                calnBirthday = Nothing
            Case 1 'Call To
                Dim calnCallTo As NokiaCLCalendar.ICalendarCallTo

                calnCallTo = calendar(T4ListBox1.SelectedIndex)
                T4TextBox2.Text = calnCallTo.AlarmTime.ToString
                T4ComboBox3.Items.Add(calnCallTo.AlarmType.ToString.Replace("CALENDAR_ALARM_", ""))

                T4TextBox4.Text = calnCallTo.CallDate.ToString
                T4TextBox10.Text = calnCallTo.Name
                T4TextBox11.Text = calnCallTo.Number

                T4ComboBox12.Items.Add(calnCallTo.Priority.ToString.Replace("CALENDAR_PRIORITY_", ""))
                ' Birthday has no recurrence value, so T4ComboBox13 is filled only from Call To
                ' onward. For example CALENDAR_RECUR_WEEK is shown as WEEK.
                T4ComboBox13.Items.Add(calnCallTo.Recurrence.ToString.Replace("CALENDAR_RECUR_", ""))
                T4ComboBox14.Items.Add(calnCallTo.Secrecy.ToString.Replace("CALENDAR_SECRECY_", ""))

                T4ComboBox3.SelectedIndex = 0

                T4ComboBox12.SelectedIndex = 0
                T4ComboBox13.SelectedIndex = 0
                T4ComboBox14.SelectedIndex = 0

                calnCallTo = Nothing
            Case 2 'Meeting
                Dim calnMeeting As NokiaCLCalendar.ICalendarMeeting

                calnMeeting = calendar(T4ListBox1.SelectedIndex)
                T4TextBox2.Text = calnMeeting.AlarmTime.ToString
                T4ComboBox3.Items.Add(calnMeeting.AlarmType.ToString.Replace("CALENDAR_ALARM_", ""))

                T4TextBox7.Text = calnMeeting.EndTime.ToString
                T4TextBox8.Text = calnMeeting.Location

                T4ComboBox12.Items.Add(calnMeeting.Priority.ToString.Replace("CALENDAR_PRIORITY_", ""))
                T4ComboBox13.Items.Add(calnMeeting.Recurrence.ToString.Replace("CALENDAR_RECUR_", ""))
                T4ComboBox14.Items.Add(calnMeeting.Secrecy.ToString.Replace("CALENDAR_SECRECY_", ""))

                T4TextBox16.Text = calnMeeting.StartTime.ToString
                T4TextBox17.Text = calnMeeting.Subject

                T4ComboBox3.SelectedIndex = 0

                T4ComboBox12.SelectedIndex = 0
                T4ComboBox13.SelectedIndex = 0
                T4ComboBox14.SelectedIndex = 0

                calnMeeting = Nothing
            Case 3 'Memo
                Dim calnMemo As NokiaCLCalendar.ICalendarMemo

                calnMemo = calendar(T4ListBox1.SelectedIndex)
                T4TextBox2.Text = calnMemo.AlarmTime.ToString
                T4ComboBox3.Items.Add(calnMemo.AlarmType.ToString.Replace("CALENDAR_ALARM_", ""))

                T4TextBox6.Text = calnMemo.EndDate.ToString
                T4TextBox9.Text = calnMemo.Message

                T4ComboBox12.Items.Add(calnMemo.Priority.ToString.Replace("CALENDAR_PRIORITY_", ""))
                T4ComboBox13.Items.Add(calnMemo.Recurrence.ToString.Replace("CALENDAR_RECUR_", ""))
                T4ComboBox14.Items.Add(calnMemo.Secrecy.ToString.Replace("CALENDAR_SECRECY_", ""))

                T4TextBox15.Text = calnMemo.StartDate.ToString

                T4ComboBox3.SelectedIndex = 0

                T4ComboBox12.SelectedIndex = 0
                T4ComboBox13.SelectedIndex = 0
                T4ComboBox14.SelectedIndex = 0

                calnMemo = Nothing
            ' Reminder entries have no alarm time, priority, recurrence or secrecy. Only the alarm
            ' type, date and note are shown, and T4TextBox2 keeps the empty value set by
            ' loadT4Listbox.
            Case 4 'Reminder
                Dim calnReminder As NokiaCLCalendar.ICalendarReminder

                calnReminder = calendar(T4ListBox1.SelectedIndex)
                T4ComboBox3.Items.Add(calnReminder.AlarmType.ToString.Replace("CALENDAR_ALARM_", ""))

                T4TextBox19.Text = calnReminder.ReminderDate.ToString
                T4TextBox19.Enabled = True
                T4Label19.Enabled = True

                T4TextBox20.Text = calnReminder.ReminderNote
                T4TextBox20.Enabled = True
                T4Label20.Enabled = True

                T4ComboBox3.SelectedIndex = 0

                calnReminder = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' New-entry button: calendarMode 1 makes T4Button5 create an entry instead of replacing one.
    ''' </summary>
    Private Sub T4Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button2.Click
        calendarMode = 1
        setCalnReadWrite(True)
    End Sub

    ''' <summary>
    ''' Edit button: calendarMode 2 makes T4Button5 replace the entry whose device index is in
    ''' T4TextBox1. It needs a selected row.
    ''' </summary>
    Private Sub T4Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button3.Click
        If T4ListBox1.SelectedIndex = -1 Then Exit Sub

        calendarMode = 2
        setCalnReadWrite(False)

    End Sub

    ''' <summary>
    ''' Deletes the selected entry by its device index, not by its list row, after the user
    ''' confirms. The reload then reselects the same position, or the last row if the list got
    ''' shorter.
    ''' </summary>
    Private Sub T4Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button4.Click
        If T4ListBox1.SelectedIndex = -1 Then Exit Sub

        If MsgBox("Are you sure you want to delete this Calendar?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Confirmation") = MsgBoxResult.Yes Then
            Dim ftnCalendar As New SysalioNokiaCalendar

            ftnCalendar.CalendarDelete(calendarIndices(T4ListBox1.SelectedIndex))

            ftnCalendar = Nothing
            loadT4Listbox(T4ComboBox1.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Save button for both new and edited entries. It turns the combo positions back into library
    ''' enums, checks the date boxes, builds a type-specific parameter array and calls
    ''' CalendarCreate. On success it reloads the list and leaves editing; on failure it stays in
    ''' editing so the input can be corrected.
    ''' </summary>
    Private Sub T4Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button5.Click
        Dim alarmType As NokiaCLCalendar.CalendarAlarmType
        Dim dt As Date
        Dim params() As Object
        Dim priority As NokiaCLCalendar.CalendarPriority
        Dim recurrence As NokiaCLCalendar.CalendarRecurrence
        Dim secrecy As NokiaCLCalendar.CalendarSecrecy

        ' The mapping goes by position, not by the text shown: position 0 is NOTHING, 1 is ONCE, 2
        ' is MULTIPLE. Any list offered while editing has to keep this order for the saved value
        ' to match its label.
        Select Case T4ComboBox3.SelectedIndex
            Case 0
                alarmType = NokiaCLCalendar.CalendarAlarmType.CALENDAR_ALARM_TYPE_NOTHING
            Case 1
                alarmType = NokiaCLCalendar.CalendarAlarmType.CALENDAR_ALARM_TYPE_ONCE
            Case 2
                alarmType = NokiaCLCalendar.CalendarAlarmType.CALENDAR_ALARM_TYPE_MULTIPLE
        End Select

        ' Reminder (4) skips priority, secrecy and recurrence, and Birthday (0) skips recurrence.
        ' A skipped value keeps its enum default and is not put into that type's parameter array.
        If T4ComboBox1.SelectedIndex <> 4 Then
            Select Case T4ComboBox12.SelectedIndex
                Case 0
                    priority = NokiaCLCalendar.CalendarPriority.CALENDAR_PRIORITY_NONE
                Case 1
                    priority = NokiaCLCalendar.CalendarPriority.CALENDAR_PRIORITY_HIGH
                Case 2
                    priority = NokiaCLCalendar.CalendarPriority.CALENDAR_PRIORITY_NORMAL
                Case 3
                    priority = NokiaCLCalendar.CalendarPriority.CALENDAR_PRIORITY_LOW
            End Select

            Select Case T4ComboBox14.SelectedIndex
                Case 0
                    secrecy = NokiaCLCalendar.CalendarSecrecy.CALENDAR_SECRECY_NONE
                Case 1
                    secrecy = NokiaCLCalendar.CalendarSecrecy.CALENDAR_SECRECY_PUBLIC
                Case 2
                    secrecy = NokiaCLCalendar.CalendarSecrecy.CALENDAR_SECRECY_PRIVATE
            End Select

            If T4ComboBox1.SelectedIndex <> 0 Then
                ' Position order for recurrence is 2WEEKS, DAY, EVER, NOTHING, WEEK, YEAR.
                ' Position 4, for example, saves CALENDAR_RECUR_WEEK.
                Select Case T4ComboBox13.SelectedIndex
                    Case 0
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_2WEEKS
                    Case 1
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_DAY
                    Case 2
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_EVER
                    Case 3
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_NOTHING
                    Case 4
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_WEEK
                    Case 5
                        recurrence = NokiaCLCalendar.CalendarRecurrence.CALENDAR_RECUR_YEAR
                End Select
            End If
        End If

        Dim replace As Boolean = False
        Dim ftnCalendar As SysalioNokiaCalendar
        Dim calnType As NokiaCLCalendar.CalendarType
        Dim result As Boolean = False

        ' Only calendarMode 2, set by the edit button, replaces an existing entry. Mode 1 creates
        ' a new one.
        If calendarMode = 2 Then
            replace = True
        End If

        ftnCalendar = New SysalioNokiaCalendar

        Select Case T4ComboBox1.SelectedIndex
            Case 0 'Birthday
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_BIRTHDAY

                ' Date.Parse reads the text using the computer's culture settings. An unparsable
                ' date shows a message and leaves the method before anything is sent, and
                ' calendarMode stays unchanged so the user can correct the field.
                Try
                    dt = Date.Parse(T4TextBox5.Text)
                Catch
                    MsgBox("Wrong Date!", MsgBoxStyle.Exclamation, "Create Calendar")
                    Exit Sub
                End Try

                ' The order of items in each array is the argument order CalendarCreate receives
                ' for that type. Birthday sends alarm time, alarm type, date, name, priority,
                ' secrecy and year of birth.
                params = New Object() {T4TextBox2.Text, alarmType, dt, T4TextBox10.Text, priority, secrecy, T4TextBox18.Text}
            Case 1 'Call To
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_CALL_TO

                Try
                    dt = Date.Parse(T4TextBox4.Text)
                Catch
                    MsgBox("Wrong Date!", MsgBoxStyle.Exclamation, "Create Calendar")
                    Exit Sub
                End Try

                params = New Object() {T4TextBox2.Text, alarmType, dt, T4TextBox10.Text, T4TextBox11.Text, priority, recurrence, secrecy}
            Case 2 'Meeting
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_MEETING

                ' Both the end and start dates are parsed inside the Try, so either one being
                ' invalid stops the save. The array below parses them again, and by then both are
                ' known to be valid.
                Try
                    dt = Date.Parse(T4TextBox7.Text)
                    dt = Date.Parse(T4TextBox16.Text)
                Catch
                    MsgBox("Wrong Date!", MsgBoxStyle.Exclamation, "Create Calendar")
                    Exit Sub
                End Try

                params = New Object() {T4TextBox2.Text, alarmType, Date.Parse(T4TextBox7.Text), T4TextBox8.Text, priority, recurrence, secrecy, Date.Parse(T4TextBox16.Text), T4TextBox17.Text}
            Case 3 'Memo
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_MEMO

                Try
                    dt = Date.Parse(T4TextBox6.Text)
                    dt = Date.Parse(T4TextBox15.Text)
                Catch
                    MsgBox("Wrong Date!", MsgBoxStyle.Exclamation, "Create Calendar")
                    Exit Sub
                End Try

                params = New Object() {T4TextBox2.Text, alarmType, Date.Parse(T4TextBox6.Text), T4TextBox9.Text, priority, recurrence, secrecy, Date.Parse(T4TextBox15.Text)}
            Case 4 'Reminder
                calnType = NokiaCLCalendar.CalendarType.CALENDAR_TYPE_REMINDER

                Try
                    dt = Date.Parse(T4TextBox19.Text)
                Catch
                    MsgBox("Wrong Date!", MsgBoxStyle.Exclamation, "Create Calendar")
                    Exit Sub
                End Try

                ' Reminder sends only three items: alarm type, date and note.
                params = New Object() {alarmType, dt, T4TextBox20.Text}
        End Select

        ' When replacing, the device index shown in T4TextBox1 tells CalendarCreate which entry to
        ' overwrite. A new entry passes False and 0.
        If replace Then
            result = ftnCalendar.CalendarCreate(calnType, params, replace, CInt(T4TextBox1.Text))
        Else
            result = ftnCalendar.CalendarCreate(calnType, params, False, 0)
        End If
        params = Nothing
        ftnCalendar = Nothing

        ' A successful save reloads the list so the new or changed entry appears, locks the fields
        ' again and returns to viewing mode 0.
        If result Then
            loadT4Listbox(T4ComboBox1.SelectedIndex)

            setCalnReadOnly()

            calendarMode = 0
        Else
            MsgBox("Cannot Create Calendar!", MsgBoxStyle.Exclamation, "Create Calendar")
        End If



    End Sub

    ''' <summary>
    ''' Cancel: locks the fields and returns to mode 0 without contacting the device. The fields
    ''' keep any unsaved text until another row is selected or the list is reloaded.
    ''' </summary>
    Private Sub T4Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T4Button6.Click
        setCalnReadOnly()
        calendarMode = 0
    End Sub

    ''' <summary>
    ''' Empties the four combos that the selection handler fills with a single stored value.
    ''' </summary>
    Private Sub clearCalnCombo()
        T4ComboBox3.Items.Clear()
        T4ComboBox12.Items.Clear()
        T4ComboBox13.Items.Clear()
        T4ComboBox14.Items.Clear()
    End Sub

    ''' <summary>
    ''' Empties every type-specific text box. T4TextBox1, the device index, is left alone, and
    ''' loadT4Listbox clears it separately.
    ''' </summary>
    Private Sub clearCalnText()
        T4TextBox2.Text = Nothing
        T4TextBox4.Text = Nothing
        T4TextBox5.Text = Nothing
        T4TextBox6.Text = Nothing
        T4TextBox7.Text = Nothing
        T4TextBox8.Text = Nothing
        T4TextBox9.Text = Nothing
        T4TextBox10.Text = Nothing
        T4TextBox11.Text = Nothing
        T4TextBox15.Text = Nothing
        T4TextBox16.Text = Nothing
        T4TextBox17.Text = Nothing
        T4TextBox18.Text = Nothing
        T4TextBox19.Text = Nothing
        T4TextBox20.Text = Nothing
    End Sub


#End Region

#End Region
End Class
