' Maps between ADO recordsets and command parameters and the contact, group and audit business
' objects of clsQTACBL. Each CopyRstToColl function walks a recordset from its first row and adds
' one object per row to a new collection. It puts fixed defaults in place of database nulls and
' passes the collection back through the ByRef argument. Each Append function adds an object's
' fields to a command as input parameters in a fixed order, since ADO binds appended parameters by
' position. Before binding, it turns Nothing strings into empty strings on the object itself. All
' five functions raise errors again after relabelling a source that still carries the
' application's name, and the copy functions first let missing-column errors pass.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL
	
	''' <summary>
	''' Returns True when the recordset has rows and False when it is empty. Either way, rcol is
	''' replaced by the new collection, so an empty result leaves the caller with an empty
	''' collection rather than its old one. Null numeric columns become -1 and null text columns
	''' become an empty string, so callers test for -1 or "" rather than DBNull.
	''' </summary>
	Private Function CopyRstToCollForAEContact(ByRef rst As ADODB.Recordset, ByRef rcol As clsAEContacts) As Boolean
		
		On Error GoTo errHandler
		
		Dim sTmp As String
		Dim vobjAEContacts As clsAEContacts
		Dim vobjAEContact As clsAEContact
		Dim vblnOK As Boolean
		
		vobjAEContacts = New clsAEContacts
		vobjAEContact = New clsAEContact
		
		With rst
			' On a freshly opened recordset, BOF is True here only when it holds no rows.
			' MoveFirst then rewinds a recordset the caller may already have moved through.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					
					' Add is called with an empty key and returns the new item, and the
					' assignments below set properties on that returned item.
					vobjAEContact = vobjAEContacts.Add("")
					
					' Every column is looked up by name. A name absent from the recordset raises
					' error 3265, which the handler below resumes past.
					If IsDBNull(.Fields("lngPKAEContact").Value) Then
						vobjAEContact.PKAEContact = -1
					Else
						vobjAEContact.PKAEContact = .Fields("lngPKAEContact").Value
					End If
					If IsDBNull(.Fields("lngFKLUTitle").Value) Then
						vobjAEContact.FKLUTitle = -1
					Else
						vobjAEContact.FKLUTitle = .Fields("lngFKLUTitle").Value
					End If
					If IsDBNull(.Fields("lngContactType").Value) Then
						vobjAEContact.ContactType = -1
					Else
						vobjAEContact.ContactType = .Fields("lngContactType").Value
					End If
					If IsDBNull(.Fields("strSurname").Value) Then
						vobjAEContact.Surname = ""
					Else
						vobjAEContact.Surname = .Fields("strSurname").Value
					End If
					If IsDBNull(.Fields("strForename").Value) Then
						vobjAEContact.Forename = ""
					Else
						vobjAEContact.Forename = .Fields("strForename").Value
					End If
					If IsDBNull(.Fields("strEmail").Value) Then
						vobjAEContact.Email = ""
					Else
						vobjAEContact.Email = .Fields("strEmail").Value
					End If
					If IsDBNull(.Fields("strTelephoneNumber").Value) Then
						vobjAEContact.TelephoneNumber = ""
					Else
						vobjAEContact.TelephoneNumber = .Fields("strTelephoneNumber").Value
					End If
					If IsDBNull(.Fields("strCompanyName").Value) Then
						vobjAEContact.CompanyName = ""
					Else
						vobjAEContact.CompanyName = .Fields("strCompanyName").Value
					End If
					If IsDBNull(.Fields("strAddress1").Value) Then
						vobjAEContact.Address1 = ""
					Else
						vobjAEContact.Address1 = .Fields("strAddress1").Value
					End If
					If IsDBNull(.Fields("strAddress2").Value) Then
						vobjAEContact.Address2 = ""
					Else
						vobjAEContact.Address2 = .Fields("strAddress2").Value
					End If
					If IsDBNull(.Fields("strAddress3").Value) Then
						vobjAEContact.Address3 = ""
					Else
						vobjAEContact.Address3 = .Fields("strAddress3").Value
					End If
					If IsDBNull(.Fields("strAddress4").Value) Then
						vobjAEContact.Address4 = ""
					Else
						vobjAEContact.Address4 = .Fields("strAddress4").Value
					End If
					If IsDBNull(.Fields("strPostcode").Value) Then
						vobjAEContact.Postcode = ""
					Else
						vobjAEContact.Postcode = .Fields("strPostcode").Value
					End If
					If IsDBNull(.Fields("strCountry").Value) Then
						vobjAEContact.Country = ""
					Else
						vobjAEContact.Country = .Fields("strCountry").Value
					End If
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						vobjAEContact.FKCompany = -1
					Else
						vobjAEContact.FKCompany = .Fields("lngFKCompany").Value
					End If
					If IsDBNull(.Fields("lngWPKAEContact").Value) Then
						vobjAEContact.WPKAEContact = -1
					Else
						vobjAEContact.WPKAEContact = .Fields("lngWPKAEContact").Value
					End If
					If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
						vobjAEContact.enmPortalRowStatus = -1
					Else
						vobjAEContact.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
					End If
					If IsDBNull(.Fields("lngFKAEContactPreviousYear").Value) Then
						vobjAEContact.FKAEContactPreviousYear = -1
					Else
						vobjAEContact.FKAEContactPreviousYear = .Fields("lngFKAEContactPreviousYear").Value
					End If
					
					' MoveNext must stay the last step of the loop body, or the loop would never
					' reach EOF.
					.MoveNext()
				Loop 
				' Clearing the item variable drops only this local reference and leaves the item
				' in the collection.
				vobjAEContact = Nothing
				vblnOK = True
			Else
				vblnOK = False
			End If
		End With 
		
		' Assigned after the With block so the caller gets the collection whether or not any row
		' was read. Releasing the local references afterwards leaves the caller's reference
		' intact.
		rcol = vobjAEContacts
		
		vobjAEContact = Nothing
		vobjAEContacts = Nothing
		
		CopyRstToCollForAEContact = vblnOK
		
		Exit Function
		
