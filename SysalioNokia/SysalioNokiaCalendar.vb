' Wraps two phone-side services behind simple calls that report failure as False, Nothing or an
' empty array instead of throwing. The calendar class reads every item id of a type into parallel
' id and property arrays, writes or updates one item from a positional field array, and deletes by
' id. The contact class reads the memory count first and then fetches contacts by 1-based
' position, builds contacts from field/value arrays, and deletes by shifting later contacts down
' one slot. It also converts contacts to and from Outlook ContactItem objects. The public phyMem
' and logMem fields pick the phone memory that every contact call uses.
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop
''' <summary>
''' Access nokia Calendar
''' </summary>
Public Class SysalioNokiaCalendar
    ''' <summary>
    ''' One calendar service object, created with the class instance and shared by all three
    ''' calendar methods.
    ''' </summary>
    Private calnServ As New NokiaCLCalendar.CalendarService
    ''' <summary>
    ''' Retrieve all calendar items of a calendartype
    ''' </summary>
    ''' <param name="Type">The type of calendar item</param>
    ''' <param name="Calendar">Array of the type properties of each item (Nothing where the item is of another type)</param>
    ''' <param name="Indices">The corresponding index of the calendar object.</param>
    Public Sub CalendarRetrieveAll(ByVal Type As NokiaCLCalendar.CalendarType, ByRef Calendar() As Object, ByRef Indices() As Integer)
        Dim iLoop As Integer
        Dim itm As NokiaCLCalendar.CalendarItem
        Dim ids() As Integer
        Dim lastIndex As Integer
        ' An empty id list gives lastIndex = -1, so both output arrays come back with zero elements.
        ids = calnServ.GetAllUsedIds(Type)
        ' UBound(ids) sets the size of both output arrays, so Indices(i) always holds the phone id
        ' whose properties sit in Calendar(i); for ids {4, 9}, Indices = {4, 9} and Calendar(0)
        ' comes from item 4.
        lastIndex = UBound(ids)
        Indices = Nothing
        ReDim Indices(0 To lastIndex)
        For iLoop = 0 To lastIndex
            Indices(iLoop) = ids(iLoop)
        Next iLoop
        Calendar = Nothing
        ReDim Calendar(0 To lastIndex)
        For iLoop = 0 To lastIndex
            Try
                itm = calnServ.ReadCalendarItem(ids(iLoop))
                ' Each item read is checked again against the requested type; a mismatch leaves
                ' its slot Nothing rather than dropping it, which keeps positions aligned with
                ' Indices.
                If itm.Type = Type Then
                    Calendar(iLoop) = itm.TypeProperties
                Else
                    Calendar(iLoop) = Nothing
                End If
            Catch
                ' A failed read does not stop the loop: its id is still reported in Indices, but
                ' callers must expect Nothing in Calendar at that position.
                Calendar(iLoop) = Nothing
            End Try
        Next iLoop
        ids = Nothing
        itm = Nothing
    End Sub
    ''' <summary>
    ''' Write a calendar item to the phone
    ''' </summary>
    ''' <param name="Type">Type Of calendar item</param>
    ''' <param name="Field">Field content in correct order</param>
    ''' <param name="AsUpdate">Indicates wether the item has to be updated - default=false</param>
    ''' <param name="Index">Index of the object in the phone (only in the case of update otherwise ignored)</param>
    ''' <returns>Success or not</returns>
    Public Function CalendarCreate( _
        ByVal Type As NokiaCLCalendar.CalendarType, _
        ByVal Field() As Object, _
        Optional ByVal AsUpdate As Boolean = False, _
        Optional ByVal Index As Integer = 0 _
        ) As Boolean
        ' In every Case, Type is assigned before TypeProperties is read, so the properties object
        ' is cast to the interface of that branch.
        Dim objItem As New NokiaCLCalendar.CalendarItem
        Dim objItemM As Object
        Try
            objItem.Type = Type
            ' Field is positional and its length depends on the type: birthday uses 0–6, call-to
            ' 0–7, meeting 0–8, memo 0–7 and reminder 0–2. A shorter array or a value that cannot
            ' convert raises an exception, which the Catch turns into False. A type missing from
            ' this Select leaves objItemM Nothing, and that value is still passed to the service.
            Select Case Type
                Case NokiaCLCalendar.CalendarType.calendartypeBirthday
                    Dim Birthday As NokiaCLCalendar.ICalendarBirthday
                    Birthday = objItem.TypeProperties
                    Birthday.AlarmTime = Field(0)
                    Birthday.AlarmType = Field(1)
                    Birthday.Birthday = Field(2)
                    Birthday.Name = Field(3)
                    Birthday.Priority = Field(4)
                    Birthday.Secrecy = Field(5)
                    Birthday.YearOfBirth = Field(6)
                    objItemM = Birthday
                    Birthday = Nothing
                Case NokiaCLCalendar.CalendarType.calendartypeCalltoInternational
                    Dim callTo As NokiaCLCalendar.ICalendarCallTo
                    callTo = objItem.TypeProperties
                    callTo.AlarmTime = Field(0)
                    callTo.AlarmType = Field(1)
                    callTo.CallDate = Field(2)
                    callTo.Name = Field(3)
                    callTo.Number = Field(4)
                    callTo.Priority = Field(5)
                    callTo.Recurrence = Field(6)
                    callTo.Secrecy = Field(7)
                    objItemM = callTo
                    callTo = Nothing
                Case NokiaCLCalendar.CalendarType.calendartypeMeeting
                    Dim meet As NokiaCLCalendar.ICalendarMeeting
                    meet = objItem.TypeProperties
                    meet.AlarmTime = Field(0)
                    meet.AlarmType = Field(1)
                    meet.EndTime = Field(2)
                    meet.Location = Field(3)
                    meet.Priority = Field(4)
                    meet.Recurrence = Field(5)
                    meet.Secrecy = Field(6)
                    meet.StartTime = Field(7)
                    meet.Subject = Field(8)
                    objItemM = meet
                    meet = Nothing

                Case NokiaCLCalendar.CalendarType.calendartypeMemo
                    Dim memo As NokiaCLCalendar.ICalendarMemo
                    memo = objItem.TypeProperties
                    memo.AlarmTime = Field(0)
                    memo.AlarmType = Field(1)
                    memo.EndDate = Field(2)
                    memo.Message = Field(3)
                    memo.Priority = Field(4)
                    memo.Recurrence = Field(5)
                    memo.Secrecy = Field(6)
                    memo.StartDate = Field(7)
                    objItemM = memo
                    memo = Nothing

                Case NokiaCLCalendar.CalendarType.calendartypeReminder
                    ' Brackets are needed because Rem is a Visual Basic keyword.
                    Dim [rem] As NokiaCLCalendar.ICalendarReminder
                    [rem] = objItem.TypeProperties
                    ' Reminders take no alarm time, so Field(0) here is the alarm type, not the
                    ' alarm time used at Field(0) by the other types.
                    [rem].AlarmType = Field(0)
                    [rem].ReminderDate = Field(1)
                    [rem].ReminderNote = Field(2)
                    objItemM = [rem]
                    [rem] = Nothing
            End Select
            ' Index is used only on the update path; a new item is written without it.
            If AsUpdate Then
                calnServ.UpdateCalendarItem(Index, objItemM, 0)
            Else
                calnServ.WriteCalendarItem(objItemM)
            End If
            ' True means nothing threw from any field assignment or from the write itself.
            CalendarCreate = True
        Catch
            CalendarCreate = False
        End Try
        objItem = Nothing
        objItemM = Nothing
    End Function
    ''' <summary>
    ''' Delete a Calendar Item
    ''' </summary>
    ''' <param name="Index">The index of the item to be deleted (nokia indexing)</param>
    ''' <returns>Success or not</returns>
    Public Function CalendarDelete(ByVal Index As Integer) As Boolean
        Try
            ' The value goes straight to the service; the ids that CalendarRetrieveAll reports in
            ' Indices are the values this class hands out.
            calnServ.DeleteCalendarItem(Index)
            CalendarDelete = True
        Catch
            CalendarDelete = False
        End Try
    End Function

