' Wraps the Nokia messaging adapters to list folders, read, group, save, delete and send SMS, and
' turns adapter notifications into the SMSReceived and SMSMemoryChanged events. The constructor
' creates three adapter instances. smsAdapter reads, saves and sends messages and is the only one
' with notifications enabled, while smsFolder and smsMemory are used through their folder and
' memory interfaces. SMSRetrieveIndices returns comma-separated location lists, and SMSRetrieve
' and SMSRetrieveName take those lists back as input, so one entry stands for a whole message even
' when it is stored in several parts. SMSCreate and both SMSSend overloads go through
' SMSGenerateSubmit, which splits long text into concatenated parts that share a reference number.
Imports System.Runtime.InteropServices
Imports NokiaCLMessaging

Public Class SysalioNokiaSMS
    ' Precondizioni:  Nessuna
    ' Postcondizioni: Prepara  gli strumenti per la gestione degli SMS

    Public Sub New()
        ' Each adapter is created in its own Try, so one failure leaves only that field Nothing.
        ' Later calls on that field throw and are absorbed by the calling method's own Try, which
        ' returns that method's failure value.
        Try
            smsAdapter = New NokiaCLMessaging.ShortMsgAdapter
            smsAdapter.EnableNotifications()
        Catch
        End Try
        Try
            smsFolder = New NokiaCLMessaging.ShortMsgAdapter
        Catch
        End Try
        Try
            smsMemory = New NokiaCLMessaging.ShortMsgAdapter
        Catch
        End Try
        ' This is the default memory for reading by location, saving and deleting, and callers can
        ' change it because it is public. SMSRetrieveIndices always reads MemoryNotSIM, and
        ' SMSRemaining always queries MemoryME, whatever this field holds.
        smsMemoryType = NokiaCLMessaging.ShortMessageMemory.MemoryNotSIM
    End Sub

    ''' <summary>
    ''' Raised when a message is deleted or the message memory reports full, so listeners know to
    ''' reload their lists.
    ''' </summary>
    Public Event SMSMemoryChanged()
    ''' <summary>
    ''' Raised only for incoming deliver-type messages, with the text and the originator address.
    ''' </summary>
    Public Event SMSReceived(ByVal Message As String, ByVal Sender As String)

    Private WithEvents smsAdapter As NokiaCLMessaging.ShortMsgAdapter
    Private smsFolder As NokiaCLMessaging.IFolder
    Private smsMemory As NokiaCLMessaging.IMemory
    ' The reference number of the last long message made, shared by every instance so that
    ' consecutive long messages carry different ones.
    Private Shared concatReference As Byte
    Public smsMemoryType As NokiaCLMessaging.ShortMessageMemory

#Region "Private functions"

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Gestisce la ricezione di un SMS

    Private Sub smsAdapter_MessageReceived(ByVal SMSMemory As NokiaCLMessaging.ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short, ByVal pIShortMessageItem As NokiaCLMessaging.ShortMessageItem) Handles smsAdapter.MessageReceived
        Dim readMessage As NokiaCLMessaging.IGSMDeliver
        Try
            ' Only deliver-type items carry an originator, so other types raise nothing. Any
            ' exception while reading the item is swallowed and only suppresses the event.
            If pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_DELIVER_OUT Then
                readMessage = pIShortMessageItem.TypeProperties
                RaiseEvent SMSReceived(readMessage.Message, readMessage.OriginatorAddress)
            End If
        Catch
        End Try
        readMessage = Nothing
    End Sub

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Gestisce  la cancellazione di un SMS

    Private Sub smsAdapter_SMSDeleted(ByVal SMSMemory As NokiaCLMessaging.ShortMessageMemory, ByVal FolderID As Byte, ByVal Location As Short) Handles smsAdapter.SMSDeleted
        RaiseEvent SMSMemoryChanged()
    End Sub

    ' Precondizioni:  Nessuna
    ' Postcondizioni: Gestisce la condizione che si e' riempita la memoria
    '                 dedicata al differimento dei SMS

    Private Sub smsAdapter_SMSMemoryFull() Handles smsAdapter.SMSMemoryFull
        RaiseEvent SMSMemoryChanged()
    End Sub

#End Region
    ' Precondizioni: Nessuna
    ' Postcondizioni: Ritorna una matrice con gli indici (riga 0) e i
    '                 nomi (riga 1) di tutti i Folder

    Public Function FolderRetrieveAll() As String(,)
        Dim FolderIndexes() As Integer
        Dim FolderNames() As String
        Dim ret(,) As String
        ' ReadFolders fills two untyped objects that are assigned to typed arrays. The name array
        ' is indexed in step with the index array, so the two are expected to have the same
        ' length.
        Try
            Dim OFolderIndexes As Object, OFolderNames As Object
            smsFolder.ReadFolders(OFolderIndexes, OFolderNames)
            FolderIndexes = OFolderIndexes
            FolderNames = OFolderNames
            OFolderIndexes = Nothing
            OFolderNames = Nothing

            ' Row 0 holds the folder indexes as text and row 1 holds the names, one column per
            ' folder. For indexes {1, 4} and names {"A", "B"}, the result is ret(0,0)="1",
            ' ret(1,0)="A", ret(0,1)="4", ret(1,1)="B".
            ReDim ret(1, FolderIndexes.GetUpperBound(0))

            For i As Integer = 0 To FolderIndexes.GetUpperBound(0)
                ret(0, i) = FolderIndexes(i).ToString
                ret(1, i) = FolderNames(i)
            Next
        Catch
            ' Any failure yields a 2 by 0 array, whose GetUpperBound(1) is -1, so callers looping
            ' over the columns see no folders instead of an exception.
            ReDim ret(1, -1)
        End Try
        FolderIndexes = Nothing
        FolderNames = Nothing
        Return ret
    End Function

    ' Precondizioni: NValido(FolderName)
    '                Occorre definire nell'interfaccia grafica alcuni delle
    '                macro aree che possono identificare effettivamente
    '                uno spazio nella memeoria del telefono
    '                Per esempio: Messages,SMS,Folder1,Folder2
    ' Postcondizioni: Ritorna l'indice del Folder, che viene creato
    '                 se non esiste gia'

    'Ritorna Byte valore invalido in caso di fallimento
    Public Function FolderCreate(ByVal FolderName As String) As Byte
        'prendi tutti i folder
        'se il folder esiste gia'
        '   torna l'indice
        'se non esiste
        '   crealo e torna il suo indice

        Dim FolderIndexes() As Integer
        Dim FolderNames() As String

        Try
            ' Each pass re-reads the folder list. When the name is absent, the folder is written
            ' and the loop repeats, so the index returned is the one the phone assigned, read back
            ' on the next pass.
            Do
                Dim OFolderIndexes As Object
                Dim OFolderNames As Object
                smsFolder.ReadFolders(OFolderIndexes, OFolderNames)
                FolderIndexes = OFolderIndexes
                FolderNames = OFolderNames

                OFolderIndexes = Nothing
                OFolderNames = Nothing
                ' The search runs from the last folder down, so if several folders share the name,
                ' the one latest in the list is returned.
                For index As Integer = FolderNames.GetUpperBound(0) To 0 Step -1
                    If FolderNames(index) = FolderName Then
                        Return FolderIndexes(index)
                    End If
                Next
                Dim newFolder As New NokiaCLMessaging.ShortMsgFolderItem
                newFolder.Name = FolderName
                smsFolder.WriteFolder(newFolder)
            Loop
        Catch
            ' Any exception, whether from reading, writing or converting the index to Byte,
            ' returns 0.
            Return 0
        End Try
    End Function

#Region "SMS Retrieve"
    ' Precondizioni:  Nessuna
    ' Postcondizioni: Ritorna un intero che identifica il numero
    '                 di SMS ancora disponibili

    Public Function SMSRemaining() As Integer
        Dim maxSMSCount As Short, usedSMSCount As Short
        Dim unreadSMS As Short
        Try
            smsMemory.GetMemoryStatus(ShortMessageMemory.MemoryME, _
                                    maxSMSCount, usedSMSCount, unreadSMS)
            ' Free slots are capacity minus used in phone memory: with 150 slots and 40 used, the
            ' result is 110. The value -1 signals that the status could not be read.
            Return maxSMSCount - usedSMSCount
        Catch
            Return -1
        End Try
    End Function

    ' Precondizioni:  0 <= Folder < 256
    ' Postcondizioni: Torna un array di stringhe contenenti tutti gli indici
    '                 degli SMS di tutte le cartelle di lavoro, al piu' Folder

    Public Function SMSRetrieveIndices(ByVal Folder As Byte) As String()

        Dim readLocation As Integer = 0
        Dim Headers(6) As Byte

        Dim intCurrentCount As Integer = 0
        Dim groups() As String = Nothing

        Dim ShortMsgs() As Integer
        Dim pIShortMessageItem As NokiaCLMessaging.ShortMessageItem
        Dim pShortMessageItemStatus As NokiaCLMessaging.ShortMessageLocationStatus
        Dim tmpK As Byte
        Dim tmpStr As String
        Dim i, j, totalParts, reference, currentPart As Integer
        Dim intValues(,) As Integer = Nothing

        ' There are two passes, first read and then unread messages. Each pass collects
        ' concatenated parts in intValues and groups them before the next pass resets it, so parts
        ' are joined into one message only when they share the same read status.
        For itStandard As Integer = 0 To 1
            '   controllare se l'SMS e' read o meno
            Select Case itStandard
                Case 0 : pShortMessageItemStatus = NokiaCLMessaging.ShortMessageLocationStatus.SMS_READ
                Case 1 : pShortMessageItemStatus = NokiaCLMessaging.ShortMessageLocationStatus.SMS_UNREAD
            End Select
            Try
                ShortMsgs = Nothing
                intValues = Nothing
                readLocation = 0
                ' ReadMemory returns the storage locations in this folder that have the pass's
                ' status. If it fails, intValues stays Nothing and the grouping step below throws
                ' and is skipped for this pass.
                ShortMsgs = smsMemory.ReadMemory(NokiaCLMessaging.ShortMessageServiceType.SMS_SERVICE, _
                                                NokiaCLMessaging.ShortMessageMemory.MemoryNotSIM, _
                                                pShortMessageItemStatus, Folder)

                For JJ As Integer = 0 To ShortMsgs.GetUpperBound(0)
                    Try
                        pIShortMessageItem = smsAdapter.ReadSMS(NokiaCLMessaging.ShortMessageMemory.MemoryNotSIM, Folder, ShortMsgs(JJ))
                        If pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_DELIVER_OUT Then
                            Try
                                ' The header layout matches what SMSGenerateSubmit writes: byte 3
                                ' is the reference, byte 4 the total part count and byte 5 this
                                ' part's number. A missing header throws here, which sends the
                                ' message to the catch below as a standalone entry.
                                Headers = CType(pIShortMessageItem.TypeProperties, NokiaCLMessaging.IGSMDeliver).UserDataHeader
                                tmpK = Headers(3)
                                ' intValues holds one column per part: row 0 is the location, row
                                ' 1 the reference, row 2 the total and row 3 the part number.
                                ' ReDim Preserve can only grow the last dimension, so parts are
                                ' stored as columns.
                                ReDim Preserve intValues(3, readLocation)
                                intValues(0, readLocation) = ShortMsgs(JJ)
                                intValues(1, readLocation) = Headers(3)
                                intValues(2, readLocation) = Headers(4)
                                intValues(3, readLocation) = Headers(5)
                                readLocation += 1
                            Catch
                                ' A deliver message without a readable concatenation header
                                ' becomes a group holding only its own location.
                                ReDim Preserve groups(intCurrentCount)
                                groups(intCurrentCount) = ShortMsgs(JJ).ToString
                                intCurrentCount += 1
                            End Try
                        ElseIf pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_SUBMIT_OUT Then
                            ' Submit-type messages are never grouped; each stored part becomes its
                            ' own entry.
                            ReDim Preserve groups(intCurrentCount)
                            groups(intCurrentCount) = ShortMsgs(JJ).ToString
                            intCurrentCount += 1
                        End If

                    Catch
                    End Try
                Next

            Catch
            End Try

            Try
                ' A -1 in row 0 marks a part already placed. For each unplaced column, part
                ' numbers 1 to its total with the same reference are looked up in turn, and the
                ' first match for each number is appended. Example: columns (10, ref 7, total 2,
                ' part 2) and (12, ref 7, total 2, part 1) give "12,10", ordered by part number
                ' rather than by location.
                For i = 0 To intValues.GetUpperBound(1)
                    If intValues(0, i) <> -1 Then
                        reference = intValues(1, i)

                        tmpStr = Nothing
                        totalParts = intValues(2, i)

                        For currentPart = 1 To totalParts
                            For j = 0 To intValues.GetUpperBound(1)
                                If intValues(0, j) <> -1 Then
                                    If intValues(1, j) = reference Then
                                        If intValues(3, j) = currentPart Then
                                            ' Len(Nothing) is 0, so the first location found
                                            ' starts the list without a leading comma. A part
                                            ' number with no match is simply skipped.
                                            If Len(tmpStr) = 0 Then
                                                tmpStr = intValues(0, j).ToString
                                            Else
                                                tmpStr += "," & intValues(0, j).ToString
                                            End If
                                            intValues(0, j) = -1
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next j
                        Next currentPart

                        ' The group is stored even when it holds fewer parts than its declared
                        ' total. The starting column is marked as placed even if its own part
                        ' number lay outside 1 to total.
                        ReDim Preserve groups(intCurrentCount)
                        groups(intCurrentCount) = tmpStr
                        intCurrentCount += 1
                        intValues(0, i) = -1
                    End If
                Next i
            Catch
            End Try

        Next itStandard

        ShortMsgs = Nothing
        intValues = Nothing
        Headers = Nothing
        pIShortMessageItem = Nothing
        ' Returns Nothing when no message was found in either pass. Otherwise, each entry is a
        ' comma-separated location list that SMSRetrieve and SMSRetrieveName accept.
        Return groups
    End Function

    ' Precondizioni:  Index invoca un sms valido
    ' Postcondizioni: Ritorna una stringa contenente il nome del
    '                 contatto associato al numero dell'SMS

    Public Function SMSRetrieveName(ByVal Folder As Byte, ByVal Index As String) As String
        Dim ShortMsgsRead As String() = Nothing
        Dim SMSSubject As String = Nothing

        Try
            ShortMsgsRead = Split(Index, ",")
            ' Only the first location of a group is used for the title, and only the subject
            ' output is kept. On any failure, the result stays Nothing.
            smsMemory.ReadSMSTitle(smsMemoryType, Folder, CType(ShortMsgsRead(0), Short), Nothing, Nothing, Nothing, SMSSubject)
        Catch
        End Try

        Return SMSSubject
    End Function


    ' Precondizioni:  Index contiene gli indici dell'SMS separati da virgola
    ' Postcondizioni: Ritorna il mittente/destinatario e il testo dell'SMS

    Public Function SMSRetrieve(ByVal Folder As Byte, ByVal Index As String) As String()
        Dim output(1) As String
        Dim ShortMsgsRead As String()
        Dim pITypeProperties As NokiaCLMessaging.IGSMDeliver
        Dim pIShortMessageItem As NokiaCLMessaging.ShortMessageItem
        Dim pITypeProperties2 As NokiaCLMessaging.IGSMSubmit
        Dim i As Integer
        Try
            output(0) = Nothing
            output(1) = Nothing
            ShortMsgsRead = Split(Index, ",")
            ' Parts are read in the order given and their texts appended, so a group from
            ' SMSRetrieveIndices yields the whole message. The address is overwritten by each part
            ' and ends as the last part's address. Empty pieces, such as those from a trailing
            ' comma, are skipped.
            For i = 0 To ShortMsgsRead.GetUpperBound(0)
                If ShortMsgsRead(i).Length = 0 Then Continue For
                pIShortMessageItem = smsAdapter.ReadSMS(smsMemoryType, Folder, ShortMsgsRead(i))
                If pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_DELIVER_OUT Then
                    pITypeProperties = pIShortMessageItem.TypeProperties
                    output(0) = pITypeProperties.OriginatorAddress()
                    output(1) = output(1) & pITypeProperties.Message()
                ElseIf pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_SUBMIT_OUT Then
                    pITypeProperties2 = pIShortMessageItem.TypeProperties
                    Try
                        ' If the destination cannot be read, the address is left as Nothing, but
                        ' the text is still collected.
                        output(0) = pITypeProperties2.DestinationAddress()
                    Catch
                        output(0) = Nothing
                    End Try
                    output(1) = output(1) & pITypeProperties2.Message()
                End If
            Next i
        Catch
        End Try

        ShortMsgsRead = Nothing
        pIShortMessageItem = Nothing
        pITypeProperties = Nothing
        pITypeProperties2 = Nothing

        ' Element 0 is the address and element 1 the text; either may be Nothing. A failure
        ' partway keeps what was gathered before it.
        Return output
    End Function


#End Region
    ''' <summary>
    ''' Builds unsent submit items for Message, taking the service center address from outgoing GSM
    ''' parameter set 1. It returns one item when the text fits NonConcatenatedLength, otherwise one
    ''' item per ConcatenatedLength chunk, and an empty array on any failure.
    ''' </summary>
    Private Function SMSGenerateSubmit(ByVal Message As String) As NokiaCLMessaging.IGSMSubmit()
        Dim result() As NokiaCLMessaging.IGSMSubmit = Nothing
        Dim pIGSMParameters As NokiaCLMessaging.IGSMParameters
        Dim pIShortMessageItem As NokiaCLMessaging.ShortMessageItem
        Dim pITypeProperties As NokiaCLMessaging.IGSMSubmit
        Try
            pIGSMParameters = smsMemory.GetParameters(NokiaCLMessaging.ParametersType.GSM_PARAM_OUT, 1)
            ' Len treats Nothing as 0, so an empty or Nothing message becomes a single part.
            If Len(Message) <= NonConcatenatedLength Then
                pIShortMessageItem = New NokiaCLMessaging.ShortMessageItem
                pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_SUBMIT_OUT
                pITypeProperties = pIShortMessageItem.TypeProperties()
                pITypeProperties.ServiceCenterAddress = pIGSMParameters.ServiceCenterAddress
                pITypeProperties.ProtocolID = 0
                pITypeProperties.DataCodingScheme = 0
                pITypeProperties.ValidityPeriodRelative = 255
                pITypeProperties.Message = Message

                ReDim result(0)
                result(0) = pITypeProperties
            Else
                ' This is ceiling division: with ConcatenatedLength 10 and a 25-character text,
                ' parts = (25 + 9) \ 10 = 3, giving chunks of 10, 10 and 5 characters.
                Dim parts As Integer = (Len(Message) + ConcatenatedLength - 1) \ ConcatenatedLength
                Dim currentPart As Integer = 1
                Dim userDataHeader(5) As Byte
                ' The shared counter advances once per long message, before any part is built, so
                ' all of that message's parts carry the same reference. After 255 it wraps to 0.
                concatReference = CByte((concatReference + 1) Mod 256)

                While Len(Message) > 0

                    pIShortMessageItem = New NokiaCLMessaging.ShortMessageItem
                    pIShortMessageItem.Type = NokiaCLMessaging.ShortMessageType.SMS_SUBMIT_OUT
                    pITypeProperties = pIShortMessageItem.TypeProperties()
                    pITypeProperties.ServiceCenterAddress = pIGSMParameters.ServiceCenterAddress
                    pITypeProperties.ProtocolID = 0
                    pITypeProperties.DataCodingScheme = 0
                    pITypeProperties.ValidityPeriodRelative = 255

                    ' userDataHeader(0) is the header length, counting the five bytes after it.
                    userDataHeader(0) = 5
                    userDataHeader(1) = 0 '00 => standard SMS Concatenation 8 bits
                    userDataHeader(2) = 3 '03 => next fields length

                    userDataHeader(3) = concatReference 'reference number of the concatenated message
                    ' SMSRetrieveIndices reads these back as bytes 4 and 5 to order the parts. A
                    ' text needing more than 255 parts makes this conversion throw, so the
                    ' function returns an empty array.
                    userDataHeader(4) = CType(parts, Byte)
                    userDataHeader(5) = CType(currentPart, Byte)

                    pITypeProperties.UserDataHeader = userDataHeader

                    ' Message is consumed from the front. Setting it to Nothing on the last chunk
                    ' ends the While, because Len(Nothing) is 0.
                    If Message.Length > ConcatenatedLength Then
                        pITypeProperties.Message = Message.Substring(0, ConcatenatedLength)
                        Message = Message.Substring(ConcatenatedLength)
                    Else
                        pITypeProperties.Message = Message
                        Message = Nothing
                    End If

                    ' result grows by one slot per part, and index currentPart - 1 keeps the parts
                    ' in send order.
                    ReDim Preserve result(currentPart - 1)
                    result(currentPart - 1) = pITypeProperties

                    currentPart += 1
                End While
                userDataHeader = Nothing
            End If
        Catch
            ' An empty array makes the callers' loops run zero times.
            ReDim result(-1)
        End Try
        pIShortMessageItem = Nothing
        pITypeProperties = Nothing
        pIGSMParameters = Nothing
        Return result
    End Function