errHandler: 
		'UPGRADE_WARNING: Err object has new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		With Err
			' ADO error 3265 means a requested field name is not in the recordset. Resume Next
			' continues after the failing statement, so one missing column does not abort the
			' whole copy.
			If .Number = 3265 Then
				Resume Next
			End If
			
			' Errors whose source is still the application title (compared case-insensitively) are
			' relabelled with this function's name. Errors from other components keep their own
			' source, and the error is then raised to the caller.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.CopyRstToCollForAEContact"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
	''' <summary>
	''' Appends eight group input parameters to the command and may change the passed group: Nothing
	''' strings become empty strings, and an unsaved group gets a generated ID. Returns True on
	''' success; any failure is raised again, so False is never returned.
	''' </summary>
	Private Function AppendAEGroupQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjAEGroup As clsAEGroup) As Boolean
		
		On Error GoTo AppendAEGroupQueryParamsError
		
		With rcmdTorteTec
			
			' Replacing Nothing on the object makes the varchar parameter always bind from a
			' String, and the caller sees the empty string afterwards.
			If vobjAEGroup.AEGroup Is Nothing Then
				vobjAEGroup.AEGroup = ""
			End If
			' The size argument caps the varchar at 40 characters; strNestGroupReference below
			' allows 50.
			.Parameters.Append(.CreateParameter("strAEGroup:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 40, vobjAEGroup.AEGroup))
			' Integer parameters pass size 0 because ADO takes the size of fixed-length types from
			' the data type.
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAEGroup.FKCompany))
			If vobjAEGroup.NestGroupReference Is Nothing Then
				vobjAEGroup.NestGroupReference = ""
			End If
			.Parameters.Append(.CreateParameter("strNestGroupReference:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjAEGroup.NestGroupReference))
			.Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAEGroup.enmPortalRowStatus))
			.Parameters.Append(.CreateParameter("lngWPKAEGroup:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAEGroup.WPKAEGroup))
			.Parameters.Append(.CreateParameter("lngFKAEGroupPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAEGroup.FKAEGroupPreviousYear))
			.Parameters.Append(.CreateParameter("lngenmPortalStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAEGroup.enmPortalStatus))
			
			' Only an unsaved group with no ID gets a fresh GUID; an unsaved group has a key below
			' 1, such as 0 or the -1 null default. The GUID's 36-character string fits the
			' 36-character strID parameter, and it is written back so the caller keeps the same
			' ID. A group with a key of 1 or more, or one that already has an ID, keeps its ID
			' unchanged.
			If vobjAEGroup.PKAEGroup < 1 And (vobjAEGroup.ID Is Nothing Or vobjAEGroup.ID = "") Then
				vobjAEGroup.ID = System.Guid.NewGuid.ToString
			End If
			
			.Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjAEGroup.ID))
			
		End With
		
		
		
		AppendAEGroupQueryParams = True
		
		Exit Function
		
AppendAEGroupQueryParamsError: 
		
		'UPGRADE_WARNING: App property App.EXEName has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		With Err
			' Unlike the copy functions, this compares the source with the assembly name and is
			' case-sensitive. The error is raised again in every case.
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsQTACBL.AppendAEGroupQueryParams"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
	''' <summary>
	''' Same row-walking pattern as the contact copy, applied to groups. A null strID becomes an
	''' empty string, which AppendAEGroupQueryParams treats as having no ID when the group is
	''' unsaved.
	''' </summary>
	Private Function CopyRstToCollForAEGroup(ByRef rst As ADODB.Recordset, ByRef rcol As clsAEGroups) As Boolean
		
		On Error GoTo errHandler
		
		Dim sTmp As String
		Dim vobjAEGroups As clsAEGroups
		Dim vobjAEGroup As clsAEGroup
		Dim vblnOK As Boolean
		
		vobjAEGroups = New clsAEGroups
		vobjAEGroup = New clsAEGroup
		
		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					
					vobjAEGroup = vobjAEGroups.Add("")
					
					If IsDBNull(.Fields("lngPKAEGroup").Value) Then
						vobjAEGroup.PKAEGroup = -1
					Else
						vobjAEGroup.PKAEGroup = .Fields("lngPKAEGroup").Value
					End If
					If IsDBNull(.Fields("strAEGroup").Value) Then
						vobjAEGroup.AEGroup = ""
					Else
						vobjAEGroup.AEGroup = .Fields("strAEGroup").Value
					End If
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						vobjAEGroup.FKCompany = -1
					Else
						vobjAEGroup.FKCompany = .Fields("lngFKCompany").Value
					End If
					If IsDBNull(.Fields("strNestGroupReference").Value) Then
						vobjAEGroup.NestGroupReference = ""
					Else
						vobjAEGroup.NestGroupReference = .Fields("strNestGroupReference").Value
					End If
					If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
						vobjAEGroup.enmPortalRowStatus = -1
					Else
						vobjAEGroup.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
					End If
					If IsDBNull(.Fields("lngWPKAEGroup").Value) Then
						vobjAEGroup.WPKAEGroup = -1
					Else
						vobjAEGroup.WPKAEGroup = .Fields("lngWPKAEGroup").Value
					End If
					If IsDBNull(.Fields("lngFKAEGroupPreviousYear").Value) Then
						vobjAEGroup.FKAEGroupPreviousYear = -1
					Else
						vobjAEGroup.FKAEGroupPreviousYear = .Fields("lngFKAEGroupPreviousYear").Value
					End If
					If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
						vobjAEGroup.enmPortalStatus = -1
					Else
						vobjAEGroup.enmPortalStatus = .Fields("lngenmPortalStatus").Value
					End If
					' An ID read here is kept when the group is later sent back, as long as it is
					' not empty.
					If IsDBNull(.Fields("strID").Value) Then
						vobjAEGroup.ID = ""
					Else
						vobjAEGroup.ID = .Fields("strID").Value
					End If
					
					.MoveNext()
				Loop 
				vobjAEGroup = Nothing
				vblnOK = True
			Else
				vblnOK = False
			End If
		End With 
		
		rcol = vobjAEGroups
		
		vobjAEGroup = Nothing
		vobjAEGroups = Nothing
		
		CopyRstToCollForAEGroup = vblnOK
		
		Exit Function
		
