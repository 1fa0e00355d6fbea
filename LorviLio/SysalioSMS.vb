Imports Outlook = Microsoft.Office.Interop.Outlook
''' <summary>
''' An SMS, or one SMS per number, made from an Outlook item or from a message and its sender.
''' Display and Send put each one into the SMS Outbox as a mail item (To the number, Body the text),
''' where Connect's outbox monitor sends it; Receive files a received SMS.
''' </summary>
Public Class SysalioSMS

    ''' <summary>
    ''' MailNotification is the type that olApp_ItemSend passes for the SMS a sent mail gives each of
    ''' its recipients.
    ''' </summary>
    Public Enum Type
        SendAsSMS = 0
        ReplyAsSMS = 1
        ReplyAllAsSMS = 2
        MailNotification = 3
    End Enum

    ''' <summary>
    ''' Connect's sendUnsentSMS sends only outbox items whose subject starts with this.
    ''' </summary>
    Private Const sendingPrefix As String = "SMS Sending: "
    ''' <summary>How many characters of the text a subject shows.</summary>
    Private Const subjectLength As Integer = 30
    ''' <summary>Outlook's "None" date, which a date field never set holds.</summary>
    Private Const noDate As Date = #1/1/4501#

    Private olApp As Outlook.Application
    Private smsSender As String
    ''' <summary>
    ''' One number and one text per SMS, at the same index. An empty number is left for the user to
    ''' type.
    ''' </summary>
    Private smsNumbers As New ArrayList
    Private smsTexts As New ArrayList

#Region "Constructors"

    ''' <summary>
    ''' A received (or backed-up) SMS: message from sender. With both Nothing, a new blank SMS.
    ''' </summary>
    Sub New(ByVal App As Outlook.Application, ByVal message As String, ByVal sender As String)
        olApp = App
        smsSender = sender
        addSMS(sender, message)
    End Sub

    ''' <summary>
    ''' Send as SMS: the mail's fields; Reply: an empty SMS to the sender's mobile number; Reply
    ''' All: to the sender's and every other recipient's; MailNotification: for each recipient whose
    ''' mobile number the contacts hold, the notification message (none for the others).
    ''' </summary>
    Sub New(ByVal App As Outlook.Application, ByVal mail As Outlook.MailItem, ByVal smsType As Type)
        Dim r As Outlook.Recipient
        Dim n As String
        olApp = App
        Select Case smsType
            Case Type.ReplyAsSMS, Type.ReplyAllAsSMS
                addSMS(mobileOf(mail.SenderEmailAddress, mail.SenderName), "")
                If smsType = Type.ReplyAllAsSMS Then
                    For Each r In mail.Recipients
                        n = mobileOf(r.Address, r.Name)
                        ' A number already taken (the sender's, or a recipient named twice) gets no
                        ' second SMS.
                        If Len(n) > 0 And Not smsNumbers.Contains(n) Then addSMS(n, "")
                    Next
                End If
                ' A number found replaces the empty one, so the user types one only when none is
                ' known.
                If smsNumbers.Count > 1 And Len(smsNumbers(0)) = 0 Then
                    smsNumbers.RemoveAt(0)
                    smsTexts.RemoveAt(0)
                End If
            Case Type.MailNotification
                For Each r In mail.Recipients
                    n = mobileOf(r.Address, r.Name)
                    If Len(n) > 0 Then addSMS(n, notificationText(mail, r.Address))
                Next
            Case Else
                addSMS("", mailText(mail))
        End Select
    End Sub

    ''' <summary>Send as SMS of an appointment (smsType is not used).</summary>
    Sub New(ByVal App As Outlook.Application, ByVal appointment As Outlook.AppointmentItem, ByVal smsType As Type)
        olApp = App
        addSMS("", appointmentText(appointment))
    End Sub

    ''' <summary>Send as SMS of a contact.</summary>
    Sub New(ByVal App As Outlook.Application, ByVal contact As Outlook.ContactItem)
        olApp = App
        addSMS("", contactText(contact))
    End Sub

    ''' <summary>Send as SMS of a task (smsType is not used).</summary>
    Sub New(ByVal App As Outlook.Application, ByVal task As Outlook.TaskItem, ByVal smsType As Type)
        olApp = App
        addSMS("", taskText(task))
    End Sub

#End Region
#Region "Display, Send and Receive"

    ''' <summary>
    ''' Opens each SMS, as a new item of the SMS Outbox, for the user to finish. Saving it puts it in
    ''' the outbox.
    ''' </summary>
    Public Sub Display()
        Dim i As Integer
        For i = 0 To smsNumbers.Count - 1
            outboxItem(i).Display()
        Next
    End Sub

    ''' <summary>Saves each SMS straight into the SMS Outbox.</summary>
    Public Sub Send()
        Dim i As Integer
        For i = 0 To smsNumbers.Count - 1
            outboxItem(i).Save()
        Next
    End Sub

    ''' <summary>
    ''' Stores the SMS as a mail item of folder (the SMS Inbox when Nothing). The subject names the
    ''' sender by contact name where the contacts know the number, else by the number.
    ''' </summary>
    Public Sub Receive(ByVal folder As Outlook.MAPIFolder, ByVal isNew As Boolean)
        Dim name As String
        Dim mi As Outlook.MailItem
        If folder Is Nothing Then
            Dim ftSG As New SysalioSMSGeneral(olApp)
            folder = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSInbox)
            ftSG = Nothing
        End If
        ' "LorviLio System" comes back as it is.
        name = searchAndOutputContact(olApp, smsSender, searchContactMode.searchByMobileNumber, searchContactMode.outputAsContactName)
        If Len(name) = 0 Then name = smsSender
        mi = folder.Items.Add(Outlook.OlItemType.olMailItem)
        mi.Subject = "SMS From " & name & ": " & subjectStart(smsTexts(0))
        mi.Body = smsTexts(0)
        mi.UnRead = isNew
        mi.Save()
        mi = Nothing
    End Sub

