' Supports a company import with a PAYE tax check, a random string builder, a
' pay-period-to-postponement-index mapping, find-or-insert routines for AE groups and payment
' sources, payroll group inserts and a company check. The AE group and payment source routines
' follow one pattern: load every record for the company by foreign key through gobjCYRITO, scan
' the names, and insert only when the name is absent. The Process routines hand back the found or
' new key through a ByRef argument and reload the caller's collection, so repeated calls over the
' same collection see rows added earlier. The On Error handlers re-raise with a module-qualified
' source, while the payroll group routines rethrow .NET exceptions from their Try blocks.
Imports CYRITO
Imports QPAYE1819

Partial Module modProcessing

    ''' <summary>
    ''' Fills a PAYEX object with the tax code, frequency, P45 gross pay and period, calls Tax, and
    ''' returns the TaxTP result through rdblCalculatedTax. It returns True unless PAYErr reports an
    ''' error, in which case the tax is set to 0 and it returns False.
    ''' </summary>
    Public Function P45Check(ByRef rdblCalculatedTax As Double, ByVal vblnUsePreBudgetTaxRates As Boolean, ByVal vstrTaxCode As String, ByVal vstrPayFreq As String, ByVal vdblP45GrossPay As Double, ByVal vlngPayWM As Long, ByVal vlngPKCompany As Long) As Boolean
        Dim objPAYE As QPAYE1819.PAYEX
        Dim lngPayDate As Integer
        Dim objCompanyMonths As clsCompanyMonths
        Dim objCompanyWeeks As clsCompanyWeeks

        P45Check = True

        objPAYE = New QPAYE1819.PAYEX

        With objPAYE
            .PIN = "YOUR-PAYE-PIN"
            ' TaxYear is the calendar year in which the tax year starts, not the year in which it
            ' ends.
            .TaxYear = CShort(Year(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart))
            .TaxCode = vstrTaxCode
            .PayFreq = vstrPayFreq
            .BasicPay = CDec(vdblP45GrossPay)
            .TaxWM = CShort(vlngPayWM)
            If vblnUsePreBudgetTaxRates Then
                ' In the day numbering built below, 6 April of the tax year's start year is day 1.
                ' So pre-budget rates amount to paying on the first day of the tax year.
                .PayDate = 1
            Else
                Select Case vstrPayFreq
                    Case "Monthly"
                        objCompanyMonths = New clsCompanyMonths
                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(vlngPKCompany), objCompanyMonths) Then
                            ' The period's pay date is turned into a day number counted from 6
                            ' April, with 6 April as day 1. For example, a pay date of 6 May gives
                            ' an OADate difference of 30, plus 1, which is 31. The period is
                            ' looked up by TaxWM, which was set from vlngPayWM above.
                            lngPayDate = CInt(objCompanyMonths.Item(.TaxWM).PayDate.ToOADate - New Date(Year(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart), 4, 6).ToOADate + 1)
                        End If
                    Case "Weekly"
                        objCompanyWeeks = New clsCompanyWeeks
                        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(vlngPKCompany), objCompanyWeeks) Then
                            lngPayDate = CInt(objCompanyWeeks.Item(.TaxWM).PayDate.ToOADate - New Date(Year(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart), 4, 6).ToOADate + 1)
                        End If
                End Select
                ' If the frequency is neither "Monthly" nor "Weekly", or the company lookup
                ' returns False, lngPayDate keeps its default of 0.
                .PayDate = CShort(lngPayDate)
            End If

            .Tax()

            ' On any PAYEX error the caller gets zero tax and False, so a False return means the
            ' tax figure cannot be used.
            If .PAYErr <> QPAYE1819.PAYEX.Errors.NONE Then
                rdblCalculatedTax = 0
                P45Check = False
            Else
                rdblCalculatedTax = CDbl(.TaxTP)
            End If
        End With

        objPAYE = Nothing
    End Function

    ''' <summary>
    ''' Builds the string one character at a time, each chosen by Random.Next over the whole
    ''' character array, so every position is drawn independently. Characters may repeat.
    ''' </summary>
    Public Function GenerateRandomString(ByVal vintStringLength As Integer, ByVal vblnUpper As Boolean) As String
        Dim objRandomNumberGenerator As System.Random
        Dim intMinimumValue As Integer
        Dim strLetters As String
        Dim chrlettersArray As Char()
        Dim strReturn As String
        Dim intStringLength As Integer

        intStringLength = vintStringLength

        objRandomNumberGenerator = New Random()

        intMinimumValue = 0
        ''Set all possible characters in our random string
        strLetters = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLOMNOPQRSTUVWXYZ0123456789"

        ''Convert the string above to a character array
        chrlettersArray = strLetters.ToCharArray()

        ''Empty variable for storing the results
        strReturn = String.Empty

        ' When vintStringLength is 0 or negative the loop does not run and the result is an empty
        ' string.
        For i As Integer = intMinimumValue To intStringLength - 1
            ''Get the next character of the string
            strReturn &= chrlettersArray(objRandomNumberGenerator.Next(chrlettersArray.Length))
        Next

        ' With vblnUpper set, the whole result is upper-cased, so lower-case letters and their
        ' upper-case forms come out the same.
        Return CStr(IIf(vblnUpper, strReturn.ToUpper(), strReturn))
    End Function

    ''' <summary>
    ''' Maps a postponement period to a zero-based index that depends on the pay frequency. Any
    ''' value with no matching branch, and any unknown frequency, leaves the Long default of 0.
    ''' </summary>
    Public Function ConvertPayPeriodToPostponementIndex(ByVal vlngPostponement As Long, ByVal vstrPayFrequency As String) As Long
        On Error GoTo ErrHandler

        Select Case vstrPayFrequency
            Case "Weekly"
                ' Weekly periods are one-based, so period 5 gives index 4.
                ConvertPayPeriodToPostponementIndex = vlngPostponement - 1
            Case "2-weekly"
                Select Case vlngPostponement
                    ' Only the even periods 2 to 12 are mapped, each to the period minus 2. For
                    ' example, 6 gives 4. Odd values and values outside 2 to 12 fall through to 0,
                    ' the same result as period 2.
                    Case 2 To 12
                        Select Case vlngPostponement
                            Case 2
                                ConvertPayPeriodToPostponementIndex = 0
                            Case 4
                                ConvertPayPeriodToPostponementIndex = 2
                            Case 6
                                ConvertPayPeriodToPostponementIndex = 4
                            Case 8
                                ConvertPayPeriodToPostponementIndex = 6
                            Case 10
                                ConvertPayPeriodToPostponementIndex = 8
                            Case 12
                                ConvertPayPeriodToPostponementIndex = 10
                        End Select
                End Select
            Case "4-weekly"
                Select Case vlngPostponement
                    ' Only 4, 8 and 12 are mapped, to 0, 4 and 8. Any other value returns 0.
                    Case 4 To 12
                        Select Case vlngPostponement
                            Case 4
                                ConvertPayPeriodToPostponementIndex = 0
                            Case 8
                                ConvertPayPeriodToPostponementIndex = 4
                            Case 12
                                ConvertPayPeriodToPostponementIndex = 8
                        End Select
                End Select
            ' Monthly works like weekly: period 1 gives 0 and period 12 gives 11.
            Case "Monthly"
                ConvertPayPeriodToPostponementIndex = vlngPostponement - 1
        End Select

        Exit Function

ErrHandler:
        With Err
            ' The source is rewritten only when it matches "Company Import" regardless of case.
            ' The original error number and description are then raised again.
            If UCase$(.Source) = UCase$("Company Import") Then
                .Source = "modProcessing.ConvertPayPeriodToPostponementIndex"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Makes sure the company has an AE group named "(None)". If one already exists, the result is
    ''' that of the load. Otherwise it is the result of the insert.
    ''' </summary>
    Public Function AddNoneRecordForAEGroup(ByVal vlngTargetPKCompany As Long) As Boolean
        Dim objAEGroup As New clsAEGroup
        Dim objAEGroups As New clsAEGroups
        Dim blnFound As Boolean
        Dim lngPKAEGroup As Long

        On Error GoTo ErrHandler

        objAEGroups = New clsAEGroups
        With gobjCYRITO
            AddNoneRecordForAEGroup = .TorteTecSelectEntityByFK("AEGroup", "Company", CInt(vlngTargetPKCompany), objAEGroups, "")
        End With

        ' The scan runs over whatever the load left in the collection, even when the load returned
        ' False. It does not stop at the first match.
        For Each objAEGroup In objAEGroups.CollectionObj
            If objAEGroup.AEGroup = "(None)" Then
                blnFound = True
            End If
        Next

        If Not blnFound Then
            objAEGroup = New clsAEGroup
            objAEGroup.AEGroup = "(None)"
            objAEGroup.FKCompany = vlngTargetPKCompany

            ' InsertAEGroupRecord fills lngPKAEGroup, but this routine does not use the new key.
            AddNoneRecordForAEGroup = InsertAEGroupRecord(objAEGroup, lngPKAEGroup)
        End If

        objAEGroup = Nothing
        Exit Function

ErrHandler:
        With Err
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "modProcessing.AddNoneRecordForAEGroup"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Works like AddNoneRecordForAEGroup, but for payment sources. The result is the load's
    ''' outcome when "(None)" exists, or the insert's outcome otherwise.
    ''' </summary>
    Public Function AddNoneRecordForPaymentSource(ByVal vlngTargetPKCompany As Long) As Boolean
        Dim objPaymentSource As New clsPaymentSource
        Dim objPaymentSources As New clsPaymentSources
        Dim blnFound As Boolean
        Dim lngPKPaymentSource As Long

        On Error GoTo ErrHandler

        objPaymentSources = New clsPaymentSources
        With gobjCYRITO
            AddNoneRecordForPaymentSource = .TorteTecSelectEntityByFK("PaymentSource", "Company", CInt(vlngTargetPKCompany), objPaymentSources, "")
        End With

        For Each objPaymentSource In objPaymentSources.CollectionObj
            If objPaymentSource.PaymentSource = "(None)" Then
                blnFound = True
            End If
        Next

        If Not blnFound Then
            objPaymentSource = New clsPaymentSource
            objPaymentSource.PaymentSource = "(None)"
            objPaymentSource.FKCompany = vlngTargetPKCompany

            AddNoneRecordForPaymentSource = InsertPaymentSourceRecord(objPaymentSource, lngPKPaymentSource)
        End If

        objPaymentSource = Nothing
        Exit Function

ErrHandler:
        With Err
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "modProcessing.AddNoneRecordForPaymentSource"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Resolves an AE group name to its key for the target company and inserts the group when the
    ''' name is not in rcolTargetAEGroups. The key comes back in rlngPKAEGroup. The caller's
    ''' collection is only a cache of the company's groups, and this routine keeps it current.
    ''' </summary>
    Public Function ProcessAEGroup(ByVal vstrAEGroup As String, ByVal vlngTargetPKCompany As Long, ByRef rcolTargetAEGroups As clsAEGroups, ByRef rlngPKAEGroup As Long) As Boolean
        Dim objAEGroup As New clsAEGroup
        Dim lngPKAEGroup As Long
        Dim blnFound As Boolean
        Dim blnOK As Boolean

        blnFound = False

        On Error GoTo ErrHandler

        ' -1 is the key the caller sees when the insert fails.
        rlngPKAEGroup = -1

        If rcolTargetAEGroups.Count > 0 Then
            With rcolTargetAEGroups
                ' The loop does not exit on a match, so if names repeat, the last matching group's
                ' key wins.
                For Each objAEGroup In .CollectionObj
                    If objAEGroup.AEGroup = vstrAEGroup Then
                        rlngPKAEGroup = objAEGroup.PKAEGroup
                        blnFound = True
                    End If
                Next
            End With
        End If

        If Not blnFound Then
            objAEGroup = New clsAEGroup
            objAEGroup.AEGroup = vstrAEGroup
            objAEGroup.FKCompany = vlngTargetPKCompany
            blnOK = InsertAEGroupRecord(objAEGroup, lngPKAEGroup)
            ' On a failed insert the routine returns False straight away. rlngPKAEGroup stays -1
            ' and the caller's collection is not reloaded.
            If Not blnOK Then
                ProcessAEGroup = False
                GoTo CleanUp
            End If
            rlngPKAEGroup = lngPKAEGroup
        End If

        ' The caller's collection is replaced by a fresh load, so a newly inserted group is
        ' found on the next call. A failed insert returns False; otherwise the return value
        ' reflects this reload.
        rcolTargetAEGroups = New clsAEGroups
        blnOK = gobjCYRITO.TorteTecSelectEntityByFK("AEGroup", "Company", CInt(vlngTargetPKCompany), rcolTargetAEGroups, "")

        ProcessAEGroup = blnOK

