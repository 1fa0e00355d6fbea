' Keeps three groups of display options on the Options form (contacts, calendar and tasks) in step
' with one preset combo box per group. Choosing a preset rewrites that group's check boxes by
' control name. Every check box change then runs contactsCheckbox, calendarCheckbox or
' taskCheckbox, which match the current ticks against the presets and set the combo index back,
' falling to the group's last index for a custom mix. Each of those matchers also enables Button3.
' For calendar and tasks, the load methods copy stored flags from SysalioRegistryCalendar or
' SysalioRegistryTasks into the boxes, and the apply methods write the boxes back through the same
' properties.
Imports System.Runtime.InteropServices

Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tasks boxes one to eight are declared WithEvents so the Handles clauses on the FTCheckBox
    ''' handlers below can bind to them. The declaration order does not matter, because taskCheckbox
    ''' and the load/apply pair address each box by name.
    ''' </summary>
    Private WithEvents FTCheckBox6 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox5 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox8 As System.Windows.Forms.CheckBox
    Private WithEvents FTCheckBox7 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each panel name carries a fixed integer from 0 through 7, so the enum can be cast to and
    ''' from an index.
    ''' </summary>
    Public Enum SelectedPanel
        ProductRegistration = 0
        Configurations = 1
        Phone = 2
        Mail = 3
        MailNotification = 4
        Contacts = 5
        Calendar = 6
        Tasks = 7
    End Enum

    ''' <summary>
    ''' Applies the contacts preset chosen in FCOComboBox1 by walking every CheckBox in FCOPanel1
    ''' and ticking only the names listed for that preset. Cases 0 to 3 clear or tick every other
    ''' check box in the panel as well. These name lists must agree with the patterns in
    ''' contactsCheckbox, or choosing a preset would be reported straight back as the custom index
    ''' 4.
    ''' </summary>
    Private Sub FCOComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOComboBox1.SelectedIndexChanged
        Select Case FCOComboBox1.SelectedIndex
            ' Preset 0 ticks only boxes 7, 8 and 12.
            Case 0
                ' Each Checked change raises that box's CheckedChanged, so contactsCheckbox runs
                ' mid-loop on a half-applied pattern. The combo index can therefore briefly move
                ' to another value and re-enter this handler before the loop finishes.
                For Each ctl As Control In FCOPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        ' The assignment narrows Control to CheckBox implicitly, and it is only
                        ' reached after the TypeOf test has passed.
                        chk = ctl
                        If chk.Name = "FCOCheckBox7" Or chk.Name = "FCOCheckBox8" Or chk.Name = "FCOCheckBox12" Then
                            chk.Checked = True
                        Else
                            chk.Checked = False
                        End If
                    End If
                Next
            ' Preset 1 ticks boxes 3 to 8 plus 12.
            Case 1
                For Each ctl As Control In FCOPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        If chk.Name = "FCOCheckBox3" Or chk.Name = "FCOCheckBox4" Or chk.Name = "FCOCheckBox5" Or chk.Name = "FCOCheckBox6" Or chk.Name = "FCOCheckBox7" Or chk.Name = "FCOCheckBox8" Or chk.Name = "FCOCheckBox12" Then
                            chk.Checked = True
                        Else
                            chk.Checked = False
                        End If
                    End If
                Next
            ' Preset 2 ticks boxes 7 to 12.
            Case 2
                For Each ctl As Control In FCOPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        If chk.Name = "FCOCheckBox7" Or chk.Name = "FCOCheckBox8" Or chk.Name = "FCOCheckBox9" Or chk.Name = "FCOCheckBox10" Or chk.Name = "FCOCheckBox11" Or chk.Name = "FCOCheckBox12" Then
                            chk.Checked = True
                        Else
                            chk.Checked = False
                        End If
                    End If
                Next
            ' Preset 3 ticks every check box in the panel, with no name test.
            Case 3
                For Each ctl As Control In FCOPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        chk.Checked = True
                    End If
                Next
            ' Index 4 is the custom entry that contactsCheckbox picks for any unmatched pattern.
            ' Doing nothing here lets half-applied or user-made patterns set this index without
            ' the boxes being reset.
            Case 4
                'no action
        End Select

    End Sub

