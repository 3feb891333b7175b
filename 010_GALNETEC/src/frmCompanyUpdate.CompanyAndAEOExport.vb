' Builds CSV exports of employee AEO records and company records, finds or creates tax district
' records, and inserts contact records. Each export fills a new ADODB recordset through a Build
' helper keyed on gobjGlobalData.CurrentCompany.PKCompany. It then concatenates a header and one
' comma-joined line per row into a single string and passes it with the target path to
' PrintVPRecord, whose result becomes the function's result. IdentifyTaxDistrictRecord searches a
' tax district collection such as the one SelectTaxDistrictRecords fills, and inserts a new
' TaxDistrict entity when no code matches. Every routine's error handler relabels errors raised
' under the application's own name with the routine name and re-raises them, so failures reach the
' caller as errors rather than as a False result.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports CYRITO.clsQTACBL
Imports IXVENOR
Imports GalneRen
Imports GalneRen.Generic.Constants

Partial Friend Class frmCompanyUpdate
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Writes the AEO rows as CSV. When the recordset has no rows, nothing is written and the
	''' function returns True, because lblnOK keeps its initial value.
	''' </summary>
	Private Function EmployeeAEOCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean

        'This function exports data in Employee AEO CSV export format
        On Error GoTo ErrLabel
		
        Dim lblnOK As Boolean = True
        Dim lintLoop As Integer
        Dim mrstEmployeeAEO As ADODB.Recordset
        Dim lstrAEOApplyAdminCharge As String
        Dim lstrAEODateOfIssue As String
        Dim lstrAEODateReceived As String
        Dim lstrCAOEARequired As String
        Dim lstrRBStartDate As String
        Dim lstrPaymentsFinished As String
        Dim lstrLine As String = ""
        Dim lstrNewLine As String
        Dim lstrStatusField As String
        Dim lstrLastCell As String
        Dim lstrDateOfIssue As String
        Dim lstrDateReceived As String
        Dim lstrFinishDate As String
        Dim lstrHeader As String

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        mrstEmployeeAEO = New ADODB.Recordset

        'Build the recordset of employees
        Call BuildrstEmployeeAEO(mrstEmployeeAEO, gobjGlobalData.CurrentCompany.PKCompany)

        ' The 16 header names follow the same order as the 16 values joined per row below. The
        ' header ends with vbNewLine so the first data row follows it directly.
        lstrHeader = "StaffNo,AEOType,LoanAmount,BFLoanAmount,LoanDeduction,BFLoanDeduction,RBStartDate,AEOReferenceNumber,AEODateOfIssue,AEODateReceived,FinishDate,AEOIssuingBodyReference,AEOApplyAdminCharge,ProtectedEarnings,PaymentsFinished,CAOEARequired" & vbNewLine

        If mrstEmployeeAEO.RecordCount > 0 Then

            'For each employee in the company
            Do While mrstEmployeeAEO.EOF = False
                With mrstEmployeeAEO
                    'Format Fields to be printed
                    If .Fields("dtmRBStartDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrRBStartDate = ""
                    Else
                        lstrRBStartDate = .Fields("dtmRBStartDate").Value
                    End If
                    If .Fields("dtmAEODateOfIssue").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrDateOfIssue = ""
                    Else
                        lstrDateOfIssue = .Fields("dtmAEODateOfIssue").Value
                    End If
                    If .Fields("dtmAEODateReceived").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrDateReceived = ""
                    Else
                        lstrDateReceived = .Fields("dtmAEODateReceived").Value
                    End If
                    If .Fields("dtmFinishDate").Value <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        lstrFinishDate = ""
                    Else
                        lstrFinishDate = .Fields("dtmFinishDate").Value
                    End If
                    ' The flags become YES or NO. Any value not equal to True gives NO.
                    If .Fields("blnAEOApplyAdminCharge").Value = True Then
                        lstrAEOApplyAdminCharge = "YES"
                    Else
                        lstrAEOApplyAdminCharge = "NO"
                    End If
                    If .Fields("blnPaymentsFinished").Value = True Then
                        lstrPaymentsFinished = "YES"
                    Else
                        lstrPaymentsFinished = "NO"
                    End If
                    If .Fields("blnCAOEARequired").Value = True Then
                        lstrCAOEARequired = "YES"
                    Else
                        lstrCAOEARequired = "NO"
                    End If

                    ' GetNextStr is called on the description with a space separator, and its
                    ' result fills the AEOType column.
                    lstrStatusField = GetNextStr(.Fields("strDescription").Value, " ")

                    'build the record
                    If lintLoop <> 0 Then
                        lstrLine = lstrLine & vbNewLine
                    End If

                    ' Values are joined as they come from the recordset. Unlike the company
                    ' export, no commas are replaced here.
                    lstrLine = lstrLine & .Fields("strStaffNo").Value & "," & lstrStatusField & "," & .Fields("dblLoanAmount").Value & "," & .Fields("dblBFLoanAmount").Value & "," & .Fields("dblLoanDeduction").Value & "," & .Fields("dblBFLoanDeduction").Value & "," & lstrRBStartDate & "," & .Fields("strAEOReferenceNumber").Value & "," & lstrDateOfIssue & "," & lstrDateReceived & "," & lstrFinishDate & "," & .Fields("strAEOIssuingBody").Value & "," & lstrAEOApplyAdminCharge & "," & .Fields("dblProtectedEarnings").Value & "," & lstrPaymentsFinished & "," & lstrCAOEARequired

                    ' MoveNext must run on every pass, otherwise EOF never becomes True and the
                    ' loop does not end.
                    mrstEmployeeAEO.MoveNext()

                    lintLoop = lintLoop + 1
                End With
            Loop

            ' The header goes in front only once every row is built, so the file is written in a
            ' single PrintVPRecord call.
            lstrNewLine = lstrHeader & lstrLine

            lblnOK = PrintVPRecord(lstrNewLine, vstrFilePath)

        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        EmployeeAEOCSVExport = lblnOK

        Exit Function

ErrLabel:

        With Err
            ' Only errors whose source is "GALNETEC" are relabelled with this routine's name.
            ' Errors from other components keep their source, and all of them are re-raised to the
            ' caller.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.EmployeeAEOCSVExport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
	
	''' <summary>
	''' Writes the company rows as CSV. Unlike the AEO export, the header is written even when the
	''' recordset is empty.
	''' </summary>
	Private Function CompanyCSVExport(ByVal vlngPKCompany As Integer, ByVal vstrFilePath As String) As Boolean

        'This function exports data in Company CSV export format
        On Error GoTo ErrLabel
		
        Dim lblnOK As Boolean = True
        Dim lintLoop As Integer
        Dim mrstCompany As ADODB.Recordset
        Dim lstrAddress1 As String
        Dim lstrAddress2 As String
        Dim lstrAddress3 As String
        Dim lstrAddress4 As String
        Dim lstrLine As String = ""
        Dim lstrNewLine As String
        Dim lstrLastCell As String
        Dim lstrPostcode As String
        Dim lstrCountry As String
        Dim lstrHeader As String
        Dim lstrCompanyName As String

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        mrstCompany = New ADODB.Recordset

        'Build the recordset of companies
        Call BuildrstCompany(mrstCompany, gobjGlobalData.CurrentCompany.PKCompany)

        ' There are 27 fixed column names here, and 5 label columns are added below, giving 32
        ' columns in all to match the 32 values per row.
        lstrHeader = "CompanyName,Address1,Address2,Address3,Address4,Postcode,Country,PhoneNumber,TaxDistrict,TaxRef,TaxDistName,lngNICMethod,lngCalculationType,BankName,BankSortCode,BankBranch,BankAccountNo,BankAccountName,BSocRollNo,BOBSAutopayNo,PayFrequency,ClientNumber,Section,EmailAddress,AccountOfficeRef,AccountOffice,EmailPassword,"

        lstrHeader = lstrHeader & "UserDefinedLabel1,"
        lstrHeader = lstrHeader & "UserDefinedLabel2,"
        lstrHeader = lstrHeader & "UserDefinedLabel3,"
        lstrHeader = lstrHeader & "UserDefinedLabel4,"
        lstrHeader = lstrHeader & "UserDefinedLabel5,"

        ' Each label is appended with its own trailing comma, and only the final one is stripped
        ' here, so "...,UserDefinedLabel5," becomes "...,UserDefinedLabel5".
        If RightString(lstrHeader, 1) = "," Then
            lstrHeader = LeftString(lstrHeader, Len(lstrHeader) - 1)
        End If

        lstrHeader = lstrHeader & vbNewLine

        If mrstCompany.RecordCount > 0 Then

            'For each company 
            Do While mrstCompany.EOF = False
                With mrstCompany

                    ' Commas in the name, address lines, postcode and country are replaced by
                    ' spaces so they cannot split a cell. For example, "Unit 4, Park Road" becomes
                    ' "Unit 4  Park Road". All other fields are written unchanged.
                    If InStr(CStr(.Fields("strCompanyName").Value), ",") > 0 Then
                        lstrCompanyName = Replace(.Fields("strCompanyName").Value, ",", " ")
                    Else
                        lstrCompanyName = .Fields("strCompanyName").Value
                    End If

                    If InStr(CStr(.Fields("strAddress1").Value), ",") > 0 Then
                        lstrAddress1 = Replace(.Fields("strAddress1").Value, ",", " ")
                    Else
                        lstrAddress1 = .Fields("strAddress1").Value
                    End If
                    If InStr(CStr(.Fields("strAddress2").Value), ",") > 0 Then
                        lstrAddress2 = Replace(.Fields("strAddress2").Value, ",", " ")
                    Else
                        lstrAddress2 = .Fields("strAddress2").Value
                    End If
                    If InStr(CStr(.Fields("strAddress3").Value), ",") > 0 Then
                        lstrAddress3 = Replace(.Fields("strAddress3").Value, ",", " ")
                    Else
                        lstrAddress3 = .Fields("strAddress3").Value
                    End If
                    If InStr(CStr(.Fields("strAddress4").Value), ",") > 0 Then
                        lstrAddress4 = Replace(.Fields("strAddress4").Value, ",", " ")
                    Else
                        lstrAddress4 = .Fields("strAddress4").Value
                    End If
                    If InStr(CStr(.Fields("strPostcode").Value), ",") > 0 Then
                        lstrPostcode = Replace(.Fields("strPostcode").Value, ",", " ")
                    Else
                        lstrPostcode = .Fields("strPostcode").Value
                    End If
                    If InStr(CStr(.Fields("strCountry").Value), ",") > 0 Then
                        lstrCountry = Replace(.Fields("strCountry").Value, ",", " ")
                    Else
                        lstrCountry = .Fields("strCountry").Value
                    End If

                    'build the record
                    If lintLoop <> 0 Then
                        lstrLine = lstrLine & vbNewLine
                    End If

                    ' The TaxDistName column is filled from strDescription.
                    lstrLine = lstrLine & lstrCompanyName & "," & lstrAddress1 & "," & lstrAddress2 & "," & lstrAddress3 & "," & lstrAddress4 & "," & lstrPostcode & "," & lstrCountry & "," & .Fields("strPhoneNumber").Value & "," & .Fields("strTaxDistrict").Value & "," & .Fields("strTaxRef").Value & "," & .Fields("strDescription").Value & "," & .Fields("lngNICMethod").Value & "," & .Fields("lngCalculationType").Value & "," & .Fields("strBankName").Value & "," & .Fields("strBankSortCode").Value & "," & .Fields("strBankBranch").Value & "," & .Fields("strBankAccountNo").Value & "," & .Fields("strBankAccountName").Value & "," & .Fields("strBSocRollNo").Value & "," & .Fields("strBOBSAutopayNo").Value & "," & .Fields("strPayFrequency").Value & "," & .Fields("strClientNumber").Value & "," & .Fields("strSection").Value & "," & .Fields("strEmailAddress").Value & "," & .Fields("strAccountOfficeRef").Value & "," & .Fields("strAccountOffice").Value & "," & .Fields("strEmailPassword").Value & ","

                    lstrLine = lstrLine & .Fields("strUserDefinedLabel1").Value & ","
                    lstrLine = lstrLine & .Fields("strUserDefinedLabel2").Value & ","
                    lstrLine = lstrLine & .Fields("strUserDefinedLabel3").Value & ","
                    lstrLine = lstrLine & .Fields("strUserDefinedLabel4").Value & ","
                    lstrLine = lstrLine & .Fields("strUserDefinedLabel5").Value & ","

                    ' The check sees the end of the accumulated text, which is this row's last
                    ' comma, so only that comma goes. If label 5 is empty, "...,L4,," becomes
                    ' "...,L4,", which still yields 32 cells.
                    If RightString(lstrLine, 1) = "," Then
                        lstrLine = LeftString(lstrLine, Len(lstrLine) - 1)
                    End If

                    mrstCompany.MoveNext()

                    lintLoop = lintLoop + 1
                End With
            Loop

        End If

        ' This sits outside the RecordCount test, so an empty recordset still produces a file
        ' containing the header alone.
        lstrNewLine = lstrHeader & lstrLine

        lblnOK = PrintVPRecord(lstrNewLine, vstrFilePath)

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        CompanyCSVExport = lblnOK

        Exit Function

ErrLabel:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.CompanyCSVExport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Sets the caller's string to the application folder followed by "\Datafiles\". The function
    ''' returns True unless an error is raised.
    ''' </summary>
    Private Function ReturnExportFilePath(ByRef rstrFilePath As String) As Boolean

        'This function returns the current path where the EXE is run from
        'e.g C:\Program Files\TALMEVIK\
        On Error GoTo ErrLabel

        Dim lblnOK As Boolean = True

        ' The result always ends with a backslash, so a caller can append a file name directly.
        rstrFilePath = My.Application.Info.DirectoryPath & "\Datafiles\"

        ReturnExportFilePath = lblnOK

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmCompanyUpdate.ReturnExportFilePath"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

	''' <summary>
	''' Creates the collection if the caller passed Nothing, then asks TorteTecSelectEntities for
	''' TaxDistrict entities with all fields, no criteria argument and ascending order. The result
	''' is that call's success flag.
	''' </summary>
	Public Function SelectTaxDistrictRecords(ByRef rcolTaxDistricts As clsTaxDistricts) As Boolean
		
		On Error GoTo ErrLabel
		
		If rcolTaxDistricts Is Nothing Then
			rcolTaxDistricts = New clsTaxDistricts
		End If

        SelectTaxDistrictRecords = gobjCYRITO.TorteTecSelectEntities("TaxDistrict", TorteTecFieldSelectionEnum.qgFieldsAll, rcolTaxDistricts, Nothing, TorteTecSortOrderEnum.qgAscending)

        Exit Function
		
ErrLabel: 
		
		With Err 
			' Unlike the export routines, this handler compares the source with the application
			' title rather than a fixed string.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.SelectTaxDistrictRecords"
			End If
			
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	''' <summary>
	''' Looks up a tax district code case-insensitively, so "abc" matches "ABC", and returns the
	''' first match's key. When nothing matches, it inserts a new TaxDistrict with the given code
	''' and name, and the insert's success becomes the result.
	''' </summary>
	Public Function IdentifyTaxDistrictRecord(ByVal vstrTaxDistrict As String, ByVal vcolTaxDistricts As clsTaxDistricts, ByRef rlngFKTaxDistrict As Integer, ByVal vstrTaxDistrictName As String) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lintCount As Integer
		Dim lobjTaxDistrict As clsTaxDistrict
		Dim lblnOK As Boolean
		
		lblnOK = False
		
		' -1 marks "not found" and is tested after the loop to decide whether an insert is needed.
		rlngFKTaxDistrict = - 1
		
		' The collection is read from index 1 to Count. An empty collection skips the loop and
		' leads straight to an insert.
		For lintCount = 1 To vcolTaxDistricts.Count
			lobjTaxDistrict = vcolTaxDistricts.Item(lintCount)
			With lobjTaxDistrict
				If UCase(.TaxDistrict) = UCase(vstrTaxDistrict) Then
					rlngFKTaxDistrict = .PKTaxDistrict
					lblnOK = True
					Exit For
				End If
			End With
			
			'UPGRADE_NOTE: Object lobjTaxDistrict may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			lobjTaxDistrict = Nothing
		Next lintCount
		
		If rlngFKTaxDistrict = - 1 Then
			lobjTaxDistrict = New clsTaxDistrict
			
			With lobjTaxDistrict
				.TaxDistrict = vstrTaxDistrict
				.Description = vstrTaxDistrictName
			End With
			
			' rlngFKTaxDistrict is handed to the insert as the key argument, in the same way
			' InsertContactRecord collects its new key.
			lblnOK = gobjCYRITO.TorteTecInsertEntity("TaxDistrict", lobjTaxDistrict, rlngFKTaxDistrict)
		End If
		
		IdentifyTaxDistrictRecord = lblnOK

        Exit Function
		
ErrLabel: 
		
		With Err 
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.IdentifyTaxDistrictRecord"
			End If
			
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	''' <summary>
	''' Sets the title key and type "1" for email, fax and telephone, then inserts the contact. On
	''' success the new key is written back into the caller's object.
	''' </summary>
	Public Function InsertContactRecord(ByRef robjContact As clsContact, ByVal vlngPKLUTitle As Integer) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPKContact As Integer
		
		'set the title
		robjContact.FKLUTitle = vlngPKLUTitle
		
		'assume default contact types for address list
		robjContact.EmailType = "1"
		robjContact.FaxType = "1"
		robjContact.TelephoneType = "1"
		
		InsertContactRecord = gobjCYRITO.TorteTecInsertEntity("Contact", robjContact, llngPKContact)
		
		' The key is copied only when the insert reports success. On failure PKContact keeps its
		' previous value.
		If InsertContactRecord = True Then
			robjContact.PKContact = llngPKContact
		End If
		
		Exit Function
		
ErrLabel: 
		
		With Err 
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmCompanyUpdate.InsertContactRecord"
			End If
			
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
End Class