CleanUp:
        objAEGroup = Nothing
        Exit Function

ErrHandler:
        With Err
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "modProcessing.ProcessAEGroups"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Same find-or-insert flow as ProcessAEGroup, for payment sources. The key comes back in
    ''' rlngPKPaymentSource, which stays -1 if the insert fails.
    ''' </summary>
    Public Function ProcessPaymentSource(ByVal vstrPaymentSource As String, ByVal vlngTargetPKCompany As Long, ByRef rcolTargetPaymentSources As clsPaymentSources, ByRef rlngPKPaymentSource As Long) As Boolean
        Dim objPaymentSource As New clsPaymentSource
        Dim lngPKPaymentSource As Long
        Dim blnFound As Boolean
        Dim blnOK As Boolean

        blnFound = False

        On Error GoTo ErrHandler

        rlngPKPaymentSource = -1

        If rcolTargetPaymentSources.Count > 0 Then
            With rcolTargetPaymentSources
                For Each objPaymentSource In .CollectionObj
                    If objPaymentSource.PaymentSource = vstrPaymentSource Then
                        rlngPKPaymentSource = objPaymentSource.PKPaymentSource
                        blnFound = True
                    End If
                Next
            End With
        End If

        If Not blnFound Then
            objPaymentSource = New clsPaymentSource
            objPaymentSource.PaymentSource = vstrPaymentSource
            objPaymentSource.FKCompany = vlngTargetPKCompany
            blnOK = InsertPaymentSourceRecord(objPaymentSource, lngPKPaymentSource)
            If Not blnOK Then
                ProcessPaymentSource = False
                GoTo CleanUp
            End If
            rlngPKPaymentSource = lngPKPaymentSource
        End If

        ' The caller's collection is replaced by a fresh load, so a newly inserted source is
        ' found on the next call. A failed insert returns False; otherwise the return value
        ' reflects this reload.
        rcolTargetPaymentSources = New clsPaymentSources
        blnOK = gobjCYRITO.TorteTecSelectEntityByFK("PaymentSource", "Company", CInt(vlngTargetPKCompany), rcolTargetPaymentSources, "")

        ProcessPaymentSource = blnOK

