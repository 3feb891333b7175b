' Provides company-level data access for the TorteTec forms. It validates the employer pay
' reference and tax office number, fills new company, company extension and employee objects from
' a section's default company or from an existing company, and runs ADO queries that search
' companies, count rows or pick the most common pay values. Seeding goes through
' TorteTecReturnDefaultCompany or TorteTecReturnCompany, which load the first matching entity and
' report success as a Boolean. The query methods share mcnnTorteTec, TimeDelay and
' mobjQtacDA.QtacGetRecordset. The On Error methods relabel the error source with clsQTACBL and
' the procedure name before raising it again.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen
Imports GalneRen.Enumerations

Partial Public Class clsQTACBL

    ' NOTES:
    ' This class provides database access for
    ' TorteTec forms. Data access is provided through the Data Access
    ' Layer using Command and Recordset Objects.

    Public Function ValidateEmpPayRef(ByVal vstrPAYERef As String, _
                                   ByRef rstrDescription As String) _
                                   As Boolean

        ' Checks the Employer Pay Ref is not too long and not Blank
        On Error GoTo Err_Handler

        ' Used only by Err_Handler to label errors raised from this procedure.
        Const THIS_PROC As String = "ValidateEmpPayRef"

        ' Starts valid, and each failed check clears it and sets rstrDescription, so on a valid
        ' value rstrDescription is left exactly as the caller passed it.
        Dim blnIsValid As Boolean = True

        ' Checks run length first and stop at the first failure, so an 11-character value reports
        ' only the length message even if it also holds characters outside gstr_VALID_ALPHAS.
        If Len(vstrPAYERef) > 10 Then
            blnIsValid = False
            rstrDescription = "Employer Pay Ref is more than 10 characters"
        Else

            ' Blank is tested before the character scan, because an empty string has no characters
            ' to reject and would otherwise pass.
            If Len(vstrPAYERef) = 0 Then
                blnIsValid = False
                rstrDescription = "Employer Pay Reference can not be blank"
            Else
                ' Only reached for 1 to 10 characters.
                If HasCharsOutsideValidAlphas(vstrPAYERef) Then
                    blnIsValid = False
                    rstrDescription = "Employer Pay Reference must be Alpha Numeric "
                End If
            End If
        End If

        ValidateEmpPayRef = blnIsValid
        ' Exit Function keeps normal completion out of Err_Handler below.
        Exit Function

