' Turns ADO recordsets into typed collections of contact and credential objects, and adds a
' credential's values as input parameters on an ADO command. Both copy functions follow one
' pattern: start at the first row, add a new item to a fresh collection for each row, then fill it
' column by column. Database nulls become -1 for numeric keys, an empty string for text and False
' for flags. The collection is returned through the ByRef argument even when there are no rows,
' and the Boolean result tells whether any rows were read. Errors are re-raised with this class's
' method name as their source.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports System
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports ADODB
Imports Microsoft.VisualBasic
Imports GalneRen.clsGlobals

Partial Public Class clsQTACBL

	''' <summary>
	''' Builds a clsContacts holding one clsContact per row of rst, in recordset order, and returns
	''' True if the recordset had rows or False if it was empty.
	''' </summary>
	Private Function CopyRstToCollForContact(ByRef rst As Recordset, ByRef rcol As clsContacts) As Boolean
		On Error GoTo PROC_ERR

		Dim objCollFromRst As clsContacts
		Dim objData As clsContact
		Dim rstData As Recordset

		objCollFromRst = New clsContacts
		' This instance is never used, because the first Add inside the loop replaces it.
		objData = New clsContact
		' Both names refer to the same recordset, so moving this cursor also moves the caller's,
		' which is left at EOF after the loop.
		rstData = rst
		' An empty recordset reports BOF as True, so it skips the loop and the function returns
		' False with an empty collection.
		If rstData.BOF = False Then
			' Moving to the first row first means rows before the current cursor position are
			' still copied.
			rstData.MoveFirst()
			Do While rstData.EOF = False
				' Add returns the item it created, and that item is filled in place, so each row
				' appears in the collection once.
				objData = objCollFromRst.Add("")
				' Null foreign and primary keys become -1, so callers must treat -1 as having no
				' key; for example, a null lngPKContact gives PKContact = -1.
				If IsDBNull(rstData.Fields("lngPKContact").Value) Then
					objData.PKContact = -1
				Else
					objData.PKContact = rstData.Fields("lngPKContact").Value
				End If
				If IsDBNull(rstData.Fields("lngFKLUTitle").Value) Then
					objData.FKLUTitle = -1
				Else
					objData.FKLUTitle = rstData.Fields("lngFKLUTitle").Value
				End If
				If IsDBNull(rstData.Fields("strSurname").Value) Then
					objData.Surname = ""
				Else
					objData.Surname = rstData.Fields("strSurname").Value
				End If
				If IsDBNull(rstData.Fields("strForename").Value) Then
					objData.Forename = ""
				Else
					objData.Forename = rstData.Fields("strForename").Value
				End If
				If IsDBNull(rstData.Fields("strEmail").Value) Then
					objData.Email = ""
				Else
					objData.Email = rstData.Fields("strEmail").Value
				End If
				If IsDBNull(rstData.Fields("strEmailType").Value) Then
					objData.EmailType = ""
				Else
					objData.EmailType = rstData.Fields("strEmailType").Value
				End If
				' Null yes/no columns read as False, so a null flag and a stored False look the
				' same once copied.
				If IsDBNull(rstData.Fields("blnEmailPreferred").Value) Then
					objData.EmailPreferred = False
				Else
					objData.EmailPreferred = rstData.Fields("blnEmailPreferred").Value
				End If
				If IsDBNull(rstData.Fields("strTelephoneNumber").Value) Then
					objData.TelephoneNumber = ""
				Else
					objData.TelephoneNumber = rstData.Fields("strTelephoneNumber").Value
				End If
				If IsDBNull(rstData.Fields("blnTelephoneMobile").Value) Then
					objData.TelephoneMobile = False
				Else
					objData.TelephoneMobile = rstData.Fields("blnTelephoneMobile").Value
				End If
				If IsDBNull(rstData.Fields("strTelephoneType").Value) Then
					objData.TelephoneType = ""
				Else
					objData.TelephoneType = rstData.Fields("strTelephoneType").Value
				End If
				If IsDBNull(rstData.Fields("blnTelephonePreferred").Value) Then
					objData.TelephonePreferred = False
				Else
					objData.TelephonePreferred = rstData.Fields("blnTelephonePreferred").Value
				End If
				If IsDBNull(rstData.Fields("strTelephoneExtension").Value) Then
					objData.TelephoneExtension = ""
				Else
					objData.TelephoneExtension = rstData.Fields("strTelephoneExtension").Value
				End If
				If IsDBNull(rstData.Fields("strFaxNumber").Value) Then
					objData.FaxNumber = ""
				Else
					objData.FaxNumber = rstData.Fields("strFaxNumber").Value
				End If
				If IsDBNull(rstData.Fields("blnFaxMobile").Value) Then
					objData.FaxMobile = False
				Else
					objData.FaxMobile = rstData.Fields("blnFaxMobile").Value
				End If
				If IsDBNull(rstData.Fields("strFaxType").Value) Then
					objData.FaxType = ""
				Else
					objData.FaxType = rstData.Fields("strFaxType").Value
				End If
				If IsDBNull(rstData.Fields("blnFaxPreferred").Value) Then
					objData.FaxPreferred = False
				Else
					objData.FaxPreferred = rstData.Fields("blnFaxPreferred").Value
				End If
				If IsDBNull(rstData.Fields("strFaxExtension").Value) Then
					objData.FaxExtension = ""
				Else
					objData.FaxExtension = rstData.Fields("strFaxExtension").Value
				End If
				If IsDBNull(rstData.Fields("blnBureau").Value) Then
					objData.Bureau = False
				Else
					objData.Bureau = rstData.Fields("blnBureau").Value
				End If
				If IsDBNull(rstData.Fields("strCompanyName").Value) Then
					objData.CompanyName = ""
				Else
					objData.CompanyName = rstData.Fields("strCompanyName").Value
				End If
				If IsDBNull(rstData.Fields("strBacsNo").Value) Then
					objData.BacsNo = ""
				Else
					objData.BacsNo = rstData.Fields("strBacsNo").Value
				End If
				If IsDBNull(rstData.Fields("strAddress1").Value) Then
					objData.Address1 = ""
				Else
					objData.Address1 = rstData.Fields("strAddress1").Value
				End If
				If IsDBNull(rstData.Fields("strAddress2").Value) Then
					objData.Address2 = ""
				Else
					objData.Address2 = rstData.Fields("strAddress2").Value
				End If
				If IsDBNull(rstData.Fields("strAddress3").Value) Then
					objData.Address3 = ""
				Else
					objData.Address3 = rstData.Fields("strAddress3").Value
				End If
				If IsDBNull(rstData.Fields("strAddress4").Value) Then
					objData.Address4 = ""
				Else
					objData.Address4 = rstData.Fields("strAddress4").Value
				End If
				If IsDBNull(rstData.Fields("strPostcode").Value) Then
					objData.Postcode = ""
				Else
					objData.Postcode = rstData.Fields("strPostcode").Value
				End If
				If IsDBNull(rstData.Fields("strCountry").Value) Then
					objData.Country = ""
				Else
					objData.Country = rstData.Fields("strCountry").Value
				End If
				If IsDBNull(rstData.Fields("strLogoLocation").Value) Then
					objData.LogoLocation = ""
				Else
					objData.LogoLocation = rstData.Fields("strLogoLocation").Value
				End If
				If IsDBNull(rstData.Fields("strWebsite").Value) Then
					objData.Website = ""
				Else
					objData.Website = rstData.Fields("strWebsite").Value
				End If
				If IsDBNull(rstData.Fields("strWorkTimes").Value) Then
					objData.WorkTimes = ""
				Else
					objData.WorkTimes = rstData.Fields("strWorkTimes").Value
				End If
				If IsDBNull(rstData.Fields("strSignature").Value) Then
					objData.Signature = ""
				Else
					objData.Signature = rstData.Fields("strSignature").Value
				End If
				If IsDBNull(rstData.Fields("strFooter").Value) Then
					objData.Footer = ""
				Else
					objData.Footer = rstData.Fields("strFooter").Value
				End If
				If IsDBNull(rstData.Fields("strEmailSubject").Value) Then
					objData.EmailSubject = ""
				Else
					objData.EmailSubject = rstData.Fields("strEmailSubject").Value
				End If
				If IsDBNull(rstData.Fields("strEmailMessage").Value) Then
					objData.EmailMessage = ""
				Else
					objData.EmailMessage = rstData.Fields("strEmailMessage").Value
				End If
				If IsDBNull(rstData.Fields("strCompanyEmailSubject").Value) Then
					objData.CompanyEmailSubject = ""
				Else
					objData.CompanyEmailSubject = rstData.Fields("strCompanyEmailSubject").Value
				End If
				If IsDBNull(rstData.Fields("strCompanyEmailMessage").Value) Then
					objData.CompanyEmailMessage = ""
				Else
					objData.CompanyEmailMessage = rstData.Fields("strCompanyEmailMessage").Value
				End If
				If IsDBNull(rstData.Fields("strInvoicePrefix").Value) Then
					objData.InvoicePrefix = ""
				Else
					objData.InvoicePrefix = rstData.Fields("strInvoicePrefix").Value
				End If
				If IsDBNull(rstData.Fields("strInvoiceSuffix").Value) Then
					objData.InvoiceSuffix = ""
				Else
					objData.InvoiceSuffix = rstData.Fields("strInvoiceSuffix").Value
				End If
				' A null seed also becomes -1, so a seed stored as -1 cannot be told apart from a
				' missing one.
				If IsDBNull(rstData.Fields("lngInvoiceNumberSeed").Value) Then
					objData.InvoiceNumberSeed = -1
				Else
					objData.InvoiceNumberSeed = rstData.Fields("lngInvoiceNumberSeed").Value
				End If
				If IsDBNull(rstData.Fields("strCompaniesHouseNumber").Value) Then
					objData.CompaniesHouseNumber = ""
				Else
					objData.CompaniesHouseNumber = rstData.Fields("strCompaniesHouseNumber").Value
				End If
				If IsDBNull(rstData.Fields("strVATNo").Value) Then
					objData.VATNo = ""
				Else
					objData.VATNo = rstData.Fields("strVATNo").Value
				End If
				If IsDBNull(rstData.Fields("strInvoicePaymentMessage").Value) Then
					objData.InvoicePaymentMessage = ""
				Else
					objData.InvoicePaymentMessage = rstData.Fields("strInvoicePaymentMessage").Value
				End If
				If IsDBNull(rstData.Fields("strInvoiceFooter").Value) Then
					objData.InvoiceFooter = ""
				Else
					objData.InvoiceFooter = rstData.Fields("strInvoiceFooter").Value
				End If
				If IsDBNull(rstData.Fields("lngFKPriceList").Value) Then
					objData.FKPriceList = -1
				Else
					objData.FKPriceList = rstData.Fields("lngFKPriceList").Value
				End If
				If IsDBNull(rstData.Fields("strInvoiceLogoLocation").Value) Then
					objData.InvoiceLogoLocation = ""
				Else
					objData.InvoiceLogoLocation = rstData.Fields("strInvoiceLogoLocation").Value
				End If
				' This is the key to the same contact in the previous year; it is -1 when there is
				' none.
				If IsDBNull(rstData.Fields("lngFKContactPreviousYear").Value) Then
					objData.FKContactPreviousYear = -1
				Else
					objData.FKContactPreviousYear = rstData.Fields("lngFKContactPreviousYear").Value
				End If

				' Without this step EOF never turns True and the loop never ends.
				rstData.MoveNext()
			Loop
			objData = Nothing
			CopyRstToCollForContact = True
		Else
			CopyRstToCollForContact = False
		End If
		rstData = Nothing
		' The caller always gets a collection here, empty when the recordset had no rows, so it
		' never receives Nothing on a normal return.
		rcol = objCollFromRst
		objData = Nothing
		objCollFromRst = Nothing
		Exit Function