#End Region
#Region "Private Functions"

    Private Sub addSMS(ByVal number As String, ByVal text As String)
        smsNumbers.Add("" & number)
        smsTexts.Add("" & text)
    End Sub

    ''' <summary>
    ''' A new, unsaved mail item of the SMS Outbox holding SMS i.
    ''' </summary>
    Private Function outboxItem(ByVal i As Integer) As Outlook.MailItem
        Dim ftSG As New SysalioSMSGeneral(olApp)
        Dim mi As Outlook.MailItem = ftSG.GetFolder(SysalioSMSGeneral.Folder.SMSOutbox).Items.Add(Outlook.OlItemType.olMailItem)
        mi.Subject = sendingPrefix & subjectStart(smsTexts(i))
        mi.To = smsNumbers(i)
        mi.Body = smsTexts(i)
        ftSG = Nothing
        Return mi
    End Function

    Private Function subjectStart(ByVal text As String) As String
        Return Left(Replace(Replace("" & text, vbCrLf, " "), vbLf, " "), subjectLength)
    End Function

    ''' <summary>
    ''' The mobile number the contacts hold for an e-mail address, else for a name; Nothing when
    ''' none.
    ''' </summary>
    Private Function mobileOf(ByVal address As String, ByVal name As String) As String
        Dim n As String = Nothing
        If Len(address) > 0 Then
            n = searchAndOutputContact(olApp, address, searchContactMode.searchByContactNameAndEmail, searchContactMode.outputAsMobileNumber)
        End If
        If Len(n) = 0 And Len(name) > 0 Then
            n = searchAndOutputContact(olApp, name, searchContactMode.searchByContactNameAndEmail, searchContactMode.outputAsMobileNumber)
        End If
        Return n
    End Function

    ''' <summary>
    ''' SysalioRegistryMail.NotificationMessage, its %subject, %email, %name, %coy and %today filled
    ''' in when NotificationIdentifiersEnabled. The subject goes in last, so a token in the subject
    ''' stays as written.
    ''' </summary>
    Private Function notificationText(ByVal mail As Outlook.MailItem, ByVal address As String) As String
        Dim regMail As New SysalioRegistryMail
        Dim reg As New SysalioRegistry
        Dim s As String = "" & regMail.NotificationMessage
        If regMail.NotificationIdentifiersEnabled Then
            s = Replace(s, "%email", "" & address)
            s = Replace(s, "%name", "" & reg.UserName)
            s = Replace(s, "%coy", "" & reg.UserCompany)
            s = Replace(s, "%today", Format(Today, "d"))
            s = Replace(s, "%subject", "" & mail.Subject)
        End If
        regMail = Nothing
        reg = Nothing
        Return s
    End Function

    ''' <summary>
    ''' "Label: value" and a line break; nothing for an empty value, so fields never filled in take
    ''' no room in the SMS.
    ''' </summary>
    Private Function line(ByVal label As String, ByVal value As String) As String
        If Len(value) = 0 Then Return ""
        Return label & ": " & value & vbCrLf
    End Function

    Private Function dateText(ByVal d As Date, ByVal dateFormat As String) As String
        If d = noDate Then Return ""
        Return Format(d, dateFormat)
    End Function

    Private Function importanceText(ByVal i As Outlook.OlImportance) As String
        Select Case i
            Case Outlook.OlImportance.olImportanceLow
                Return "Low"
            Case Outlook.OlImportance.olImportanceHigh
                Return "High"
        End Select
        Return "Normal"
    End Function

    Private Function yesNo(ByVal b As Boolean) As String
        If b Then Return "Yes"
        Return "No"
    End Function

    ''' <summary>
    ''' The field lines (labelled as on the Options pages) and then the body, when shown, without
    ''' the last line break.
    ''' </summary>
    Private Function finish(ByVal fields As String, ByVal body As String) As String
        Return (fields & body).TrimEnd(vbCr, vbLf)
    End Function

    Private Function mailText(ByVal mail As Outlook.MailItem) As String
        Dim reg As New SysalioRegistryMail
        Dim s As String = ""
        Dim a As Outlook.Attachment
        Dim names As String = ""
        If reg.ShowFrom Then s &= line("From", mail.SenderName)
        If reg.ShowTo Then s &= line("To", mail.To)
        If reg.ShowCC Then s &= line("CC", mail.CC)
        If reg.ShowBCC Then s &= line("BCC", mail.BCC)
        If reg.ShowDateReceived Then s &= line("Date Received", dateText(mail.ReceivedTime, "g"))
        If reg.ShowSubject Then s &= line("Subject", mail.Subject)
        If reg.ShowImportance Then s &= line("Importance", importanceText(mail.Importance))
        If reg.ShowFlagStatus Then
            If mail.FlagStatus = Outlook.OlFlagStatus.olFlagMarked Then s &= line("Flag Status", "Flagged")
            If mail.FlagStatus = Outlook.OlFlagStatus.olFlagComplete Then s &= line("Flag Status", "Completed")
        End If
        If reg.ShowReadReceipt Then s &= line("Read Receipt Requested", yesNo(mail.ReadReceiptRequested))
        If reg.ShowAttachments Then
            For Each a In mail.Attachments
                If Len(names) > 0 Then names &= ", "
                names &= a.FileName
            Next
            s &= line("Attachments", names)
        End If
        If reg.ShowBody Then Return finish(s, mail.Body)
        Return finish(s, "")
    End Function

    Private Function appointmentText(ByVal appointment As Outlook.AppointmentItem) As String
        Dim reg As New SysalioRegistryCalendar
        Dim s As String = ""
        If reg.ShowSubject Then s &= line("Subject", appointment.Subject)
        If reg.ShowLocation Then s &= line("Location", appointment.Location)
        If reg.ShowStart Then s &= line("Start Time", dateText(appointment.Start, "g"))
        If reg.ShowEnd Then s &= line("End Time", dateText(appointment.End, "g"))
        If reg.ShowImportance Then s &= line("Importance", importanceText(appointment.Importance))
        If reg.ShowBody Then Return finish(s, appointment.Body)
        Return finish(s, "")
    End Function

    Private Function contactText(ByVal contact As Outlook.ContactItem) As String
        Dim reg As New SysalioRegistryContacts
        Dim s As String = ""
        If reg.ShowFullName Then s &= line("Full Name", contact.FullName)
        If reg.ShowEmailAddress Then s &= line("Email Address", contact.Email1Address)
        If reg.ShowMobileTelephoneNumber Then s &= line("Mobile", contact.MobileTelephoneNumber)
        If reg.ShowHomeTelephoneNumber Then s &= line("Home Phone", contact.HomeTelephoneNumber)
        If reg.ShowBusinessTelephoneNumber Then s &= line("Business Phone", contact.BusinessTelephoneNumber)
        If reg.ShowHomeFaxNumber Then s &= line("Home Fax", contact.HomeFaxNumber)
        If reg.ShowBusinessFaxNumber Then s &= line("Business Fax", contact.BusinessFaxNumber)
        If reg.ShowPagerNumber Then s &= line("Pager", contact.PagerNumber)
        If reg.ShowHomeAddress Then s &= line("Home Address", contact.HomeAddress)
        If reg.ShowBusinessAddress Then s &= line("Business Address", contact.BusinessAddress)
        If reg.ShowPersonalHomePage Then s &= line("Personal Homepage", contact.PersonalHomePage)
        If reg.ShowBusinessHomePage Then s &= line("Business Homepage", contact.BusinessHomePage)
        If reg.ShowBirthday Then s &= line("Birthday", dateText(contact.Birthday, "d"))
        If reg.ShowAnniversary Then s &= line("Anniversary", dateText(contact.Anniversary, "d"))
        Return finish(s, "")
    End Function

    Private Function taskText(ByVal task As Outlook.TaskItem) As String
        Dim reg As New SysalioRegistryTasks
        Dim s As String = ""
        If reg.ShowSubject Then s &= line("Subject", task.Subject)
        If reg.ShowStartDate Then s &= line("Start Date", dateText(task.StartDate, "d"))
        If reg.ShowDueDate Then s &= line("Due Date", dateText(task.DueDate, "d"))
        If reg.ShowComplete Then s &= line("Complete", yesNo(task.Complete))
        If reg.ShowDateCompleted Then s &= line("Date Completed", dateText(task.DateCompleted, "d"))
        If reg.ShowPercentComplete Then s &= line("Percent Complete", task.PercentComplete & "%")
        If reg.ShowImportance Then s &= line("Importance", importanceText(task.Importance))
        If reg.ShowBody Then Return finish(s, task.Body)
        Return finish(s, "")
    End Function

#End Region

End Class