Err_Handler:
        With Err
            ' Only an error whose Source still equals the application title (compared
            ' case-insensitively) is relabelled, so a source set by a deeper component is kept;
            ' the error is then raised again with its original number and description.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Scans left to right and returns True at the first character whose upper-case form is not
    ''' found in gstr_VALID_ALPHAS, so lower-case input is judged by its upper-case letter; an empty
    ''' string returns False.
    ''' </summary>
    Private Function HasCharsOutsideValidAlphas(ByVal vstrValue As String) As Boolean
        Dim intPos As Integer
        For intPos = 1 To Len(vstrValue)
            ' Mid is 1-based, matching the loop running from 1 to Len.
            If InStr(gstr_VALID_ALPHAS, UCase(Mid(vstrValue, intPos, 1))) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills robjCompany from the default company of vlngFKSection, falling back to the default of
    ''' the 'none' section, and returns False with no values copied when neither lookup succeeds.
    ''' Copied values are then partly overridden, so the order of the assignments below matters.
    ''' </summary>
    Public Function PopulateCompanyFromDefaultCompany(ByRef robjCompany As clsCompany, _
                                                     ByVal vlngFKSection As Integer) As Boolean
        ' Copies the Values from the Default Company into a new Company object
        Dim lngSectionPK As Integer

        If IsDBNull(robjCompany) Then
            robjCompany = New clsCompany
        End If

        Dim objDefaultCompany As New clsDefaultCompany

        Dim blnOK As Boolean
        blnOK = False
        Try

            'First, look for the default company for release groups
            If TorteTecReturnDefaultCompany(objDefaultCompany, vlngFKSection) Then
                blnOK = True
            Else
                ' No default company was found. Have 1 attempt to return default for Section 'none'
                ReturnNoneSectionPK(lngSectionPK)

                ' lngSectionPK holds the 'none' section key from ReturnNoneSectionPK, giving this
                ' method one more lookup before it gives up.
                If TorteTecReturnDefaultCompany(objDefaultCompany, lngSectionPK) Then
                    blnOK = True
                End If

            End If

            If blnOK Then

                With objDefaultCompany

                    ' The bulk copy of DefaultCompany values comes first so the fixed settings
                    ' that follow overwrite any copied value for the same fields.
                    CopyTableObjectValues("DefaultCompany", objDefaultCompany, robjCompany)

                    ' These four values are set the same way whatever the default company holds.
                    robjCompany.Country = "UK"
                    ' Extra fields due to QGLD-607
                    robjCompany.DisableHolCreditWarning = False
                    robjCompany.HolCreditsIncStatPayments = False
                    robjCompany.RTIEnabled = True

                    Dim objFBIRegistrations As clsFBIRegistrations

                    objFBIRegistrations = New clsFBIRegistrations

                    ' SenderId and AuthenicationValue come from the first FBIRegistration row in
                    ' ascending order; if the select returns False they keep whatever the copy
                    ' gave them.
                    If TorteTecSelectEntities("FBIRegistration", TorteTecFieldSelectionEnum.qgSelectAllFields, objFBIRegistrations, Nothing, TorteTecSortOrderEnum.qgAscending) Then
                        With objFBIRegistrations.Item(1)
                            robjCompany.SenderId = .SenderId
                            robjCompany.AuthenicationValue = .AuthenicationValue
                        End With
                    End If

                    ' Set Default Company Quarterly report text according to
                    'PayDirect
                    ' this should override any default company value
                    If robjCompany.PayDirect Then
                        ' PayDirect is read after the copy, so whatever it holds at this point
                        ' picks which of the default company's two report texts is used, e.g. True
                        ' gives QuarterlyRptTextPayDirect.
                        robjCompany.QuarterlyRptText = .QuarterlyRptTextPayDirect
                    Else
                        robjCompany.QuarterlyRptText = .QuarterlyRptTextNotPD
                    End If
                    ' Only a company still marked cPortalNew is switched to cSystem; any other
                    ' status is left as copied.
                    If robjCompany.enmPortalRowStatus = RowStatus.cPortalNew Then
                        robjCompany.enmPortalRowStatus = RowStatus.cSystem
                    End If
                End With

            End If
            Return blnOK

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the first DefaultCompany row whose Section key matches. A key below 1, or a key with
    ''' no row, is replaced by the 'none' section key and tried once more. vlngFKSection is ByVal,
    ''' so the replacement never reaches the caller. Returns False, leaving robjDefaultCompany as
    ''' passed, when both lookups fail.
    ''' </summary>
    Public Function TorteTecReturnDefaultCompany(ByRef robjDefaultCompany As clsDefaultCompany, _
                                           ByVal vlngFKSection As Integer) As Boolean
        'Returns a single entity from the TorteTec System rather than a recordset

        Dim colDefaultCompanys As clsDefaultCompanys

        ' For example, 0 or -1 is replaced by the 'none' section key before the first lookup.
        If vlngFKSection < 1 Then
            ReturnNoneSectionPK(vlngFKSection)
        End If


        If IsDBNull(robjDefaultCompany) Then
            robjDefaultCompany = New clsDefaultCompany
        End If

        TorteTecReturnDefaultCompany = False
        Try
            colDefaultCompanys = New clsDefaultCompanys
            If TorteTecSelectEntityByFK("DefaultCompany", "Section", vlngFKSection, colDefaultCompanys, "") Then
                ' The collection is indexed from 1, and any further matching rows are ignored.
                robjDefaultCompany = colDefaultCompanys.Item(1)
                TorteTecReturnDefaultCompany = True
            Else
                ' The second attempt always uses the 'none' section key, whatever key was tried
                ' first.
                ReturnNoneSectionPK(vlngFKSection)
                If TorteTecSelectEntityByFK("DefaultCompany", "Section", vlngFKSection, colDefaultCompanys, "") Then
                    robjDefaultCompany = colDefaultCompanys.Item(1)
                    TorteTecReturnDefaultCompany = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Loads a company by primary key into robjCompany and returns True. When TorteTecSelectEntity
    ''' finds nothing, it returns False and robjCompany keeps the object the caller passed. Throw
    ''' rethrows any exception unchanged.
    ''' </summary>
    Public Function TorteTecReturnCompany(ByRef robjCompany As clsCompany, _
                                   ByVal vlngPKCompany As Integer) As Boolean

        'Returns a single entity from the TorteTec System rather than a recordset

        If IsDBNull(robjCompany) Then
            robjCompany = New clsCompany
        End If
        Dim claComps As clsCompanys
        TorteTecReturnCompany = False
        Try
            claComps = New clsCompanys
            If TorteTecSelectEntity("Company", vlngPKCompany, claComps) Then
                robjCompany = claComps.Item(1)
                TorteTecReturnCompany = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets only BACSListDates from the section's default company, and sets Costings to zero; every
    ''' other extension field keeps its current value. Returns False with nothing set when no
    ''' default company is found, even after the 'none' section attempt inside
    ''' TorteTecReturnDefaultCompany.
    ''' </summary>
    Public Function PopulateCompanyExtensionFromDefaultCompany(ByRef robjCompanyExtension As clsCompanyExtension, _
                                                     ByVal vlngFKSection As Integer) As Boolean
        ' Copies the Values from the Default Company into a new Company Extension object
        If IsDBNull(robjCompanyExtension) Then
            robjCompanyExtension = New clsCompanyExtension
        End If

        Dim objDefaultCompany As New clsDefaultCompany

        PopulateCompanyExtensionFromDefaultCompany = False
        Try

            If TorteTecReturnDefaultCompany(objDefaultCompany, vlngFKSection) Then
                With objDefaultCompany
                    robjCompanyExtension.BACSListDates = .BACSListDates
                    ' Costings is set to 0 whatever the default company holds.
                    robjCompanyExtension.Costings = 0
                End With
                PopulateCompanyExtensionFromDefaultCompany = True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies ten pay defaults from the company keyed by vlngFKCompany onto robjEmployee: pay
    ''' frequency, NI code, payment method, hours, holiday, salaried and rate fields. Returns False
    ''' and copies nothing when the company is not found.
    ''' </summary>
    Public Function PopulateEmployeeFromCompany(ByRef robjEmployee As clsEmployee, _
                                             ByVal vlngFKCompany As Integer) As Boolean

        'Copies the Values from Company into objEmployee
        If IsDBNull(robjEmployee) Then
            robjEmployee = New clsEmployee
        End If
        Dim objCompany As New clsCompany
        PopulateEmployeeFromCompany = False
        Try

            If TorteTecReturnCompany(objCompany, vlngFKCompany) Then
                With objCompany
                    robjEmployee.FKLUPayFrequency = .FKLUPayFrequency
                    robjEmployee.FKLUNICode = .FKLUNICode
                    robjEmployee.FKLUPaymentMethod = .FKLUPaymentMethod
                    robjEmployee.NormalHoursWorked = .NormalHoursWorked
                    robjEmployee.IrregularPayment = .IrregularPayment
                    robjEmployee.HolidayHours = .HolidayHours
                    robjEmployee.HolsAllowance = .HolsAllowance
                    robjEmployee.Salaried = .Salaried
                    robjEmployee.PayRate = .PayRate
                    robjEmployee.StdHours = .StdHours
                End With
                PopulateEmployeeFromCompany = True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A positive company key takes precedence over the section. The NI code comes from that
    ''' company; otherwise it comes from the section's default company, with the 'none' fallback;
    ''' otherwise it is 0. For example, (section 4, company 0) reads the section default, and
    ''' (section 4, company 12) never looks at the section.
    ''' </summary>
    Public Function TorteTecReturnDefaultFKLUNICode(ByVal vlngFKSection As Integer, _
                                               ByVal vlngFKCompany As Integer) As Integer

        Dim lngReturnValue As Integer

        Dim objCompany As clsCompany
        Dim objDefaultCompany As New clsDefaultCompany


        lngReturnValue = 0
        objCompany = New clsCompany

        Try
            If vlngFKCompany > 0 Then
                ' When no company matches, objCompany stays the new clsCompany created above, and
                ' its FKLUNICode is what gets returned.
                TorteTecReturnCompany(objCompany, vlngFKCompany)
                lngReturnValue = objCompany.FKLUNICode
            Else
                If TorteTecReturnDefaultCompany(objDefaultCompany, vlngFKSection) Then
                    lngReturnValue = objDefaultCompany.FKLUNICode
                End If
            End If

            TorteTecReturnDefaultFKLUNICode = lngReturnValue

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same precedence as TorteTecReturnDefaultFKLUNICode, returning the pay frequency key: from
    ''' the company when vlngFKCompany &gt; 0, else from the section default, else 0.
    ''' </summary>
    Public Function TorteTecReturnDefaultFKLUPayFrequency(ByVal vlngFKSection As Integer, _
                                               ByVal vlngFKCompany As Integer) As Integer

        Dim lngReturnValue As Integer

        Dim objCompany As clsCompany
        Dim objDefaultCompany As New clsDefaultCompany

        lngReturnValue = 0
        objCompany = New clsCompany

        Try
            If vlngFKCompany > 0 Then
                ' When no company matches, the value comes from the new clsCompany created above.
                TorteTecReturnCompany(objCompany, vlngFKCompany)
                lngReturnValue = objCompany.FKLUPayFrequency
            Else
                If TorteTecReturnDefaultCompany(objDefaultCompany, vlngFKSection) Then
                    lngReturnValue = objDefaultCompany.FKLUPayFrequency
                End If
            End If

            TorteTecReturnDefaultFKLUPayFrequency = lngReturnValue

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same precedence rules again, returning the payment method key.
    ''' </summary>
    Public Function TorteTecReturnDefaultFKLUPaymentMethod(ByVal vlngFKSection As Integer, _
                                               ByVal vlngFKCompany As Integer) As Integer

        Dim lngReturnValue As Integer

        Dim objCompany As clsCompany
        Dim objDefaultCompany As New clsDefaultCompany


        lngReturnValue = 0
        objCompany = New clsCompany

        Try
            If vlngFKCompany > 0 Then
                ' When no company matches, the value comes from the new clsCompany created above.
                TorteTecReturnCompany(objCompany, vlngFKCompany)
                lngReturnValue = objCompany.FKLUPaymentMethod
            Else
                If TorteTecReturnDefaultCompany(objDefaultCompany, vlngFKSection) Then
                    lngReturnValue = objDefaultCompany.FKLUPaymentMethod
                End If
            End If

            TorteTecReturnDefaultFKLUPaymentMethod = lngReturnValue

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ValidateTaxRefOfficeNumber(ByVal vstrOfficeNumber As String, _
                                   ByRef rstrDescription As String) _
                                   As Boolean

        ' Checks the Tax Reference Office Number must be 3 numbers and numeric and can't be 000
        On Error GoTo Err_Handler

        Const THIS_PROC As String = "ValidateTaxRefOfficeNumber"

        Dim blnIsValid As Boolean = True

        ' Checks run in order (length, then numeric, then the 000 case) and stop at the first
        ' failure. '12' fails on length, '000' passes the first two and fails the last, and '042'
        ' passes if IsNumericNet accepts it. rstrDescription is written only on failure.
        If Len(vstrOfficeNumber) <> 3 Then
            blnIsValid = False
            rstrDescription = "Tax Reference Office Number must be 3 numbers"
        Else

            If Not IsNumericNet(vstrOfficeNumber) Then
                blnIsValid = False
                rstrDescription = "Tax Reference Office Number must be numeric"
            Else
                ' Only the exact string '000' reaches this test, because the length check has
                ' already fixed the value at three characters.
                If vstrOfficeNumber = "000" Then
                    blnIsValid = False
                    rstrDescription = "Tax Reference Office Number must be between 001 and 999"
                End If
            End If
        End If

        ValidateTaxRefOfficeNumber = blnIsValid
        ' Exit Function keeps normal completion out of Err_Handler.
        Exit Function

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Runs stored procedure qrySelectCompanyModePayPeriod with the pay frequency and company key.
    ''' Returns lngLastPayWM from the first row, or 0 when the fetch fails or returns no rows.
    ''' </summary>
    Public Function TorteTecSelectCompanyModePayPeriod(ByVal vlngFKCompany As Integer, _
                                                    ByVal vstrPayFrequency As String) _
                                                    As Integer

        'Accepts a PayFrequency and a FKCompany and returns the pay period
        'of the most common Group for employees on that Company with that Pay
        'Frequency.

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectCompanyModePayPeriod"

        Dim objCommand As ADODB.Command
        Dim lngPayPeriod As Integer
        Dim rstrTorteTec As New Recordset


        ' Keyset, read-only cursor; the recordset is only read, never updated.
        With rstrTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyModePayPeriod"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Pay frequency is appended before the company key, and is passed as adVarChar with
            ' size 12.
            .Parameters.Append(.CreateParameter("strPayFrequency:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 12, vstrPayFrequency))
            .Parameters.Append(.CreateParameter("lngPKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        If mobjQtacDA.QtacGetRecordset(objCommand, rstrTorteTec, 1) Then
            ' BOF and EOF are both True only for an empty recordset.
            If rstrTorteTec.BOF And rstrTorteTec.EOF Then
                lngPayPeriod = 0
            Else
                rstrTorteTec.MoveFirst()
                ' Only the first row is read, so the procedure's own row order decides which
                ' period is returned.
                lngPayPeriod = rstrTorteTec.Fields("lngLastPayWM").Value
            End If
        Else
            lngPayPeriod = 0
        End If

        ' References are released before returning; nothing is closed explicitly here.
        objCommand = Nothing
        rstrTorteTec = Nothing

        ' Return leaves before Err_Handler, so the handler runs only after a raised error.
        Return lngPayPeriod

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Same pattern as TorteTecSelectCompanyModePayPeriod, using qrySelectCompanyModePayFreq with
    ''' the company key only. Returns strPayFrequency from the first row, or an empty string when
    ''' the fetch fails or finds nothing.
    ''' </summary>
    Public Function TorteTecSelectCompanyModePayFreq(ByVal vlngFKCompany As Integer) _
                                                                As String

        'Accepts a FKCompany and returns the most common Pay Frequency
        'for employees on that Company, even if it differs from the company

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectCompanyModePayFreq"

        Dim objCommand As ADODB.Command
        Dim rstrTorteTec As New Recordset
        Dim strPayFreq As String

        With rstrTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyModePayFreq"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngPKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        If mobjQtacDA.QtacGetRecordset(objCommand, rstrTorteTec, 1) Then
            If rstrTorteTec.BOF And rstrTorteTec.EOF Then
                strPayFreq = ""
            Else
                rstrTorteTec.MoveFirst()
                ' Only the first row counts, so the procedure's ordering decides the result.
                strPayFreq = rstrTorteTec.Fields("strPayFrequency").Value
            End If
        Else
            strPayFreq = ""
        End If

        objCommand = Nothing
        rstrTorteTec = Nothing

        Return strPayFreq

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Builds text SQL for the keys of open companies that user vlngPKUser may view (blnCompanyView
    ''' = 1), optionally filtered on strCompanyName and ordered by name. Only primary keys are
    ''' loaded, through CopyRstToCollForCompanyPrimaryKeyOnly. Returns False when the fetch fails or
    ''' the copy reports False.
    ''' </summary>
    Public Function TorteTecSelectCompanyforSearch(ByRef rcolCompanys As clsCompanys, _
                                                ByVal vlngPKUser As Integer, _
                                                Optional ByVal vlngSearchField As TorteTecSearchField = TorteTecSearchField.qgSearchFieldNone, _
                                                Optional ByVal vlngSearchComparison As TorteTecSearchComparison = TorteTecSearchComparison.qgSearchComparisonNone, _
                                                Optional ByVal vstrSearchValue As String = "") As Boolean

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectCompanyforSearch"

        Dim lngLengthOfTrim As Integer
        Dim blnOpen As Boolean

        Dim objCommand As ADODB.Command
        Dim objRstTorteTec As Recordset

        Dim strClause As String
        Dim strSQL As String
        Dim strWhereClause As String

        strWhereClause = ""

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
        End With

        strClause = "strCompanyName"

        ' vlngPKUser is an Integer and is concatenated straight into the SQL text.
        strSQL = "SELECT " _
                    & "lngPKCompany " _
                    & " FROM tblCompany INNER JOIN tblUserCompany ON tblCompany.lngPKCompany = tblUserCompany.lngFKCompany" _
                    & " WHERE tblUserCompany.lngFKUser=" & vlngPKUser _
                    & " AND tblUserCompany.blnCompanyView = 1"

        ' Single quotes are doubled so the value stays inside its SQL string literal, e.g. O'Brien
        ' becomes 'O''Brien'.
        If vstrSearchValue.Contains("'") Then
            vstrSearchValue = vstrSearchValue.Replace("'", "''")
        End If

        ' qgSearchComparisonNone, or any comparison without a Case below, leaves strWhereClause
        ' empty, so only the user, view and closed conditions apply.
        If vlngSearchComparison <> TorteTecSearchComparison.qgSearchComparisonNone Then
            Select Case vlngSearchComparison
                Case TorteTecSearchComparison.qgEqualTo
                    strWhereClause = strClause & " = '" & vstrSearchValue & "'"
                Case TorteTecSearchComparison.qgStartsWith
                    strWhereClause = strClause & " LIKE '" & vstrSearchValue & "%'"
                Case TorteTecSearchComparison.qgContains
                    strWhereClause = strClause & " LIKE '%" & vstrSearchValue & "%'"
                Case TorteTecSearchComparison.qgEndsWith
                    ' Ends-with compares the right-hand characters, e.g. 'Ltd' gives
                    ' RIGHT(strCompanyName,3)='Ltd'; the length is taken from the value with its
                    ' outer spaces trimmed.
                    lngLengthOfTrim = Len(Trim(vstrSearchValue))
                    strWhereClause = "RIGHT(" & strClause & "," & CStr(lngLengthOfTrim) & ")='" & vstrSearchValue & "'"
            End Select
        End If
        ' Closed companies are always excluded; the optional filter is then added with AND.
        strSQL = strSQL & " and tblCompany.blnClosed = 0 "
        If strWhereClause <> "" Then
            strSQL = strSQL & " and " & strWhereClause
        End If
        strSQL = strSQL & " ORDER BY strCompanyName ASC"

        objCommand.CommandText = strSQL

        objRstTorteTec = New Recordset
        blnOpen = mobjQtacDA.QtacGetRecordset(objCommand, objRstTorteTec, 1)
        If blnOpen Then
            ' The copy runs only after a successful fetch, and its result becomes the return
            ' value.
            blnOpen = CopyRstToCollForCompanyPrimaryKeyOnly(objRstTorteTec, rcolCompanys)
        End If

        objCommand = Nothing
        objRstTorteTec = Nothing

        Return blnOpen

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Same search as TorteTecSelectCompanyforSearch, but on strClientNumber, and it loads whole
    ''' company rows rather than keys only.
    ''' </summary>
    Public Function TorteTecSelectCompanyforClientCodeSearch(ByRef rcolCompanys As clsCompanys, _
                                                ByVal vlngPKUser As Integer, _
                                                Optional ByVal vlngSearchField As TorteTecSearchField = TorteTecSearchField.qgSearchFieldNone, _
                                                Optional ByVal vlngSearchComparison As TorteTecSearchComparison = TorteTecSearchComparison.qgSearchComparisonNone, _
                                                Optional ByVal vstrSearchValue As String = "") As Boolean

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectCompanyforClientCodeSearch"

        Dim lngLengthOfTrim As Integer
        Dim blnOpen As Boolean

        Dim objCommand As ADODB.Command
        Dim objRstTorteTec As Recordset

        Dim strClause As String
        Dim strOrderBy As String
        Dim strSQL As String
        Dim strTrim As String
        Dim strWhereClause As String

        strWhereClause = ""
        strOrderBy = ""
        strTrim = ""

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
        End With

        strClause = "strClientNumber"

        ' Unlike the name search, this selects every column and filters only on lngFKUser, with no
        ' blnCompanyView condition.
        strSQL = "SELECT * FROM tblCompany INNER JOIN tblUserCompany ON tblCompany.lngPKCompany = tblUserCompany.lngFKCompany WHERE tblUserCompany.lngFKUser=" & vlngPKUser

        ' The Nothing check lets a Nothing value skip quote doubling; concatenating Nothing then
        ' yields an empty string, e.g. qgEqualTo gives strClientNumber = ''.
        If vstrSearchValue IsNot Nothing AndAlso vstrSearchValue.Contains("'") Then
            vstrSearchValue = vstrSearchValue.Replace("'", "''")
        End If

        If vlngSearchComparison <> TorteTecSearchComparison.qgSearchComparisonNone Then
            Select Case vlngSearchComparison
                Case TorteTecSearchComparison.qgEqualTo
                    strWhereClause = strClause & " = '" & vstrSearchValue & "'"
                Case TorteTecSearchComparison.qgStartsWith
                    strWhereClause = strClause & " LIKE '" & vstrSearchValue & "%'"
                Case TorteTecSearchComparison.qgContains
                    strWhereClause = strClause & " LIKE '%" & vstrSearchValue & "%'"
                Case TorteTecSearchComparison.qgEndsWith
                    ' For example, '0042' gives RIGHT(strClientNumber,4)='0042'.
                    lngLengthOfTrim = Len(Trim(vstrSearchValue))
                    strWhereClause = "RIGHT(" & strClause & "," & CStr(lngLengthOfTrim) & ")='" & vstrSearchValue & "'"
            End Select
        End If

        ' Closed companies are always excluded, as in the name search.
        strSQL = strSQL & " and tblCompany.blnClosed = 0 "
        If strWhereClause <> "" Then
            strSQL = strSQL & " and " & strWhereClause
        End If
        strSQL = strSQL & " ORDER BY strClientNumber ASC"

        objCommand.CommandText = strSQL


        objRstTorteTec = New Recordset
        blnOpen = mobjQtacDA.QtacGetRecordset(objCommand, objRstTorteTec, 1)
        If blnOpen Then
            ' Whole company rows are loaded here through CopyRstToCollForCompany, not just keys.
            blnOpen = CopyRstToCollForCompany(objRstTorteTec, rcolCompanys)
        End If

        objCommand = Nothing
        objRstTorteTec = Nothing

        Return blnOpen

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Counts distinct lngTaxWM values in tblLastYearPay that equal vlngPayPeriod by walking the
    ''' recordset. Because the filter fixes that value, the result is 1 when any last-year pay row
    ''' has that period and 0 otherwise, including when the fetch fails.
    ''' </summary>
    Public Function TorteTecSelectLastYearWeekCount(ByVal vlngPayPeriod As Integer) As Integer

        Dim lngCount As Integer

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectLastYearWeekCount"

        Dim blnOK As Boolean
        Dim objCommand As New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        Dim rstrTortetec As Recordset
        Dim strSQL As String

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
        End With

        strSQL = "SELECT DISTINCT tblLastYearPay.lngTaxWM FROM tblLastYearPay "
        strSQL = strSQL & " WHERE tblLastYearPay.lngTaxWM = " & vlngPayPeriod

        objCommand.CommandText = strSQL

        rstrTortetec = New Recordset

        ' Read-only lock, since the rows are only counted.
        rstrTortetec.LockType = LockTypeEnum.adLockReadOnly

        blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstrTortetec, 1)

        objCommand = Nothing

        ' AndAlso stops EOF and BOF from being read when the fetch returned False.
        If blnOK AndAlso Not (rstrTortetec.EOF And rstrTortetec.BOF) Then
            rstrTortetec.MoveFirst()
            Do Until rstrTortetec.EOF
                lngCount = lngCount + 1
                rstrTortetec.MoveNext()
            Loop
        Else
            lngCount = 0
        End If

        rstrTortetec = Nothing

        Return lngCount

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Counts distinct companies in section vlngCurrentSection that have an employee on pay
    ''' frequency vlngFKLUPayFrequency with a tblPay row for tax period vlngPayWM, matching the QPay
    ''' mode and last pay status. The count is the number of rows walked, not a SQL COUNT.
    ''' </summary>
    Public Function TorteTecSelectCompanyCount(ByVal vblnQPayMode As Boolean, _
                                            ByVal vlngPayWM As Integer, _
                                            ByVal vlngFKLUPayFrequency As Integer, _
                                            ByVal vblnClosed As Boolean, _
                                            ByVal vlngCurrentSection As Integer
                                            ) As Integer


        Dim lngCount As Integer

        On Error GoTo Err_Handler

        Const THIS_PROC As String = "TorteTecSelectCompanyCount"

        Dim blnOK As Boolean
        Dim objCommand As New ADODB.Command
        objCommand.CommandTimeout = TimeDelay

        Dim rstrTortetec As Recordset
        Dim strSQL As String
        Dim strOperator As String

        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
        End With


        ' vblnClosed True keeps employees whose lngLastPayStatus is not 3, and False keeps those
        ' equal to 3; status 0 matches in both cases through the OR below. For example, statuses
        ' 0, 2 and 3 with vblnClosed False keep the employees at 0 and 3.
        If vblnClosed Then
            strOperator = " <> " & 3
        Else
            strOperator = " = " & 3
        End If

        ' DISTINCT on lngPKCompany means a company with several matching employees or pay rows is
        ' counted once.
        strSQL = "SELECT DISTINCT tblCompany.lngPKCompany" _
                 & " FROM (tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany)" _
                            & " INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee " _
                 & " WHERE tblEmployee.lngFKLUPayFrequency= " & vlngFKLUPayFrequency _
                 & " AND tblPay.lngTaxWM= " & vlngPayWM _
                 & " AND (tblEmployee.lngLastPayStatus " & strOperator _
                 & " or tblEmployee.lngLastPayStatus = 0 ) " _
                 & " AND tblCompany.lngFKSection = " _
                 & vlngCurrentSection

        ' blnQPayMode is compared as 1 or 0, so the mode must match exactly.
        If vblnQPayMode Then
            strSQL = strSQL & " AND tblEmployee.blnQPayMode = 1"
        Else
            strSQL = strSQL & " AND tblEmployee.blnQPayMode = 0"
        End If

        objCommand.CommandText = strSQL

        rstrTortetec = New Recordset

        blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstrTortetec, 1)

        objCommand = Nothing

        ' An empty recordset, with BOF and EOF both True, gives a count of 0.
        If Not (rstrTortetec.EOF And rstrTortetec.BOF) Then
            rstrTortetec.MoveFirst()
            Do Until rstrTortetec.EOF
                lngCount = lngCount + 1
                rstrTortetec.MoveNext()
            Loop
        Else
            lngCount = 0
        End If

        rstrTortetec = Nothing

        ' Return leaves before Err_Handler, so the handler runs only after a raised error.
        Return lngCount

Err_Handler:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & THIS_PROC
            End If

            .Raise(.Number, .Source, .Description)
        End With

    End Function


End Class