#Region "contacts"

    ''' <summary>
    ''' All fourteen contacts boxes share one reaction, so a change made by the user and one made by
    ''' a preset loop are re-evaluated the same way.
    ''' </summary>
    Private Sub FCOCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox1.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox2.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox3.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox4.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox5.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox6.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox7.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox8.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox9.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox10.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox11.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox12.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox13.CheckedChanged
        contactsCheckbox()
    End Sub

    Private Sub FCOCheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCOCheckBox14.CheckedChanged
        contactsCheckbox()
    End Sub

    ''' <summary>
    ''' Maps the fourteen contacts boxes back to a preset index by testing the four full patterns in
    ''' order, each spelling out every box. One extra or missing tick anywhere therefore turns a
    ''' match into 4. Example: boxes 7, 8 and 12 ticked and nothing else gives 0; adding box 9 fails
    ''' all four tests and gives 4.
    ''' </summary>
    Private Sub contactsCheckbox()
        If FCOCheckBox1.Checked = False And FCOCheckBox2.Checked = False And FCOCheckBox3.Checked = False And FCOCheckBox4.Checked = False And FCOCheckBox5.Checked = False And FCOCheckBox6.Checked = False And FCOCheckBox7.Checked = True And FCOCheckBox8.Checked = True And FCOCheckBox9.Checked = False And FCOCheckBox10.Checked = False And FCOCheckBox11.Checked = False And FCOCheckBox12.Checked = True And FCOCheckBox13.Checked = False And FCOCheckBox14.Checked = False Then
            ' Setting SelectedIndex to its current value raises no SelectedIndexChanged, so a
            ' match with the present index ends the chain here.
            FCOComboBox1.SelectedIndex = 0
        ElseIf FCOCheckBox1.Checked = False And FCOCheckBox2.Checked = False And FCOCheckBox3.Checked = True And FCOCheckBox4.Checked = True And FCOCheckBox5.Checked = True And FCOCheckBox6.Checked = True And FCOCheckBox7.Checked = True And FCOCheckBox8.Checked = True And FCOCheckBox9.Checked = False And FCOCheckBox10.Checked = False And FCOCheckBox11.Checked = False And FCOCheckBox12.Checked = True And FCOCheckBox13.Checked = False And FCOCheckBox14.Checked = False Then
            FCOComboBox1.SelectedIndex = 1
        ElseIf FCOCheckBox1.Checked = False And FCOCheckBox2.Checked = False And FCOCheckBox3.Checked = False And FCOCheckBox4.Checked = False And FCOCheckBox5.Checked = False And FCOCheckBox6.Checked = False And FCOCheckBox7.Checked = True And FCOCheckBox8.Checked = True And FCOCheckBox9.Checked = True And FCOCheckBox10.Checked = True And FCOCheckBox11.Checked = True And FCOCheckBox12.Checked = True And FCOCheckBox13.Checked = False And FCOCheckBox14.Checked = False Then
            FCOComboBox1.SelectedIndex = 2
        ElseIf FCOCheckBox1.Checked = True And FCOCheckBox2.Checked = True And FCOCheckBox3.Checked = True And FCOCheckBox4.Checked = True And FCOCheckBox5.Checked = True And FCOCheckBox6.Checked = True And FCOCheckBox7.Checked = True And FCOCheckBox8.Checked = True And FCOCheckBox9.Checked = True And FCOCheckBox10.Checked = True And FCOCheckBox11.Checked = True And FCOCheckBox12.Checked = True And FCOCheckBox13.Checked = True And FCOCheckBox14.Checked = True Then
            FCOComboBox1.SelectedIndex = 3
        Else
            FCOComboBox1.SelectedIndex = 4

        End If
        ' Any check box change in this group, whether made by the user or by code, enables
        ' Button3.
        Button3.Enabled = True
    End Sub