#Region "SMS Create"
    ' Precondizioni:  1 <= Folder <= 255
    ' Postcondizioni: Ritorna True se e' stata salvata una nuova bozza
    '                 nella cartella Folder

    Public Function SMSCreate(ByVal Message As String, ByVal Folder As Byte) As Boolean
        Try
            Dim SubmitList() As NokiaCLMessaging.IGSMSubmit = SMSGenerateSubmit(Message)
            ' Each part is saved separately, at location 0 in the chosen folder. An empty part
            ' list saves nothing and still returns True. An exception on any part returns False,
            ' with the earlier parts already saved.
            For i As Integer = 0 To SubmitList.GetUpperBound(0)
                smsAdapter.SaveSMS(smsMemoryType, Folder, 0, SubmitList(i))
            Next
            Return True
        Catch
            Return False
        End Try
    End Function

#End Region
#Region "SMS Delete"
    ' Precondizioni:  1 <= Folder <= 255
    ' Postcondizioni: Cancella l'SMS identificato

    Public Function SMSDelete(ByVal Folder As Byte, ByVal Index As Short) As Boolean
        Try
            ' Index is a single storage location, not a comma-separated group, so removing a long
            ' message takes one call per part.
            smsMemory.DeleteSMS(smsMemoryType, Folder, Index)
            Return True
        Catch
            Return False
        End Try
    End Function
