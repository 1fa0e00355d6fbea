Imports Microsoft.Office.Interop

Module basSMS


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

    ' This sender name is returned as is, whatever the modes.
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
    Dim i As Microsoft.Office.Interop.Outlook.ContactItem

    f = olApp.GetNamespace("MAPI").GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
    i = recursiveSearchAndOutputContact(inputField, inputMode, f)
    ' Backup subfolders are searched only when the default contacts tree has no match.
    If i Is Nothing Then
      Dim ftSG As New SysalioSMSGeneral(olApp)
      Dim fd As Outlook.MAPIFolder

      fd = ftSG.GetFolder(SysalioSMSGeneral.Folder.Backup)
      For Each f In fd.Folders
        ' Only contact folders are searched.
        If f.DefaultItemType = Outlook.OlItemType.olContactItem Then

          i = recursiveSearchAndOutputContact(inputField, inputMode, f)
          If Not i Is Nothing Then Exit For
        End If
      Next
      ftSG = Nothing
    End If
    f = Nothing
    If i Is Nothing Then
      i = Nothing
      Return Nothing
    End If

    Dim res As String = Nothing
    ' A search value passed as outputMode returns Nothing.
    Select Case outputMode
      Case searchContactMode.outputAsContactName
        res = i.FullName
        ' FileAs is used only when FullName is empty.
        If res.Length = 0 Then res = i.FileAs
      Case searchContactMode.outputAsEmailAddress
        res = i.Email1Address
        ' Takes the first non-empty address of slots 1 to 3.
        If res.Length = 0 Then res = i.Email2Address
        If res.Length = 0 Then res = i.Email3Address
      Case searchContactMode.outputAsEmailName
        res = i.Email1DisplayName
        If res.Length = 0 Then res = i.Email2DisplayName
        If res.Length = 0 Then res = i.Email3DisplayName
      Case searchContactMode.outputAsMobileNumber
        res = i.MobileTelephoneNumber
    End Select
    i = Nothing

    Return res
  End Function

  Friend Function recursiveSearchAndOutputContact(ByVal inputField As String, ByVal inputMode As searchContactMode, ByVal folder As Outlook.MAPIFolder) As Outlook.ContactItem

    Dim i As Microsoft.Office.Interop.Outlook.ContactItem
    Dim f As Microsoft.Office.Interop.Outlook.MAPIFolder

    ' An output value passed as inputMode matches no case, so no contact is ever found.
    Select Case inputMode
			Case searchContactMode.searchByContactName
				' Find returns a single item, so with duplicate values only the first match is
				' used.
				i = folder.Items.Find("[FullName] = """ & inputField & """")
				If i Is Nothing Then
					i = folder.Items.Find("[FileAs] = """ & inputField & """")
				End If
			Case searchContactMode.searchByEmailAddressOrEmailName
        ' Each e-mail slot is tried by display name before address, slots 1 to 3 in order.
        i = folder.Items.Find("[Email1DisplayName] = """ & inputField & """")
        If i Is Nothing Then
          i = folder.Items.Find("[Email1Address] = """ & inputField & """")
        End If
        If i Is Nothing Then
          i = folder.Items.Find("[Email2DisplayName] = """ & inputField & """")
        End If
        If i Is Nothing Then
          i = folder.Items.Find("[Email2Address] = """ & inputField & """")
        End If
        If i Is Nothing Then
          i = folder.Items.Find("[Email3DisplayName] = """ & inputField & """")
        End If
        If i Is Nothing Then
          i = folder.Items.Find("[Email3Address] = """ & inputField & """")
        End If

      Case searchContactMode.searchByMobileNumber
        i = folder.Items.Find("[MobileTelephoneNumber] = """ & inputField & """")
        If i Is Nothing Then
          If inputField.StartsWith("+") Then
            ' Strips the first three characters, for example "+41791234567" becomes "791234567",
            ' then retries.
            i = folder.Items.Find("[MobileTelephoneNumber] = """ & inputField.Substring(3) & """")
          End If
        End If
			' Same order as searchByContactName followed by searchByEmailAddressOrEmailName.
			Case searchContactMode.searchByContactNameAndEmail
				i = folder.Items.Find("[FullName] = """ & inputField & """")
				If i Is Nothing Then
					i = folder.Items.Find("[FileAs] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email1DisplayName] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email1Address] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email2DisplayName] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email2Address] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email3DisplayName] = """ & inputField & """")
				End If
				If i Is Nothing Then
					i = folder.Items.Find("[Email3Address] = """ & inputField & """")
				End If
    End Select

    ' Subfolders are searched depth-first and only when this folder has no match; the first hit
    ' stops the walk.
    If i Is Nothing Then
      For Each f In folder.Folders
        ' Non-contact subfolders are skipped together with everything beneath them.
        If f.DefaultItemType = Outlook.OlItemType.olContactItem Then
          i = recursiveSearchAndOutputContact(inputField, inputMode, f)
          If Not i Is Nothing Then Exit For
        End If
      Next
    End If
    Return i
  End Function

End Module
