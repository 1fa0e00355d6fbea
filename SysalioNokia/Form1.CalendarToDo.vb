Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Calendar "

    Private Sub setCalnReadOnly()
        Dim ctrl As Control
        Dim txtbox As TextBox
        Dim combobox As ComboBox

        ' Enabled text boxes become read-only; disabled combo boxes other than T4ComboBox1 lose
        ' their items; enabled ones are left alone; T4ComboBox1 and every other non-label control
        ' is re-enabled.
        For Each ctrl In T4Panel1.Controls
            If TypeOf ctrl Is TextBox Then
                If ctrl.Enabled = True Then
                    txtbox = CType(ctrl, TextBox)
                    txtbox.ReadOnly = True
                End If
            ElseIf TypeOf ctrl Is ComboBox And ctrl.Name <> "T4ComboBox1" Then
                If ctrl.Enabled = False Then
                    combobox = CType(ctrl, ComboBox)
                    combobox.Items.Clear()
                End If
            Else
                If TypeOf ctrl Is Label = False Then
                    ctrl.Enabled = True
                End If
            End If

        Next

        ctrl = Nothing
        txtbox = Nothing
        combobox = Nothing


        T4Button2.Enabled = True

        T4Button3.Enabled = True

        T4Button4.Enabled = True

        T4Button5.Enabled = False

        T4Button6.Enabled = False

        T4ComboBox1.Enabled = True

        T4TextBox1.ReadOnly = True

        ' Restores the previous selection; if the index is out of range the catch selects the last
        ' item, or -1 when the list is empty.
        Try
            T4ListBox1.SelectedIndex = prevCalnListIndex
        Catch
            T4ListBox1.SelectedIndex = T4ListBox1.Items.Count - 1
        End Try
    End Sub

    Private Sub setCalnReadWrite(ByVal clear As Boolean)

        Dim ctrl As Control
        Dim txtbox As TextBox
        Dim combobox As ComboBox
        Dim value As String

        ' Deselects first so the list shows no entry while the fields are being edited.
        T4ListBox1.SelectedIndex = -1

        For Each ctrl In T4Panel1.Controls
            If TypeOf ctrl Is TextBox And ctrl.Enabled = True Then
                txtbox = CType(ctrl, TextBox)
                txtbox.ReadOnly = False

                ' clear empties the field for a new entry; when it is False the field keeps its
                ' current text for editing.
                If clear = True Then
                    txtbox.Text = vbNullString
                End If

            ElseIf TypeOf ctrl Is ComboBox And ctrl.Enabled = True And ctrl.Name <> "T4ComboBox1" Then
                combobox = CType(ctrl, ComboBox)
                ' In mode 2 the first item is the value currently shown, so it is saved before the
                ' list is rebuilt and then reselected by its text.
                If calendarMode = 2 Then
                    value = combobox.Items(0)
                End If

                combobox.Items.Clear()

                Select Case combobox.Name
                    Case "T4ComboBox3"
                        combobox.Items.Add("NO_ALARM")
                        combobox.Items.Add("SILENT")
                        combobox.Items.Add("WITH_TONE")
                    Case "T4ComboBox12"
                        combobox.Items.Add("COMPLETED")
                        combobox.Items.Add("HIGH")
                        combobox.Items.Add("NORMAL")
                        combobox.Items.Add("LOW")
                    Case "T4ComboBox13"
                        combobox.Items.Add("BI_WEEKLY")
                        combobox.Items.Add("DAILY")
                        combobox.Items.Add("MONTHLY")
                        combobox.Items.Add("NO_REPEAT")
                        combobox.Items.Add("WEEKLY")
                        combobox.Items.Add("YEARLY")
                    Case "T4ComboBox14"
                        combobox.Items.Add("FOREVER")
                        combobox.Items.Add("PUBLIC")
                        combobox.Items.Add("SECRET")
                End Select

                ' FindString matches by prefix, so a saved value such as "WEEKLY" selects that
                ' item, or nothing (-1) if no item matches.
                If calendarMode = 2 Then
                    combobox.SelectedIndex = combobox.FindString(value)
                Else
                    combobox.SelectedIndex = 0
                End If
            Else
                ' Every other non-label control is disabled here, including T4ComboBox1, disabled
                ' fields and the browsing buttons; the buttons are then set explicitly below.
                If TypeOf ctrl Is Label = False Then
                    ctrl.Enabled = False
                End If
            End If
        Next

        ctrl = Nothing
        txtbox = Nothing
        combobox = Nothing

        T4Button2.Enabled = False

        T4Button3.Enabled = False

        T4Button4.Enabled = False

        T4Button5.Enabled = True

        T4Button6.Enabled = True

        T4TextBox1.ReadOnly = True

        T4ComboBox1.Enabled = False
    End Sub