#End Region
#Region "SMS Send"
    ' Precondizioni: Nessuna
    ' Postcondizioni: Invia il messaggio ad una lista di destinatari 

    Public Function SMSSend(ByVal Message As String, ByVal Recipient As String) As Boolean
        Try
            Dim SubmitList() As NokiaCLMessaging.IGSMSubmit = SMSGenerateSubmit(Message)
            ' Every part gets the same recipient and is sent without a saved copy. If one part
            ' throws, the parts after it are not sent and False is returned.
            For i As Integer = 0 To SubmitList.GetUpperBound(0)
                SubmitList(i).DestinationAddress = Recipient
                smsAdapter.SendSMS(NokiaCLMessaging.ShortMessageRouteType.SMSMODE_SEND_WITH_DONT_SAVE, _
                                    SubmitList(i))
            Next

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends every part to every recipient. Recipients is ByRef because a recipient's slot is set
    ''' to Nothing once its last part is sent. On return, the non-Nothing entries are those whose
    ''' last part failed, and a failure for one recipient does not stop the others.
    ''' </summary>
    Public Sub SMSSend(ByVal Message As String, ByRef Recipients() As String)
        Try
            Dim SubmitList() As NokiaCLMessaging.IGSMSubmit = SMSGenerateSubmit(Message)
            For i As Integer = 0 To SubmitList.GetUpperBound(0)
                For j As Integer = 0 To Recipients.GetUpperBound(0)
                    Try
                        SubmitList(i).DestinationAddress = Recipients(j)
                        smsAdapter.SendSMS(NokiaCLMessaging.ShortMessageRouteType.SMSMODE_SEND_WITH_DONT_SAVE, _
                                            SubmitList(i))
                        If i = SubmitList.GetUpperBound(0) Then Recipients(j) = Nothing
                    Catch
                    End Try
                Next
            Next
        Catch
        End Try
    End Sub
#End Region
End Class