#End Region

 
#Region "calendar"

    ''' <summary>
    ''' The box-to-setting pairs here must match those in applySysalioCalendar, or a saved value
    ''' would load into the wrong box.
    ''' </summary>
    Private Sub loadSysalioCalendar()
        ' A new settings object is created for each load, and the boxes take its property values
        ' as they read at that moment.
        Dim fc As New SysalioRegistryCalendar
        FCCheckBox1.Checked = fc.ShowBody
        FCCheckBox2.Checked = fc.ShowEnd
        FCCheckBox3.Checked = fc.ShowImportance
        FCCheckBox4.Checked = fc.ShowLocation
        FCCheckBox5.Checked = fc.ShowStart
        FCCheckBox6.Checked = fc.ShowSubject
        ' Called directly because assigning a Checked value equal to the current one raises no
        ' CheckedChanged, so the combo could stay stale when no box changes. This call also
        ' enables Button3.
        calendarCheckbox()

        fc = Nothing
    End Sub

    ''' <summary>
    ''' Writes the six calendar boxes into a new SysalioRegistryCalendar. The object is dropped
    ''' right afterwards, so any storing takes place inside its property setters. The result is True
    ''' on every path, so callers get no failure signal from here.
    ''' </summary>
    Private Function applySysalioCalendar() As Boolean
        Dim fc As New SysalioRegistryCalendar
        fc.ShowBody = FCCheckBox1.Checked
        fc.ShowEnd = FCCheckBox2.Checked
        fc.ShowImportance = FCCheckBox3.Checked
        fc.ShowLocation = FCCheckBox4.Checked
        fc.ShowStart = FCCheckBox5.Checked
        fc.ShowSubject = FCCheckBox6.Checked
        fc = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Calendar presets: index 0 ticks every box except FCCheckBox2, and index 1 ticks them all.
    ''' FCCheckBox7 is left as it is in both, since it belongs to no preset and calendarCheckbox
    ''' never reads it.
    ''' </summary>
    Private Sub FCComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCComboBox1.SelectedIndexChanged
        Select Case FCComboBox1.SelectedIndex
            Case 0
                For Each ctl As Control In FCAPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        ' FCCheckBox2 is the box loaded from ShowEnd, so preset 0 differs from
                        ' preset 1 only by that flag.
                        If chk.Name = "FCCheckBox2" Then
                            chk.Checked = False
                        ElseIf chk.Name = "FCCheckBox7" Then
                        Else
                            chk.Checked = True
                        End If
                    End If
                Next
            Case 1
                For Each ctl As Control In FCAPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        If chk.Name = "FCCheckBox7" Then

                        Else
                            chk.Checked = True
                        End If
                    End If
                Next
            ' Index 2 is the custom entry, and doing nothing keeps the current ticks.
            Case 2
                'no action
        End Select
    End Sub

    ''' <summary>
    ''' Each of the six calendar boxes re-derives the preset index; FCCheckBox7 has no handler in
    ''' this group.
    ''' </summary>
    Private Sub FCCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox1.CheckedChanged
        calendarCheckbox()
    End Sub

    Private Sub FCCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox2.CheckedChanged
        calendarCheckbox()
    End Sub

    Private Sub FCCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox3.CheckedChanged
        calendarCheckbox()
    End Sub

    Private Sub FCCheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox4.CheckedChanged
        calendarCheckbox()
    End Sub

    Private Sub FCCheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox5.CheckedChanged
        calendarCheckbox()
    End Sub

    Private Sub FCCheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCCheckBox6.CheckedChanged
        calendarCheckbox()
    End Sub

    ''' <summary>
    ''' Reads only boxes 1 to 6. Example: all six ticked except box 2 gives 0, all six ticked gives
    ''' 1, and clearing box 5 from either pattern gives 2.
    ''' </summary>
    Private Sub calendarCheckbox()
        If FCCheckBox1.Checked = True And FCCheckBox2.Checked = False And FCCheckBox3.Checked = True And FCCheckBox4.Checked = True And FCCheckBox5.Checked = True And FCCheckBox6.Checked = True Then
            FCComboBox1.SelectedIndex = 0
        ElseIf FCCheckBox1.Checked = True And FCCheckBox2.Checked = True And FCCheckBox3.Checked = True And FCCheckBox4.Checked = True And FCCheckBox5.Checked = True And FCCheckBox6.Checked = True Then
            FCComboBox1.SelectedIndex = 1
        Else
            FCComboBox1.SelectedIndex = 2

        End If
        Button3.Enabled = True
    End Sub

#End Region

