' Looks up an Outlook contact by mobile number, name or e-mail field and returns one chosen field
' of that contact as a string. searchAndOutputContact first searches the default Contacts folder
' tree. If that finds nothing, it searches each contact subfolder of the backup folder returned by
' SysalioSMSGeneral.GetFolder, then maps the contact it found to the requested output field.
' recursiveSearchAndOutputContact runs the Items.Find filters on one folder and, when none match,
' walks down depth-first into its contact-type subfolders, stopping at the first hit.
Imports Microsoft.Office.Interop

Module basSMS


  ''' <summary>
  ''' The first four values choose the Find filters in recursiveSearchAndOutputContact, and the last
  ''' four choose the field that searchAndOutputContact returns. An output value passed as inputMode
  ''' matches no Case, so no contact is found; a search value passed as outputMode leaves the result
  ''' as Nothing.
  ''' </summary>
  Friend Enum searchContactMode
    searchByMobileNumber
    searchByEmailAddressOrEmailName
    searchByContactName
    searchByContactNameAndEmail
    outputAsMobileNumber
    outputAsEmailAddress
    outputAsEmailName
    outputAsContactName
  End Enum

  Friend Function searchAndOutputContact(ByVal olApp As Microsoft.Office.Interop.Outlook.Application, ByVal inputField As String, ByVal inputMode As searchContactMode, ByVal outputMode As searchContactMode) As String

    ' This exact sender text is returned unchanged, without any Outlook lookup.
    If inputField = "LorviLio System" Then
      Return inputField
    End If

    'when called in CombineNr, this can happen, in this case, we dont want to set contact name to ""
		If (Len(inputField) = 0) And (inputMode = searchContactMode.searchByMobileNumber) And (outputMode = searchContactMode.outputAsContactName) Then
			Return Nothing
		End If
    ' The value goes into Find filters between double quotes, so a double quote in it is doubled.
    If Not inputField Is Nothing Then inputField = inputField.Replace("""", """""")
    Dim f As Microsoft.Office.Interop.Outlook.MAPIFolder
    Dim olCont As Microsoft.Office.Interop.Outlook.ContactItem

    ' The default Contacts folder and its contact subfolders are searched before any backup
    ' folder.
    f = olApp.GetNamespace("MAPI").GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
    olCont = recursiveSearchAndOutputContact(inputField, inputMode, f)
    If olCont Is Nothing Then
      Dim ftSG As New SysalioSMSGeneral(olApp)
      Dim fd As Outlook.MAPIFolder

      ' Only the backup folder's direct contact-type subfolders, and their own subfolders, are
      ' searched, not the backup folder itself. The first folder that yields a match ends the
      ' loop.
      fd = ftSG.GetFolder(SysalioSMSGeneral.Folder.Backup)
      For Each f In fd.Folders
        If f.DefaultItemType = Outlook.OlItemType.olContactItem Then

          olCont = recursiveSearchAndOutputContact(inputField, inputMode, f)
          If Not olCont Is Nothing Then Exit For
        End If
      Next
      ftSG = Nothing
    End If
    f = Nothing
    If olCont Is Nothing Then
      Return Nothing
    End If

    Dim res As String = Nothing
    ' Empty fields fall back in order: FullName to FileAs, and the Email1 fields to Email2 and
    ' then Email3.
    Select Case outputMode
      Case searchContactMode.outputAsContactName
        res = olCont.FullName
        If res.Length = 0 Then res = olCont.FileAs
      Case searchContactMode.outputAsEmailAddress
        res = olCont.Email1Address
        If res.Length = 0 Then res = olCont.Email2Address
        If res.Length = 0 Then res = olCont.Email3Address
      Case searchContactMode.outputAsEmailName
        res = olCont.Email1DisplayName
        If res.Length = 0 Then res = olCont.Email2DisplayName
        If res.Length = 0 Then res = olCont.Email3DisplayName
      Case searchContactMode.outputAsMobileNumber
        res = olCont.MobileTelephoneNumber
    End Select
    olCont = Nothing

    Return res
  End Function

  Friend Function recursiveSearchAndOutputContact(ByVal inputField As String, ByVal inputMode As searchContactMode, ByVal folder As Outlook.MAPIFolder) As Outlook.ContactItem

    Dim olCont As Microsoft.Office.Interop.Outlook.ContactItem
    Dim f As Microsoft.Office.Interop.Outlook.MAPIFolder

    Select Case inputMode
			Case searchContactMode.searchByContactName
				' Find returns the first item in the folder whose property equals the quoted value
				' exactly, or Nothing.
				olCont = folder.Items.Find("[FullName] = """ & inputField & """")
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[FileAs] = """ & inputField & """")
				End If
			Case searchContactMode.searchByEmailAddressOrEmailName
        olCont = folder.Items.Find("[Email1DisplayName] = """ & inputField & """")
        If olCont Is Nothing Then
          olCont = folder.Items.Find("[Email1Address] = """ & inputField & """")
        End If
        If olCont Is Nothing Then
          olCont = folder.Items.Find("[Email2DisplayName] = """ & inputField & """")
        End If
        If olCont Is Nothing Then
          olCont = folder.Items.Find("[Email2Address] = """ & inputField & """")
        End If
        If olCont Is Nothing Then
          olCont = folder.Items.Find("[Email3DisplayName] = """ & inputField & """")
        End If
        If olCont Is Nothing Then
          olCont = folder.Items.Find("[Email3Address] = """ & inputField & """")
        End If

      Case searchContactMode.searchByMobileNumber
        olCont = folder.Items.Find("[MobileTelephoneNumber] = """ & inputField & """")
        If olCont Is Nothing Then
          ' If the number has a leading plus, the plus and the next two characters are dropped and
          ' the search is retried. For example, "+491701234567" is retried as "1701234567", so a
          ' stored number without that prefix can still match.
          If inputField.StartsWith("+") Then
            olCont = folder.Items.Find("[MobileTelephoneNumber] = """ & inputField.Substring(3) & """")
          End If
        End If
			' The two name fields are tried first, then the same six e-mail fields in the same
			' order as searchByEmailAddressOrEmailName; the first filter that matches wins.
			Case searchContactMode.searchByContactNameAndEmail
				olCont = folder.Items.Find("[FullName] = """ & inputField & """")
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[FileAs] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email1DisplayName] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email1Address] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email2DisplayName] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email2Address] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email3DisplayName] = """ & inputField & """")
				End If
				If olCont Is Nothing Then
					olCont = folder.Items.Find("[Email3Address] = """ & inputField & """")
				End If
    End Select

    ' Subfolders are searched only when nothing in this folder matched, so a match higher in the
    ' tree takes priority. Folders whose default item type is not contact are skipped together
    ' with everything below them.
    If olCont Is Nothing Then
      For Each f In folder.Folders
        If f.DefaultItemType = Outlook.OlItemType.olContactItem Then
          olCont = recursiveSearchAndOutputContact(inputField, inputMode, f)
          If Not olCont Is Nothing Then Exit For
        End If
      Next
    End If
    Return olCont
  End Function

End Module