PROC_ERR:
		' Resume Next continues at the statement after the one that failed, so a column the
		' recordset lacks leaves that property at its default instead of stopping the copy.
		If Err.Number = 3265 Then ' item not found in collection - this is ok, just no interfaces to return
			Resume Next
		End If
		' The source is renamed only when the error came from this application, matched by title
		' and ignoring case; errors from lower layers keep their own source.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForContact"
		Else
			' leave it be
		End If
		' Re-raising sends the error to the caller, so in that case the function gives no True or
		' False result.
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	''' <summary>
	''' Appends three input parameters to the caller's command: username, password, then the
	''' previous-year credential key. The command receives them in this order, so the query must
	''' expect them in the same order.
	''' </summary>
	Private Function AppendCredentialQueryParams(ByRef rcmdTorteTec As Command,
												ByVal vobjCredential As clsCredential) As Boolean
		On Error GoTo PROC_ERR

		Dim rcmd1 As Command

		rcmd1 = rcmdTorteTec
		With rcmd1
			' A Nothing username is replaced with an empty string and written back onto the passed
			' credential, so the caller's object is changed as well.
			If vobjCredential.Username Is Nothing Then
				vobjCredential.Username = ""
			End If
			' Both text parameters are declared as variable-length text of up to 50 characters.
			.Parameters.Append(.CreateParameter("strUsername:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCredential.Username))
			If vobjCredential.Password Is Nothing Then
				vobjCredential.Password = ""
			End If
			.Parameters.Append(.CreateParameter("strPassword:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjCredential.Password))
			' adInteger has a fixed width, so no size is passed.
			.Parameters.Append(.CreateParameter("lngFKCredentialPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjCredential.FKCredentialPreviousYear))
		End With
		rcmd1 = Nothing
		AppendCredentialQueryParams = True
		Exit Function

PROC_ERR:
		' Unlike the copy functions, this compares the source with the assembly name and is
		' case-sensitive, and it has no 3265 exception, so every error reaches the caller.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendCredentialQueryParams"
		Else
			' leave it be
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

	''' <summary>
	''' Same pattern as CopyRstToCollForContact, producing one clsCredential per row and returning
	''' True only when the recordset had rows.
	''' </summary>
	Private Function CopyRstToCollForCredential(ByRef rst As Recordset, ByRef rcol As clsCredentials) As Boolean
		On Error GoTo PROC_ERR

		Dim objCollFromRst As clsCredentials
		Dim objData As clsCredential
		Dim rstData As Recordset

		objCollFromRst = New clsCredentials
		objData = New clsCredential
		' The caller's recordset is shared, not copied, so its cursor is left at EOF after the
		' loop.
		rstData = rst
		If rstData.BOF = False Then
			rstData.MoveFirst()
			Do While rstData.EOF = False
				objData = objCollFromRst.Add("")
				' A null primary key becomes -1, the same rule used for contact keys.
				If IsDBNull(rstData.Fields("lngPKCredential").Value) Then
					objData.PKCredential = -1
				Else
					objData.PKCredential = rstData.Fields("lngPKCredential").Value
				End If
				If IsDBNull(rstData.Fields("strUsername").Value) Then
					objData.Username = ""
				Else
					objData.Username = rstData.Fields("strUsername").Value
				End If
				' A null password becomes an empty string, so callers cannot tell a missing
				' password from an empty one.
				If IsDBNull(rstData.Fields("strPassword").Value) Then
					objData.Password = ""
				Else
					objData.Password = rstData.Fields("strPassword").Value
				End If
				' This is the key to the previous year's credential; it is -1 when null.
				If IsDBNull(rstData.Fields("lngFKCredentialPreviousYear").Value) Then
					objData.FKCredentialPreviousYear = -1
				Else
					objData.FKCredentialPreviousYear = rstData.Fields("lngFKCredentialPreviousYear").Value
				End If

				' Advancing here is what moves the loop toward EOF.
				rstData.MoveNext()
			Loop
			objData = Nothing
			CopyRstToCollForCredential = True
		Else
			CopyRstToCollForCredential = False
		End If
		rstData = Nothing
		' Assigned on both branches, so an empty recordset returns an empty clsCredentials
		' together with False.
		rcol = objCollFromRst
		objData = Nothing
		objCollFromRst = Nothing
		Exit Function

PROC_ERR:
		' Skipping error 3265 lets the copy continue when a named column is missing, leaving that
		' property unset.
		If Err.Number = 3265 Then ' item not found in collection - this is ok, just no interfaces to return
			Resume Next
		End If
		' The source is renamed only for errors raised inside this application, compared by title
		' without regard to case.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForCredential"
		Else
			' leave it be
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function

End Class 'clsQTACBL
