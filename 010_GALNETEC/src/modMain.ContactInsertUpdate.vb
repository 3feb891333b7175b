' Saves Contact data entered on a form through the shared gobjCYRITO object. Both functions fill a
' clsContact from the form's controls with CopyControlsToContactObject before writing.
' InsertContact fills a new object and inserts it, while UpdateContact first loads the stored row
' by its key and then overwrites it. Errors are re-raised, with GALNETEC sources renamed to the
' failing routine.
Option Strict Off
Option Explicit On

Imports CYRITO.clsQTACBL

Partial Module modMain

#Region "Contact"

	Public Function InsertContact(ByRef rlngPKContact As Integer, ByRef rfrmFBI As System.Windows.Forms.Form) As Boolean

		Dim lblnOK As Boolean
		Dim lobjContacts As CYRITO.clsContacts

		On Error GoTo PROC_ERR

		Dim lobjContact As CYRITO.clsContact
		lobjContact = New CYRITO.clsContact

		Call CopyControlsToContactObject(lobjContact, rfrmFBI)

		lblnOK = gobjCYRITO.TorteTecInsertEntity("Contact", lobjContact)

		'Get the PK ID of the row we've just added
		lobjContacts = New CYRITO.clsContacts
		' The insert returns only a Boolean, so the new key is read back as the first item of the
		' latest Contact selection; rlngPKContact is set only when that select succeeds.
		If gobjCYRITO.TorteTecSelectEntityLatest("Contact", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lobjContacts) Then
			rlngPKContact = CInt(lobjContacts.Item(1).PKContact)
		End If

PROC_EXIT:
		lobjContact = Nothing
		lobjContacts = Nothing
		Return lblnOK

PROC_ERR:
		With Err
			' Only errors whose Source is GALNETEC, in any case, are renamed to this routine; all
			' others are re-raised unchanged.
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.InsertContact"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	Public Function UpdateContact(ByVal vlngPKContact As Integer, ByRef rfrmFBI As System.Windows.Forms.Form) As Boolean

		Dim lblnOK As Boolean
		Dim llngMaxRecs As Integer
		Dim lobjContacts As CYRITO.clsContacts

		On Error GoTo PROC_ERR

		lobjContacts = New CYRITO.clsContacts
		lblnOK = gobjCYRITO.TorteTecSelectEntity("Contact", vlngPKContact, lobjContacts)
		If lblnOK Then
			llngMaxRecs = lobjContacts.Count
			' A count of zero reports the missing ID and returns False; a count of exactly one
			' goes on to the update.
			Select Case llngMaxRecs
				Case 0
					Call DisplayInformationMessage("There is no Contact with this ID.")
					lblnOK = False
				Case 1
					Dim lobjContact As CYRITO.clsContact
					lobjContact = lobjContacts.Item(1)
					' If copying from the form fails, nothing is written and False is returned.
					If CopyControlsToContactObject(lobjContact, rfrmFBI) Then
						lblnOK = gobjCYRITO.TorteTecUpdateEntity("Contact", lobjContact)
					Else
						lblnOK = False
					End If
					lobjContact = Nothing
			End Select
		Else
			Call DisplayInformationMessage("Problem reading data.")
		End If

PROC_EXIT:
		lobjContacts = Nothing
		Return lblnOK

PROC_ERR:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.UpdateContact"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

#End Region

End Module