errHandler: 
		'UPGRADE_WARNING: Err object has new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		With Err
			' Missing-column errors are passed over as in the contact copy; any other error is
			' relabelled if needed and raised again.
			If .Number = 3265 Then
				Resume Next
			End If
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.CopyRstToCollForAEGroup"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
	''' <summary>
	''' Appends nine audit input parameters in a fixed order and sends no key column. Like the group
	''' version, it empties Nothing strings on the passed object, returns True on success and raises
	''' any failure again.
	''' </summary>
	Private Function AppendAuditQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
											vobjAudit As clsAudit) As Boolean
		
		On Error GoTo AppendAuditQueryParamsError
		
		With rcmdTorteTec
			
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAudit.FKCompany))
			.Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAudit.FKEmployee))
			' Date and time go as two separate adDate parameters, each carrying the whole Date
			' value held in its property.
			.Parameters.Append(.CreateParameter("dtmDateChanged:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjAudit.DateChanged))
			.Parameters.Append(.CreateParameter("dtmTimeChanged:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjAudit.TimeChanged))
			If vobjAudit.ChangeDescription Is Nothing Then
				vobjAudit.ChangeDescription = ""
			End If
			' All three text parameters are capped at 255 characters.
			.Parameters.Append(.CreateParameter("strChangeDescription:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjAudit.ChangeDescription))
			If vobjAudit.OldValue Is Nothing Then
				vobjAudit.OldValue = ""
			End If
			.Parameters.Append(.CreateParameter("strOldValue:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjAudit.OldValue))
			If vobjAudit.NewValue Is Nothing Then
				vobjAudit.NewValue = ""
			End If
			.Parameters.Append(.CreateParameter("strNewValue:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjAudit.NewValue))
			' The Processing flag is bound as adBoolean, matching the blnProcessing column that
			' CopyRstToCollForAudit reads back.
			.Parameters.Append(.CreateParameter("blnProcessing:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjAudit.Processing))
			.Parameters.Append(.CreateParameter("lngFKAuditPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjAudit.FKAuditPreviousYear))
			
		End With
		
		
		
		AppendAuditQueryParams = True
		
		Exit Function
		
AppendAuditQueryParamsError: 
		
		'UPGRADE_WARNING: App property App.EXEName has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		With Err
			' Same case-sensitive assembly-name check as the group version before the error is
			' raised again.
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsQTACBL.AppendAuditQueryParams"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
	
	''' <summary>
	''' Same pattern for audit rows, returning False with an empty collection when the recordset has
	''' no rows.
	''' </summary>
	Private Function CopyRstToCollForAudit(ByRef rst As ADODB.Recordset, ByRef rcol As clsAudits) As Boolean
		
		On Error GoTo errHandler
		
		Dim sTmp As String
		Dim vobjAudits As clsAudits
		Dim vobjAudit As clsAudit
		Dim vblnOK As Boolean
		
		vobjAudits = New clsAudits
		vobjAudit = New clsAudit
		
		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					
					vobjAudit = vobjAudits.Add("")
					
					If IsDBNull(.Fields("lngPKAudit").Value) Then
						vobjAudit.PKAudit = -1
					Else
						vobjAudit.PKAudit = .Fields("lngPKAudit").Value
					End If
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						vobjAudit.FKCompany = -1
					Else
						vobjAudit.FKCompany = .Fields("lngFKCompany").Value
					End If
					If IsDBNull(.Fields("lngFKEmployee").Value) Then
						vobjAudit.FKEmployee = -1
					Else
						vobjAudit.FKEmployee = .Fields("lngFKEmployee").Value
					End If
					' Null dates become #1/1/1800#, so callers compare against that value rather
					' than DBNull to detect a missing date or time.
					If IsDBNull(.Fields("dtmDateChanged").Value) Then
						vobjAudit.DateChanged = #1/1/1800#
					Else
						vobjAudit.DateChanged = .Fields("dtmDateChanged").Value
					End If
					If IsDBNull(.Fields("dtmTimeChanged").Value) Then
						vobjAudit.TimeChanged = #1/1/1800#
					Else
						vobjAudit.TimeChanged = .Fields("dtmTimeChanged").Value
					End If
					If IsDBNull(.Fields("strChangeDescription").Value) Then
						vobjAudit.ChangeDescription = ""
					Else
						vobjAudit.ChangeDescription = .Fields("strChangeDescription").Value
					End If
					If IsDBNull(.Fields("strOldValue").Value) Then
						vobjAudit.OldValue = ""
					Else
						vobjAudit.OldValue = .Fields("strOldValue").Value
					End If
					If IsDBNull(.Fields("strNewValue").Value) Then
						vobjAudit.NewValue = ""
					Else
						vobjAudit.NewValue = .Fields("strNewValue").Value
					End If
					' A null processing flag is read as False rather than given a numeric
					' sentinel.
					If IsDBNull(.Fields("blnProcessing").Value) Then
						vobjAudit.Processing = False
					Else
						vobjAudit.Processing = .Fields("blnProcessing").Value
					End If
					If IsDBNull(.Fields("lngFKAuditPreviousYear").Value) Then
						vobjAudit.FKAuditPreviousYear = -1
					Else
						vobjAudit.FKAuditPreviousYear = .Fields("lngFKAuditPreviousYear").Value
					End If
					
					.MoveNext()
				Loop 
				vobjAudit = Nothing
				vblnOK = True
			Else
				vblnOK = False
			End If
		End With 
		
		rcol = vobjAudits
		
		vobjAudit = Nothing
		vobjAudits = Nothing
		
		CopyRstToCollForAudit = vblnOK
		
		Exit Function
		
errHandler: 
		'UPGRADE_WARNING: Err object has new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		With Err
			' Missing-column errors are skipped as in the other copy functions; any other error is
			' relabelled if it carries the application title and raised again.
			If .Number = 3265 Then
				Resume Next
			End If
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.CopyRstToCollForAudit"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		
	End Function
End Class