#End Region

#Region " Task/ToDo "

    Private Sub loadTask()

        ' Nothing is loaded unless the phone is connected.
        If ftnphone.Connected = False Then
            Exit Sub
        End If

        loadT5ListBox()

        ' Save and cancel stay off because the tab opens in read-only mode.
        T5Button5.Enabled = False
        T5Button6.Enabled = False
    End Sub

    Private Sub loadT5ListBox(Optional ByVal index As Integer = 0)

        Me.Text = WaitTitle

        Dim ftnTask As New SysalioNokiaTask
        todo = Nothing
        todoIndices = Nothing
        ftnTask.ToDoRetrieveAll(todo, todoIndices)

        T5ListBox1.Items.Clear()

        Dim i As Integer
        For i = 0 To UBound(todo)
            Try
                ' Notes shorter than 20 characters make Substring throw, so the catch adds the
                ' whole note instead.
                T5ListBox1.Items.Add(todo(i).TodoNote.Substring(0, 20))
            Catch
                T5ListBox1.Items.Add(todo(i).TodoNote)
            End Try
        Next i

        ftnTask = Nothing

        T5Label1.Text = T5ListBox1.Items.Count & " Items"

        ' A stale index, for example after deleting the last entry, falls back to the new last
        ' item.
        Try
            T5ListBox1.SelectedIndex = index
        Catch
            T5ListBox1.SelectedIndex = T5ListBox1.Items.Count - 1
        End Try

        Me.Text = OriginalTitle

    End Sub
    Private Sub T5ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5ListBox1.SelectedIndexChanged
        ' Returning before prevToDoListIndex is updated keeps the last real selection when
        ' setToDoReadWrite deselects the list, so save can still find the entry being edited.
        If T5ListBox1.SelectedIndex = -1 Then
            T5Button3.Enabled = False
            T5Button4.Enabled = False
            Exit Sub
        End If

        prevToDoListIndex = T5ListBox1.SelectedIndex
        T5Button3.Enabled = True
        T5Button4.Enabled = True

        T5TextBox1.Text = todo(T5ListBox1.SelectedIndex).Id.ToString
        T5TextBox2.Text = todo(T5ListBox1.SelectedIndex).TodoNote

        ' The combo box holds only the current priority text, and setToDoReadWrite reads it back
        ' from Items(0).
        T5ComboBox1.Items.Clear()
        T5ComboBox1.Items.Add(todo(T5ListBox1.SelectedIndex).TodoPriority.ToString)
        T5ComboBox1.SelectedIndex = 0

    End Sub

    Private Sub T5Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button1.Click
        ' Reloads from the phone and keeps the current position.
        loadT5ListBox(T5ListBox1.SelectedIndex)
    End Sub

    Private Sub T5Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button2.Click
        todoMode = 1
        setToDoReadWrite()
    End Sub

    Private Sub T5Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button3.Click
        todoMode = 2
        setToDoReadWrite()
    End Sub

    Private Sub T5Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button4.Click

        If T5ListBox1.SelectedIndex = -1 Then
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this ToDo?", vbYesNo + vbExclamation, "Confirmation") = MsgBoxResult.Yes Then

            Dim ftnTask As New SysalioNokiaTask
            ' Deletes by the phone's own index, not by list position.
            ftnTask.ToDoDelete(todoIndices(T5ListBox1.SelectedIndex))
            ftnTask = Nothing

            ' Deleting the last entry leaves the old index out of range, and loadT5ListBox then
            ' selects the new last item.
            loadT5ListBox(T5ListBox1.SelectedIndex)

        End If

    End Sub

    Private Sub T5Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button5.Click

        Dim mode As Boolean = False
        If todoMode = 2 Then
            mode = True
        End If

        Dim prio As NokiaCLCalendar.TODO_PRIORITY

        ' Indexes follow the order of items added in setToDoReadWrite: 0 HIGH, 1 LOW, 2 MEDIUM.
        Select Case T5ComboBox1.SelectedIndex
            Case 0
                prio = NokiaCLCalendar.TODO_PRIORITY.TODO_PRIORITY_HIGH
            Case 1
                prio = NokiaCLCalendar.TODO_PRIORITY.TODO_PRIORITY_LOW
            Case 2
                prio = NokiaCLCalendar.TODO_PRIORITY.TODO_PRIORITY_MEDIUM
        End Select

        Dim ftnTask As New SysalioNokiaTask
        Dim success As Boolean
        ' When editing, the device index of the entry that was selected before editing is passed
        ' so that entry is the one changed; a new entry passes 0.
        If mode = True Then
            success = ftnTask.ToDoCreate(T5TextBox2.Text, prio, mode, todoIndices(prevToDoListIndex))
        Else
            success = ftnTask.ToDoCreate(T5TextBox2.Text, prio, False, 0)
        End If

        ftnTask = Nothing

        If success = True Then
            todoMode = 0
            setToDoReadOnly()
            ' Reloads and reselects the position that was in use before editing.
            loadT5ListBox(prevToDoListIndex)
        Else
            MsgBox("Cannot Create ToDo!", MsgBoxStyle.Exclamation, "ToDo")
        End If

    End Sub

    Private Sub T5Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5Button6.Click
        todoMode = 0
        setToDoReadOnly()
    End Sub

    Private Sub setToDoReadOnly()
        T5TextBox2.ReadOnly = True

        ' Emptied here; setting the selection below fires the selection handler, which refills it
        ' with the selected entry's priority.
        T5ComboBox1.Items.Clear()

        T5ListBox1.Enabled = True
        Try
            T5ListBox1.SelectedIndex = prevToDoListIndex
        Catch
            T5ListBox1.SelectedIndex = T5ListBox1.Items.Count - 1
        End Try

        T5Button1.Enabled = True
        T5Button2.Enabled = True
        T5Button3.Enabled = True
        T5Button4.Enabled = True
        T5Button5.Enabled = False
        T5Button6.Enabled = False
    End Sub

    Private Sub setToDoReadWrite()
        ' The displayed priority must be read before the list is rebuilt with the three choices.
        Dim value As String = vbNullString
        If T5ComboBox1.Items.Count > 0 Then
            value = T5ComboBox1.Items(0)
        End If
        T5TextBox2.ReadOnly = False

        T5ComboBox1.Items.Clear()
        T5ComboBox1.Items.Add("TODO_PRIORITY_HIGH")
        T5ComboBox1.Items.Add("TODO_PRIORITY_LOW")
        T5ComboBox1.Items.Add("TODO_PRIORITY_MEDIUM")
        ' Editing reselects the old priority by text; a new entry clears the fields and defaults
        ' to index 2, MEDIUM.
        If todoMode = 2 Then
            T5ComboBox1.SelectedIndex = T5ComboBox1.FindString(value)
        Else
            T5TextBox1.Text = vbNullString
            T5TextBox2.Text = vbNullString
            T5ComboBox1.SelectedIndex = 2
        End If

        T5Button1.Enabled = False
        T5Button2.Enabled = False
        T5Button3.Enabled = False
        T5Button4.Enabled = False
        T5Button5.Enabled = True
        T5Button6.Enabled = True

        ' Deselecting fires the handler, which disables edit and delete and leaves
        ' prevToDoListIndex unchanged.
        T5ListBox1.SelectedIndex = -1
        T5ListBox1.Enabled = False
    End Sub

#End Region

End Class