CleanUp:
        objPaymentSource = Nothing
        Exit Function

ErrHandler:
        With Err
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "modProcessing.ProcessPaymentSources"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

#Region "Processing"
    ''' <summary>
    ''' Saves one payroll group row for each name in the one-based collection, except "(None)". Each
    ''' row gets a new row from the same table, with portal status 0 and a zero W key, under the
    ''' given company.
    ''' </summary>
    Private Function ProcessPayrollGroup(ByVal vlngPKCompany As Integer, ByVal colPayrollGroup As Collection) As Boolean
        Dim objDataTable As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim objDataRow As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim objPayrollGroup As VALRAVAN.clsPayrollGroup
        Dim intPKPayrollGroup As Integer
        Dim lngIndex As Integer
        Dim blnOK As Boolean
        Dim arrBLLMsgs As List(Of VALRAVAN.clsBLLMessage)

        objDataTable = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        objPayrollGroup = New VALRAVAN.clsPayrollGroup
        arrBLLMsgs = New List(Of VALRAVAN.clsBLLMessage)
        blnOK = True

        Try
            For lngIndex = 1 To colPayrollGroup.Count
                ' The AND-ed save below uses And rather than AndAlso, so SaveRow still runs for
                ' every later group after a failure, and only the combined result turns False.
                If colPayrollGroup(lngIndex) <> "(None)" Then
                    objDataRow = CType(objDataTable.NewRow, IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
                    With objDataRow
                        .lngenmPortalStatus = 0
                        .lngFKCompany = vlngPKCompany
                        .lngWPKPayrollGroup = 0
                        .strPayrollGroupName = CStr(colPayrollGroup(lngIndex))
                    End With
                    ' blnOK stays False once any save fails, so the result reflects every
                    ' group saved.
                    blnOK = objPayrollGroup.SaveRow(objDataRow, intPKPayrollGroup, arrBLLMsgs) And blnOK
                End If
            Next

        Catch ex As Exception

            ' A bare Throw passes the exception to the caller with its original stack trace, so
            ' the routine does not report failure through its return value.
            Throw

        End Try

        Return blnOK

    End Function

    ''' <summary>
    ''' Saves a "(None)" payroll group row for the company without first checking whether one
    ''' exists. Calling it twice saves two such rows, whatever SaveRow then does with them. The
    ''' company key arrives as Object and is converted with CInt.
    ''' </summary>
    Public Function InsertNonePayrollGroup(ByVal vlngPKCompany As Object) As Boolean

        Dim objDataTable As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim objDataRow As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim intPKPayrollGroup As Integer
        Dim objPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim arrBLLMsgs As New List(Of VALRAVAN.clsBLLMessage)
        Dim blnOK As Boolean

        blnOK = True
        Try
            objDataRow = CType(objDataTable.NewRow, IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
            With objDataRow
                .lngenmPortalStatus = 0
                .strPayrollGroupName = "(None)"
                .lngFKCompany = CInt(vlngPKCompany)
                .lngWPKPayrollGroup = 0
            End With
            ' The result is SaveRow's own. The key it writes to intPKPayrollGroup and any messages
            ' in arrBLLMsgs are not passed back.
            blnOK = objPayrollGroup.SaveRow(objDataRow, intPKPayrollGroup, arrBLLMsgs)
            objDataTable.Dispose()
        Catch ex As Exception
            Throw
        End Try

        Return blnOK
    End Function

    ''' <summary>
    ''' Checks the company name and then its postcode, and writes the reason for a rejection to the
    ''' log file.
    ''' </summary>
    Private Function ValidateCompany(ByVal objCompany As CYRITO.clsCompany) As Boolean

        ValidateCompany = True

        If IsDBNull(objCompany) Then
            WriteToFile("Company object is null", False, "")
            ValidateCompany = False
            Exit Function
        End If
        ' A DBNull name is logged and rejected without changing gobjGlobalData.CompanyCount.
        If IsDBNull(objCompany.CompanyName) Then
            WriteToFile("Company Name is null", False, "")
            ValidateCompany = False
            Exit Function
        End If
        ' A company whose postcode is DBNull passes validation at once, before the
        ' postcode check.
        If IsDBNull(objCompany.Postcode) Then
            Exit Function
        End If
        ValidateCompany = True
        If Not gobjCYRITO.ValidatePostcode(objCompany.Postcode) Then
            'check Postcode
            ValidateCompany = False
            ' Only a postcode failure lowers CompanyCount, which keeps the import's company count
            ' in step with the companies actually accepted.
            gobjGlobalData.CompanyCount -= 1
            WriteToFile("Company Not Imported. Postcode is in an invalid format - " & objCompany.CompanyName & " , " & objCompany.Postcode, False, "")
            Exit Function
        End If

    End Function

#End Region

End Module