#Region "tasks"

    ''' <summary>
    ''' The box-to-setting pairs here must match those in applySysalioTasks.
    ''' </summary>
    Private Sub loadSysalioTasks()
        ' As with the calendar, the values come straight from the properties of a new
        ' SysalioRegistryTasks.
        Dim ft As New SysalioRegistryTasks
        FTCheckBox1.Checked = ft.ShowBody
        FTCheckBox2.Checked = ft.ShowComplete
        FTCheckBox3.Checked = ft.ShowDateCompleted
        FTCheckBox4.Checked = ft.ShowDueDate
        FTCheckBox5.Checked = ft.ShowImportance
        FTCheckBox6.Checked = ft.ShowPercentComplete
        FTCheckBox7.Checked = ft.ShowStartDate
        FTCheckBox8.Checked = ft.ShowSubject
        ' Runs unconditionally so the preset combo reflects the loaded flags even when no Checked
        ' value changed.
        taskCheckbox()

        ft = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors applySysalioCalendar for the eight task flags. Each box is written to the property
    ''' it was loaded from, the object is then dropped, and True is returned on every path.
    ''' </summary>
    Private Function applySysalioTasks() As Boolean
        Dim ft As New SysalioRegistryTasks
        ft.ShowBody = FTCheckBox1.Checked
        ft.ShowComplete = FTCheckBox2.Checked
        ft.ShowDateCompleted = FTCheckBox3.Checked
        ft.ShowDueDate = FTCheckBox4.Checked
        ft.ShowImportance = FTCheckBox5.Checked
        ft.ShowPercentComplete = FTCheckBox6.Checked
        ft.ShowStartDate = FTCheckBox7.Checked
        ft.ShowSubject = FTCheckBox8.Checked
        ft = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Tasks presets: index 0 ticks boxes 1, 2, 4, 5 and 8 and clears 3, 6 and 7, while index 1
    ''' ticks them all. FTCheckBox9 is skipped by both presets, and taskCheckbox never reads it.
    ''' </summary>
    Private Sub FTComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTComboBox1.SelectedIndexChanged
        Select Case FTComboBox1.SelectedIndex
            Case 0
                For Each ctl As Control In FTPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        ' By the load mapping, these three boxes are ShowDateCompleted,
                        ' ShowPercentComplete and ShowStartDate.
                        If chk.Name = "FTCheckBox3" Or chk.Name = "FTCheckBox6" Or chk.Name = "FTCheckBox7" Then
                            chk.Checked = False
                        ElseIf chk.Name = "FTCheckBox9" Then

                        Else
                            chk.Checked = True
                        End If
                    End If
                Next
            Case 1
                For Each ctl As Control In FTPanel1.Controls
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox
                        chk = ctl
                        If chk.Name = "FTCheckBox9" Then
                        Else
                            chk.Checked = True
                        End If
                    End If
                Next
            ' Custom entry; the boxes are left untouched.
            Case 2
                'no action
        End Select

    End Sub

    ''' <summary>
    ''' As with the contacts and calendar boxes, each tasks box hands off to taskCheckbox.
    ''' </summary>
    Private Sub FTCheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox1.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox2.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox3.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox4.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox5.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox6.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox7.CheckedChanged
        taskCheckbox()
    End Sub

    Private Sub FTCheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCheckBox8.CheckedChanged
        taskCheckbox()
    End Sub

    ''' <summary>
    ''' Checks the eight task boxes against presets 0 and 1 in turn. Example: boxes 1, 2, 4, 5 and 8
    ''' ticked with 3, 6 and 7 clear gives 0; ticking box 3 as well matches neither preset and gives
    ''' 2.
    ''' </summary>
    Private Sub taskCheckbox()
        If FTCheckBox1.Checked = True And FTCheckBox2.Checked = True And FTCheckBox3.Checked = False And FTCheckBox4.Checked = True And FTCheckBox5.Checked = True And FTCheckBox6.Checked = False And FTCheckBox7.Checked = False And FTCheckBox8.Checked = True Then
            FTComboBox1.SelectedIndex = 0
        ElseIf FTCheckBox1.Checked = True And FTCheckBox2.Checked = True And FTCheckBox3.Checked = True And FTCheckBox4.Checked = True And FTCheckBox5.Checked = True And FTCheckBox6.Checked = True And FTCheckBox7.Checked = True And FTCheckBox8.Checked = True Then
            FTComboBox1.SelectedIndex = 1
        Else
            FTComboBox1.SelectedIndex = 2
        End If
        ' Button3 is enabled on every evaluation, so loading the tasks panel through
        ' loadSysalioTasks also leaves it enabled.
        Button3.Enabled = True
    End Sub


#End Region
End Class
