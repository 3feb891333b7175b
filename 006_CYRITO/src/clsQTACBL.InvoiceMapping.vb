' Moves invoice data between clsInvoice objects and ADO. AppendInvoiceQueryParams copies one
' invoice's fields onto an ADODB Command as input parameters. CopyRstToCollForInvoice turns each
' row of a Recordset into a new invoice in a fresh clsInvoices collection. Both methods use the
' same column names, so a field added to the invoice needs a change in each. Both pass errors back
' to the caller by re-raising them, after tagging the error source with their own method name.
Imports ADODB
Imports GALNETECDA
Imports GalneRen
Partial Public Class clsQTACBL


	''' <summary>
	''' Appends 27 input parameters to rcmdTorteTec, one append per invoice field, in a fixed order.
	''' PKInvoice is not among them. The parameters join any already on the command, so a command
	''' that is reused needs its Parameters collection cleared first. Returns True only when every
	''' append succeeds.
	''' </summary>
	Private Function AppendInvoiceQueryParams(ByRef rcmdTorteTec As Command, vobjInvoice As clsInvoice) As Boolean
		On Error GoTo ErrorHandler

		With rcmdTorteTec
			' A Nothing string is replaced by "" on the invoice object itself, so the caller's
			' invoice keeps "" after the call. The same is done before each of the other string
			' parameters.
			If vobjInvoice.InvoiceNumber Is Nothing Then vobjInvoice.InvoiceNumber = ""
			' String parameters are declared adVarChar with a size of 50, so the command expects
			' each text value to fit that length.
			.Parameters.Append(.CreateParameter("strInvoiceNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjInvoice.InvoiceNumber))
			' Numeric and date parameters leave the size argument empty, because ADO takes the
			' size from fixed-width types such as adDouble and adDate.
			.Parameters.Append(.CreateParameter("dblVATRate:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjInvoice.VATRate))
			.Parameters.Append(.CreateParameter("dblVAT:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjInvoice.VAT))
			.Parameters.Append(.CreateParameter("dblDiscountAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjInvoice.DiscountAmount))
			.Parameters.Append(.CreateParameter("dblTotalGross:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjInvoice.TotalGross))
			.Parameters.Append(.CreateParameter("dblTotalNet:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjInvoice.TotalNet))
			.Parameters.Append(.CreateParameter("dtmInvoiceDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.InvoiceDate))
			.Parameters.Append(.CreateParameter("dtmPaymentDueDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.PaymentDueDate))
			.Parameters.Append(.CreateParameter("dtmDateSent:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.DateSent))
			' The three enm fields are sent as adInteger, so their enum values go to the database
			' as plain integers.
			.Parameters.Append(.CreateParameter("lngenmStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.enmStatus))
			.Parameters.Append(.CreateParameter("lngenmSendMethod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.enmSendMethod))
			.Parameters.Append(.CreateParameter("lngenmInvoiceType:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.enmInvoiceType))
			If vobjInvoice.InvoiceMessage Is Nothing Then vobjInvoice.InvoiceMessage = ""
			.Parameters.Append(.CreateParameter("strInvoiceMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjInvoice.InvoiceMessage))
			If vobjInvoice.CreditedInvoiceNumber Is Nothing Then vobjInvoice.CreditedInvoiceNumber = ""
			.Parameters.Append(.CreateParameter("strCreditedInvoiceNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjInvoice.CreditedInvoiceNumber))
			.Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKCompany))
			If vobjInvoice.InvoicePrefix Is Nothing Then vobjInvoice.InvoicePrefix = ""
			.Parameters.Append(.CreateParameter("strInvoicePrefix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjInvoice.InvoicePrefix))
			If vobjInvoice.InvoiceSuffix Is Nothing Then vobjInvoice.InvoiceSuffix = ""
			.Parameters.Append(.CreateParameter("strInvoiceSuffix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjInvoice.InvoiceSuffix))
			.Parameters.Append(.CreateParameter("lngFKUserApproved:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKUserApproved))
			.Parameters.Append(.CreateParameter("lngFKUserSent:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKUserSent))
			.Parameters.Append(.CreateParameter("lngFKUserCancelled:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKUserCancelled))
			.Parameters.Append(.CreateParameter("dtmApproved:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.Approved))
			.Parameters.Append(.CreateParameter("dtmSent:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.Sent))
			.Parameters.Append(.CreateParameter("dtmPaid:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.Paid))
			.Parameters.Append(.CreateParameter("dtmCancelled:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.Cancelled))
			.Parameters.Append(.CreateParameter("lngFKUserPaid:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKUserPaid))
			.Parameters.Append(.CreateParameter("dtmDateCreated:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , vobjInvoice.DateCreated))
			' The order of these appends is the order of the Parameters collection. Moving or
			' inserting a line changes which value lands in each position.
			.Parameters.Append(.CreateParameter("lngFKInvoicePreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjInvoice.FKInvoicePreviousYear))
		End With
		' This line is reached only if every append above succeeded, because any error jumps
		' straight to ErrorHandler.
		AppendInvoiceQueryParams = True

		Exit Function

ErrorHandler:
		With Err
			' When the error came from this assembly, its source is replaced with this method's
			' name. The error is then raised again with its original number and description, so
			' the caller still receives it.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendInvoiceQueryParams"
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function


	''' <summary>
	''' Reads every row of rst into a new clsInvoices collection and returns that collection through
	''' rcol. Any collection passed in is replaced, not added to. NULL columns get fixed defaults:
	''' -1 for keys and enums, 0 for amounts, "" for text and #1/1/1800# for dates.
	''' </summary>
	Private Function CopyRstToCollForInvoice(ByRef rst As Recordset, ByRef rcol As clsInvoices) As Boolean

		Dim l_colInvoices As clsInvoices
		Dim l_objInvoice As clsInvoice

		' A new collection is built each time, so rcol never holds invoices from an earlier call.
		l_colInvoices = New clsInvoices
		l_objInvoice = New clsInvoice

		On Error GoTo ErrorHandler

		With rst
			' When BOF is set, as it is on an empty recordset, the loop is skipped. The function
			' then returns False, but rcol still receives the new empty collection.
			If Not .BOF Then
				' Moving to the first record before the loop means rows are read from the start
				' even if the cursor has already been moved.
				.MoveFirst()
				Do While Not .EOF
					' Add returns the invoice it creates in the collection, so each row fills its
					' own new object.
					l_objInvoice = l_colInvoices.Add("")
					' Each column is tested with IsDBNull before it is converted. Calling CLng,
					' CDbl, CDate or CStr on a DBNull would raise an error.
					If IsDBNull(.Fields("lngPKInvoice").Value) Then
						l_objInvoice.PKInvoice = -1
					Else
						l_objInvoice.PKInvoice = CLng(.Fields("lngPKInvoice").Value)
					End If
					If IsDBNull(.Fields("strInvoiceNumber").Value) Then
						l_objInvoice.InvoiceNumber = ""
					Else
						l_objInvoice.InvoiceNumber = CStr(.Fields("strInvoiceNumber").Value)
					End If
					If IsDBNull(.Fields("dblVATRate").Value) Then
						l_objInvoice.VATRate = 0
					Else
						l_objInvoice.VATRate = CDbl(.Fields("dblVATRate").Value)
					End If
					If IsDBNull(.Fields("dblVAT").Value) Then
						l_objInvoice.VAT = 0
					Else
						l_objInvoice.VAT = CDbl(.Fields("dblVAT").Value)
					End If
					If IsDBNull(.Fields("dblDiscountAmount").Value) Then
						l_objInvoice.DiscountAmount = 0
					Else
						l_objInvoice.DiscountAmount = CDbl(.Fields("dblDiscountAmount").Value)
					End If
					If IsDBNull(.Fields("dblTotalGross").Value) Then
						l_objInvoice.TotalGross = 0
					Else
						l_objInvoice.TotalGross = CDbl(.Fields("dblTotalGross").Value)
					End If
					If IsDBNull(.Fields("dblTotalNet").Value) Then
						l_objInvoice.TotalNet = 0
					Else
						l_objInvoice.TotalNet = CDbl(.Fields("dblTotalNet").Value)
					End If
					' Example: a row whose dtmPaid and lngFKUserPaid are both NULL produces Paid =
					' #1/1/1800# and FKUserPaid = -1.
					If IsDBNull(.Fields("dtmInvoiceDate").Value) Then
						l_objInvoice.InvoiceDate = #1/1/1800#
					Else
						l_objInvoice.InvoiceDate = CDate(.Fields("dtmInvoiceDate").Value)
					End If
					If IsDBNull(.Fields("dtmPaymentDueDate").Value) Then
						l_objInvoice.PaymentDueDate = #1/1/1800#
					Else
						l_objInvoice.PaymentDueDate = CDate(.Fields("dtmPaymentDueDate").Value)
					End If
					If IsDBNull(.Fields("dtmDateSent").Value) Then
						l_objInvoice.DateSent = #1/1/1800#
					Else
						l_objInvoice.DateSent = CDate(.Fields("dtmDateSent").Value)
					End If
					' A NULL status column gives enmStatus = -1. Otherwise the stored integer is
					' converted with CLng and assigned.
					If IsDBNull(.Fields("lngenmStatus").Value) Then
						l_objInvoice.enmStatus = -1
					Else
						l_objInvoice.enmStatus = CLng(.Fields("lngenmStatus").Value)
					End If
					If IsDBNull(.Fields("lngenmSendMethod").Value) Then
						l_objInvoice.enmSendMethod = -1
					Else
						l_objInvoice.enmSendMethod = CLng(.Fields("lngenmSendMethod").Value)
					End If
					If IsDBNull(.Fields("lngenmInvoiceType").Value) Then
						l_objInvoice.enmInvoiceType = -1
					Else
						l_objInvoice.enmInvoiceType = CLng(.Fields("lngenmInvoiceType").Value)
					End If
					If IsDBNull(.Fields("strInvoiceMessage").Value) Then
						l_objInvoice.InvoiceMessage = ""
					Else
						l_objInvoice.InvoiceMessage = CStr(.Fields("strInvoiceMessage").Value)
					End If
					If IsDBNull(.Fields("strCreditedInvoiceNumber").Value) Then
						l_objInvoice.CreditedInvoiceNumber = ""
					Else
						l_objInvoice.CreditedInvoiceNumber = CStr(.Fields("strCreditedInvoiceNumber").Value)
					End If
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						l_objInvoice.FKCompany = -1
					Else
						l_objInvoice.FKCompany = CLng(.Fields("lngFKCompany").Value)
					End If
					If IsDBNull(.Fields("strInvoicePrefix").Value) Then
						l_objInvoice.InvoicePrefix = ""
					Else
						l_objInvoice.InvoicePrefix = CStr(.Fields("strInvoicePrefix").Value)
					End If
					If IsDBNull(.Fields("strInvoiceSuffix").Value) Then
						l_objInvoice.InvoiceSuffix = ""
					Else
						l_objInvoice.InvoiceSuffix = CStr(.Fields("strInvoiceSuffix").Value)
					End If
					If IsDBNull(.Fields("lngFKUserApproved").Value) Then
						l_objInvoice.FKUserApproved = -1
					Else
						l_objInvoice.FKUserApproved = CLng(.Fields("lngFKUserApproved").Value)
					End If
					If IsDBNull(.Fields("lngFKUserSent").Value) Then
						l_objInvoice.FKUserSent = -1
					Else
						l_objInvoice.FKUserSent = CLng(.Fields("lngFKUserSent").Value)
					End If
					If IsDBNull(.Fields("lngFKUserCancelled").Value) Then
						l_objInvoice.FKUserCancelled = -1
					Else
						l_objInvoice.FKUserCancelled = CLng(.Fields("lngFKUserCancelled").Value)
					End If
					If IsDBNull(.Fields("dtmApproved").Value) Then
						l_objInvoice.Approved = #1/1/1800#
					Else
						l_objInvoice.Approved = CDate(.Fields("dtmApproved").Value)
					End If
					If IsDBNull(.Fields("dtmSent").Value) Then
						l_objInvoice.Sent = #1/1/1800#
					Else
						l_objInvoice.Sent = CDate(.Fields("dtmSent").Value)
					End If
					If IsDBNull(.Fields("dtmPaid").Value) Then
						l_objInvoice.Paid = #1/1/1800#
					Else
						l_objInvoice.Paid = CDate(.Fields("dtmPaid").Value)
					End If
					If IsDBNull(.Fields("dtmCancelled").Value) Then
						l_objInvoice.Cancelled = #1/1/1800#
					Else
						l_objInvoice.Cancelled = CDate(.Fields("dtmCancelled").Value)
					End If
					If IsDBNull(.Fields("lngFKUserPaid").Value) Then
						l_objInvoice.FKUserPaid = -1
					Else
						l_objInvoice.FKUserPaid = CLng(.Fields("lngFKUserPaid").Value)
					End If
					If IsDBNull(.Fields("dtmDateCreated").Value) Then
						l_objInvoice.DateCreated = #1/1/1800#
					Else
						l_objInvoice.DateCreated = CDate(.Fields("dtmDateCreated").Value)
					End If
					If IsDBNull(.Fields("lngFKInvoicePreviousYear").Value) Then
						l_objInvoice.FKInvoicePreviousYear = -1
					Else
						l_objInvoice.FKInvoicePreviousYear = CLng(.Fields("lngFKInvoicePreviousYear").Value)
					End If
					' Without MoveNext the cursor would never reach EOF, and the loop would keep
					' adding invoices for the same row.
					.MoveNext()
				Loop
				l_objInvoice = Nothing
				' Returns True once at least one row has been read.
				CopyRstToCollForInvoice = True

			Else
				CopyRstToCollForInvoice = False
			End If
		End With

		' The new collection is handed to the caller before the local references are cleared.
		' Clearing the locals does not empty what rcol now refers to.
		rcol = l_colInvoices
		l_objInvoice = Nothing
		l_colInvoices = Nothing
		Exit Function

ErrorHandler:
		With Err
			' ADO error 3265 means a named item is not in the Fields collection. Resume Next
			' continues with the next statement, so a missing column does not stop the copy.
			If Err.Number = 3265 Then
				Resume Next
			End If
			' The source is compared without regard to case against the application title, and is
			' retagged with this method's name before the error is raised again.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForInvoice"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

End Class