End Class

Public Class SysalioNokiaContact
    ''' <summary>
    ''' Set only by the second constructor. nokiaToOutlook calls CreateItem on it, so the Outlook
    ''' conversion methods fail (and return an empty array) on an instance built with the
    ''' parameterless constructor.
    ''' </summary>
    Private olApp As Outlook.Application
    ''' <summary>
    ''' Public so callers can switch memory between calls; every contact method reads the current
    ''' values at call time.
    ''' </summary>
    Public phyMem As PhonebookAdapterDS3.PhysicalMem = PhonebookAdapterDS3.PhysicalMem.physmemPhone
    Public logMem As PhonebookAdapterDS3.LogicalMem = PhonebookAdapterDS3.LogicalMem.logmemPhonebook
    Private phoneBook As PhonebookAdapterDS3.IPhonebook3
    Sub New()
        phoneBook = New PhonebookAdapterDS3.PhonebookSuite3
    End Sub
    Sub New(ByVal App As Outlook.Application)
        olApp = App
        phoneBook = New PhonebookAdapterDS3.PhonebookSuite3
    End Sub
    'Contacts'
    ''' <summary>
    ''' Retrieve all contacts from the memory phone
    ''' </summary>
    ''' <returns>An array of the Nokia contacts</returns>
    Public Function ContactsRetrieveAll() As PhonebookAdapterDS3.IContact2()
        Dim objContact As PhonebookAdapterDS3.IContact2
        Dim arrContacts() As PhonebookAdapterDS3.IContact2
        Dim intLoop As Integer
        Dim searchMode As PhonebookAdapterDS3.SearchMode = PhonebookAdapterDS3.SearchMode.searchmodeExact
        Dim searchKey As PhonebookAdapterDS3.SearchKey = PhonebookAdapterDS3.SearchKey.searchkeyName
        Dim intAmount As Integer
        Try
            ' The loop below takes intAmount, as left by this call, as the number of 1-based
            ' positions to read.
            phoneBook.GetMemoryCaps(phyMem, logMem, 0, intAmount, 0)
            ' With intAmount = 0 this becomes (0 To -1), an empty array; with 3 it holds positions
            ' 1..3 at array slots 0..2.
            ReDim arrContacts(0 To intAmount - 1)
            For intLoop = 1 To intAmount
                ' If any one position cannot be read, the whole call falls into the Catch and
                ' returns an empty array, unlike the calendar read, which leaves a single slot
                ' empty.
                objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, intLoop)
                arrContacts(intLoop - 1) = objContact
            Next intLoop
        Catch
            ' An upper bound of -1 gives a zero-length array, so callers get an empty array rather
            ' than Nothing.
            ReDim arrContacts(-1)
        End Try
        ContactsRetrieveAll = arrContacts
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Retrieve a Nokia contact based upon the Index in the nokia memory
    ''' </summary>
    ''' <param name="Index">The Index - Nokia Index 1-based</param>
    ''' <returns>The contact, or Nothing when it could not be read</returns>
    Public Function ContactsRetrieve(ByVal Index As Integer) As PhonebookAdapterDS3.IContact2
        Dim objContact As PhonebookAdapterDS3.IContact2
        Dim searchMode As PhonebookAdapterDS3.SearchMode = PhonebookAdapterDS3.SearchMode.searchmodeExact
        Dim searchKey As PhonebookAdapterDS3.SearchKey = PhonebookAdapterDS3.SearchKey.searchkeyName
        Try
            objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, Index)
        Catch
            objContact = Nothing
        End Try
        ContactsRetrieve = objContact
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Retrieve a Contact based upon the Name
    ''' </summary>
    ''' <param name="Name">The Name - Case sensitive</param>
    ''' <returns>The contact, or Nothing when it could not be read</returns>
    Public Function ContactsRetrieve(ByVal Name As String) As PhonebookAdapterDS3.IContact2
        Dim objContact As PhonebookAdapterDS3.IContact2
        Dim searchMode As PhonebookAdapterDS3.SearchMode = PhonebookAdapterDS3.SearchMode.searchmodeExact
        Dim searchKey As PhonebookAdapterDS3.SearchKey = PhonebookAdapterDS3.SearchKey.searchkeyName
        Try
            ' Name lookup passes position 0 and supplies the name as the extra argument, with an
            ' exact search on the name key.
            objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, 0, Name)
        Catch
            objContact = Nothing
        End Try
        ContactsRetrieve = objContact
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Create a Nokia Contact from the array of StringValue
    ''' </summary>
    ''' <param name="Field">The array of FieldType (named constants)</param>
    ''' <param name="StringValue">Array of the StringValue of the Field array</param>
    ''' <param name="Index">Positionnumber for content, empty for an new one</param>
    ''' <returns>Succes or not</returns>
    ''' <remarks>Both arrays have to be of equal size</remarks>
    Public Function ContactsCreate(ByVal Field() As PhonebookAdapterDS3.FieldType, ByVal StringValue() As String, Optional ByVal Index As Integer = 0) As Boolean
        Dim iLoop As Integer
        Dim objContact As PhonebookAdapterDS3.IContact2
        ' The check compares upper bounds, so a mismatch returns False before the phone is
        ' touched.
        If UBound(Field) <> UBound(StringValue) Then
            Return False
        End If
        Try
            objContact = phoneBook.CreateContact
            objContact.PhysicalMemory = phyMem
            objContact.LogicalMemory = logMem
            For iLoop = 0 To UBound(Field)
                Try
                    ' A field the adapter rejects is skipped silently; the contact is still stored
                    ' with the remaining fields and the call can still return True.
                    objContact.AddField(Field(iLoop), StringValue(iLoop))
                Catch
                End Try
            Next iLoop
            ' Index is passed unchanged; the default 0 is the value the documented "new one" case
            ' relies on, and it is the same value the Outlook overload uses.
            phoneBook.SetContact(Index, objContact)
            ContactsCreate = True
        Catch
            ContactsCreate = False
        End Try
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Delete a Nokia Contact based upon the Index in the nokia memory
    ''' </summary>
    ''' <param name="Index">The Index in the nokia memory (base 1)</param>
    ''' <returns>Success or not</returns>
    Public Function ContactsDelete(ByVal Index As Integer) As Boolean
        Dim i As Integer
        Dim objContact As PhonebookAdapterDS3.IContact2
        Dim searchMode As PhonebookAdapterDS3.SearchMode = PhonebookAdapterDS3.SearchMode.searchmodeExact
        Dim searchKey As PhonebookAdapterDS3.SearchKey = PhonebookAdapterDS3.SearchKey.searchkeyName
        Dim intAmount As Integer
        Try
            ' The count is taken before deleting, so it still includes the removed contact when
            ' the shift loop runs.
            phoneBook.GetMemoryCaps(phyMem, logMem, 0, intAmount, 0)
            ' If this read throws, the Catch returns False and nothing has been deleted yet.
            objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, Index)
            phoneBook.DeleteContact(phyMem, logMem, Index)
            ' The gap is closed by moving each later contact down one position; for intAmount = 5
            ' and Index = 2, contacts 3, 4 and 5 are written to 2, 3 and 4.
            For i = Index + 1 To intAmount
                objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, i)
                phoneBook.SetContact(i - 1, objContact)
            Next i
            'Remove last item if not allready gone
            Try
                ' After the shift, the last position holds a duplicate; a failure to delete it is
                ' ignored and the call still reports True.
                phoneBook.DeleteContact(phyMem, logMem, intAmount)
            Catch
            End Try
            ContactsDelete = True
        Catch
            ContactsDelete = False
        End Try
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Retrieves the contents of a Nokia Contact in the form of an array of
    ''' (Name;StringValue)
    ''' </summary>
    ''' <param name="Cont">A Nokia Contact to be evaluated</param>
    ''' <returns>The array</returns>
    Public Function ContactsDisplay(ByVal Cont As PhonebookAdapterDS3.IContact2) As String(,)
        Dim arrDisplay(,) As String
        Dim strName As String
        Dim i As Integer
        ' There is no Try here, so Cont must not be Nothing. Row 0 holds a label and row 1 the
        ' value; only the last dimension grows, which is all ReDim Preserve allows. With zero
        ' fields, arrDisplay is never dimensioned and Nothing is returned.
        For i = 1 To Cont.AmountOfFields
            ReDim Preserve arrDisplay(0 To 1, 0 To i - 1)
            ' FieldIndex is 1-based and selects the field whose ValueType and StringValue are read
            ' next.
            Cont.FieldIndex = i
            Select Case Cont.ValueType
                Case PhonebookAdapterDS3.FieldType.ContactName
                    strName = "CONTACT_NAME"
                Case PhonebookAdapterDS3.FieldType.ContactNote
                    strName = "CONTACT_NOTE"
                Case PhonebookAdapterDS3.FieldType.ContactEmailAddress
                    strName = "CONTACT_EMAIL_ADDRESS"
                Case PhonebookAdapterDS3.FieldType.ContactPostAddress
                    strName = "CONTACT_POST_ADDRESS"
                Case PhonebookAdapterDS3.FieldType.ContactStandardNumber
                    strName = "CONTACT_STANDARD_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactHomeNumber
                    strName = "CONTACT_HOME_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactMobileNumber
                    strName = "CONTACT_MOBILE_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactFaxNumber
                    strName = "CONTACT_FAX_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactCarNumber
                    strName = "CONTACT_CAR_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactWorkNumber
                    strName = "CONTACT_WORK_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactOfficeNumber
                    strName = "CONTACT_OFFICE_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactPagerNumber
                    strName = "CONTACT_PAGER_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactPhoneNumber
                    strName = "CONTACT_PHONE_NUMBER"
                Case PhonebookAdapterDS3.FieldType.ContactWebAddress
                    strName = "CONTACT_WEB_ADDRESS"
                ' An unmapped field type gets a Nothing label, but its value is still stored in
                ' row 1.
                Case Else
                    strName = Nothing
            End Select
            arrDisplay(0, i - 1) = strName
            arrDisplay(1, i - 1) = Cont.StringValue
        Next i
        ContactsDisplay = arrDisplay
    End Function
    'outlook
    ''' <summary>
    ''' Retrieve all contacts in a Outlook understandable form (list)
    ''' </summary>
    ''' <returns>An array of outlook contacts</returns>
    Public Function ContactsRetrieveAllContacts() As Outlook.ContactItem()
        Dim objContact As PhonebookAdapterDS3.IContact2
        Dim arrContacts() As Outlook.ContactItem
        Dim intLoop As Integer
        Dim searchMode As PhonebookAdapterDS3.SearchMode = PhonebookAdapterDS3.SearchMode.searchmodeExact
        Dim searchKey As PhonebookAdapterDS3.SearchKey = PhonebookAdapterDS3.SearchKey.searchkeyName
        Dim intAmount As Integer
        Try
            phoneBook.GetMemoryCaps(phyMem, logMem, 0, intAmount, 0)
            ReDim arrContacts(0 To intAmount - 1)
            For intLoop = 1 To intAmount
                objContact = phoneBook.GetContact(searchMode, searchKey, phyMem, logMem, intLoop)
                ' Each contact is converted as it is read, so a failing conversion empties the
                ' whole result, as a failing read does.
                arrContacts(intLoop - 1) = nokiaToOutlook(objContact)
            Next intLoop
        Catch
            ReDim arrContacts(-1)
        End Try
        ContactsRetrieveAllContacts = arrContacts
        objContact = Nothing
    End Function
    ''' <summary>
    ''' Create a new Contact in Outlooklike form
    ''' </summary>
    ''' <param name="Cont">an Outlook contact</param>
    ''' <returns>Succes or not</returns>
    Public Function ContactsCreate(ByVal Cont As Outlook.ContactItem) As Boolean
        Try
            ' outlookToNokia returns Nothing when the contact cannot be created, and that value is
            ' passed on to SetContact unchanged.
            phoneBook.SetContact(0, outlookToNokia(Cont))
            ContactsCreate = True
        Catch
            ContactsCreate = False
        End Try
    End Function
    ''' <summary>
    ''' Nine Outlook properties map to phone field types, each in its own Try so that one rejected
    ''' value does not drop the others. The outer Try covers only creating the contact and setting
    ''' its memory.
    ''' </summary>
    Private Function outlookToNokia(ByVal cont As Outlook.ContactItem) As PhonebookAdapterDS3.IContact2
        Dim nokCont As PhonebookAdapterDS3.IContact2
        Try
            nokCont = phoneBook.CreateContact
            nokCont.PhysicalMemory = phyMem
            nokCont.LogicalMemory = logMem
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactEmailAddress, cont.Email1Address, 0) 'Email1Address
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactFaxNumber, cont.BusinessFaxNumber, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactHomeNumber, cont.HomeTelephoneNumber, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactWebAddress, cont.WebPage, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactMobileNumber, cont.MobileTelephoneNumber, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactName, cont.FullName, 0) 'Fullname
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactWorkNumber, cont.CompanyMainTelephoneNumber, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactPagerNumber, cont.PagerNumber, 0)
            Catch
            End Try
            Try
                nokCont.AddField(PhonebookAdapterDS3.FieldType.ContactPostAddress, cont.HomeAddress, 0) 'HOMEADDRESS
            Catch
            End Try
            outlookToNokia = nokCont
        Catch
            outlookToNokia = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Name, email, address, home, fax, work, pager and web fields map one-to-one. Mobile, phone
    ''' and standard numbers are held back and merged afterwards, because Outlook receives them as a
    ''' single combined value.
    ''' </summary>
    Private Function nokiaToOutlook(ByVal cont As PhonebookAdapterDS3.IContact2) As Outlook.ContactItem
        Dim olCont As Outlook.ContactItem
        Dim stnbr As String
        Dim phnbr As String
        Dim mbnbr As String
        Dim bsnbr As String
        Dim i As Integer
        olCont = olApp.CreateItem(Outlook.OlItemType.olContactItem)
        For i = 1 To cont.AmountOfFields
            Try
                cont.FieldIndex = i
                Select Case cont.ValueType
                    Case PhonebookAdapterDS3.FieldType.ContactName
                        olCont.FullName = cont.StringValue
                        olCont.FileAs = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactEmailAddress
                        olCont.Email1Address = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactPostAddress
                        olCont.HomeAddress = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactHomeNumber
                        olCont.HomeTelephoneNumber = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactFaxNumber
                        olCont.BusinessFaxNumber = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactWorkNumber
                        olCont.CompanyMainTelephoneNumber = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactPagerNumber
                        olCont.PagerNumber = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactWebAddress
                        olCont.WebPage = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactMobileNumber
                        mbnbr = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactPhoneNumber
                        phnbr = cont.StringValue
                    Case PhonebookAdapterDS3.FieldType.ContactStandardNumber
                        stnbr = cont.StringValue
                End Select
            Catch
            End Try
        Next i
        ' Len of an unset string is 0, and a nonzero Len counts as True, so only non-empty numbers
        ' are joined: standard first, then phone, then mobile, separated by ";". For standard
        ' "111" and mobile "222" the result is "111;222"; with none of the three present, bsnbr
        ' stays Nothing.
        If Len(stnbr) Then bsnbr = stnbr
        If Len(phnbr) Then
            If Len(bsnbr) = 0 Then
                bsnbr = phnbr
            Else
                bsnbr = bsnbr & ";" & phnbr
            End If
        End If
        If Len(mbnbr) Then
            If Len(bsnbr) = 0 Then
                bsnbr = mbnbr
            Else
                bsnbr = bsnbr & ";" & mbnbr
            End If
        End If

        ' The merged string goes into MobileTelephoneNumber, and outlookToNokia reads that
        ' property back as one mobile field, so a round trip can collapse several numbers into a
        ' single mobile entry.
        olCont.MobileTelephoneNumber = bsnbr
        nokiaToOutlook = olCont
    End Function
End Class
