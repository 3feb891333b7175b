' Supports the company import by turning source values into the keys and rows the payroll store
' needs. It converts a date into a day count from a fixed base date, inserts payroll groups, sets
' blank NI band amounts to zero and writes auto-enrolment history rows from an employee's
' enrolment and opt-out dates. Most of the Identify routines scan a 1-based lookup collection for
' a matching description or code and return its primary key. When nothing matches they fall back
' to a section or company default from gobjCYRITO, or to the collection's first item.
' IdentifyLUPayFrequencyRecord also updates the shared gobjGlobalData pay frequency fields, so
' later code that reads them depends on it having run. Each error handler re-raises the original
' error number and description, replacing the source with the routine's name when the source is
' the application's own.
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.FileIO


Imports CYRITO.LogFileControl
Imports CYRITO.clsQTACBL


Partial Module modProcessing

    ''' <summary>
    ''' Returns the number of days between the base date and MyDate, taken from the difference of
    ''' their OLE Automation date values. The difference is passed through FormatString with a "000"
    ''' pattern and converted back to Integer on return. MyDate is passed ByRef but is only read.
    ''' </summary>
    Public Function CDate2Julian(ByRef MyDate As Date) As Integer
        On Error GoTo CDate2Julian_error

        Dim pdtmBaseDate As Date 'The day one year before the beginning of (Julian) century.
        ' The date is built from its year, month and day, so it does not depend on the current
        ' culture.
        pdtmBaseDate = New Date(1951, 12, 31)
        ' Worked example: 1 Jan 1952 gives 1, and 31 Dec 1952 gives 366 because 1952 is a leap
        ' year. A time of day on MyDate adds a fractional part to the difference.
        CDate2Julian = FormatString(CStr(MyDate.ToOADate - pdtmBaseDate.ToOADate), "000")

        Exit Function

CDate2Julian_error:

        ' Only an error whose source is "Company Import" (in any case) is renamed to this routine.
        ' Any other source passes through unchanged, so the innermost named routine is kept.
        With Err
            If UCase(.Source) = UCase("Company Import") Then
                .Source = "modProcessing.CDate2Julian"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function


    ''' <summary>
    ''' Builds one typed payroll group row for the company and hands it to
    ''' clsPayrollGroup.InsertRow. On failure it returns False and sets rstrErrorMsg to the first
    ''' business-layer message, or to a fixed text when no message came back. Exceptions are caught
    ''' and returned the same way, as False plus the exception text, so callers never see a throw
    ''' from here. On success rstrErrorMsg is left as it was.
    ''' </summary>
    Public Function InsertNewPayrollGroup(ByVal vlngPKCompany As Integer,
                                          ByVal vstrPayrollGroup As String,
                                          ByVal vintPKJustInserted As Integer,
                                          ByRef rstrErrorMsg As String) As Boolean

        Dim objNewPayrollGroupRow As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim dstPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable()
        Dim pobjPayrollGroup As VALRAVAN.clsPayrollGroup = New VALRAVAN.clsPayrollGroup()
        Dim pcolBLLMessages As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)
        Dim plngPKJustInserted As Integer

        InsertNewPayrollGroup = False
        Try
            ' NewRow gives a row shaped by the table's schema without adding it to the table.
            ' InsertRow receives the row directly, so the local table only serves as a row
            ' factory.
            objNewPayrollGroupRow = dstPayrollGroup.NewRow()

            With objNewPayrollGroupRow
                .lngFKCompany = vlngPKCompany
                ' Every group inserted here starts with portal status 0.
                .lngenmPortalStatus = 0
                .strPayrollGroupName = vstrPayrollGroup
                If pobjPayrollGroup.InsertRow(objNewPayrollGroupRow,
                                        plngPKJustInserted, pcolBLLMessages) = False Then
                    InsertNewPayrollGroup = False
                    ' Only the first business-layer message is reported, even when InsertRow
                    ' returned several.
                    If pcolBLLMessages.Count > 0 Then
                        rstrErrorMsg = pcolBLLMessages(0).MessageDescription
                    Else
                        rstrErrorMsg = "The payroll group could not be inserted."
                    End If
                    Exit Function
                End If
            End With
            InsertNewPayrollGroup = True

        Catch ex As Exception
            InsertNewPayrollGroup = False
            rstrErrorMsg = ex.Message
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Replaces each empty NI band field with zero so that later numeric handling does not meet
    ''' blank text. Fields already holding a value are left alone.
    ''' </summary>
    Public Sub CleanseNIBands(ByRef robjSourceEmployeeBFNI As clsSourceEmpBFNI)

        ' Any exception is swallowed by the empty Catch. Fields after the failing check then keep
        ' their original values, and the caller is not told.
        Try

            If robjSourceEmployeeBFNI.NIEarnings = "" Then
                robjSourceEmployeeBFNI.NIEarnings = 0
            End If
            If robjSourceEmployeeBFNI.UpToLELEarnings = "" Then
                robjSourceEmployeeBFNI.UpToLELEarnings = 0
            End If
            If robjSourceEmployeeBFNI.LEL2PT = "" Then
                robjSourceEmployeeBFNI.LEL2PT = 0
            End If
            If robjSourceEmployeeBFNI.LEL2ST = "" Then
                robjSourceEmployeeBFNI.LEL2ST = 0
            End If
            If robjSourceEmployeeBFNI.ST2UEL = "" Then
                robjSourceEmployeeBFNI.ST2UEL = 0
            End If
            If robjSourceEmployeeBFNI.AboveUEL = "" Then
                robjSourceEmployeeBFNI.AboveUEL = 0
            End If

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Writes up to three auto-enrolment history rows for one employee, one each for opt-in,
    ''' contractual enrolment and opt-out. It returns the result of the last insert it attempted. It
    ''' returns False when the company row is not found or when no date qualifies.
    ''' </summary>
    Private Function InsertAEHistoryfromEmployee(ByVal vlngFKEmployee As Integer,
                                                 ByVal vlngFKLUPayFrequency As Integer,
                                                 ByVal vlngPKCompany As Integer,
                                                 ByVal vobjSourceEmployee As clsSourceEmployee,
                                                 ByRef rblnOptedOut As Boolean) As Boolean

        ' One history object is reused for every insert, so each qualifying block overwrites all
        ' the fields it needs before inserting.
        Dim pobjNewAutoEnrolHistoryRow As CYRITO.clsAutoEnrolHistory = New CYRITO.clsAutoEnrolHistory()
        Dim pcolAutoEnrolHistorys As CYRITO.clsAutoEnrolHistorys = New CYRITO.clsAutoEnrolHistorys()
        Dim pobjPay As VALRAVAN.clsPay = New VALRAVAN.clsPay()
        Dim pobjCompany As VALRAVAN.clsCompany = New VALRAVAN.clsCompany()
        Dim pblnHasRetailSchemes As Boolean = False
        Dim pblnSomethingToWrite As Boolean

        On Error GoTo InsertAEHistoryfromEmployee_error

        Dim pdstCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim pobjCompanyRow As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        pdstCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim plngInsertedFKPay As Long
        ' Rows(0) is read only after GetCompanyRow reports success, on the assumption that success
        ' means at least one row.
        If pobjCompany.GetCompanyRow(vlngPKCompany, pdstCompany) Then
            pobjCompanyRow = CType(pdstCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
            pblnHasRetailSchemes = pobjCompanyRow.blnAllowTalmevikToAssessWorkers

            With pobjNewAutoEnrolHistoryRow
                ' A date is used only when IsDate accepts it and it is strictly later than the
                ' default-checking sentinel date, so unset default dates write nothing.
                If IsDate(vobjSourceEmployee.OptInEnrolment) Then
                    ' Opt-in and contractual rows need an active pension, and the opt-out row
                    ' needs an inactive one. One call can therefore write opt-in and contractual
                    ' rows together, but never either of them with an opt-out row.
                    If (vobjSourceEmployee.OptInEnrolment > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (vobjSourceEmployee.ActiveAEPension = True) Then
                        pblnSomethingToWrite = True
                        .AutoEnrolType = GalneRen.Generic.Constants.clsAutoEnrolHistory.enmAutoEnrolType.enm_OPTIN
                        ' TypeDate and PertinentDate both take the source date itself.
                        .TypeDate = vobjSourceEmployee.OptInEnrolment
                        .PertinentDate = vobjSourceEmployee.OptInEnrolment
                        .FKEmployee = vlngFKEmployee
                        .FKpay = -1
                        .Created = Now()
                        .Modified = Now()
                        ' The function result is overwritten by each later insert. If the opt-in
                        ' insert fails but the contractual insert succeeds, the caller sees True.
                        InsertAEHistoryfromEmployee = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", pobjNewAutoEnrolHistoryRow, plngInsertedFKPay)
                    End If
                End If

                If IsDate(vobjSourceEmployee.ContractualEnrolment) Then
                    If (vobjSourceEmployee.ContractualEnrolment > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (vobjSourceEmployee.ActiveAEPension = True) Then
                        pblnSomethingToWrite = True
                        .AutoEnrolType = GalneRen.Generic.Constants.clsAutoEnrolHistory.enmAutoEnrolType.enm_CONTRACTUAL
                        .TypeDate = vobjSourceEmployee.ContractualEnrolment
                        .PertinentDate = vobjSourceEmployee.ContractualEnrolment
                        .FKEmployee = vlngFKEmployee
                        .FKpay = -1
                        .Created = Now()
                        .Modified = Now()
                        InsertAEHistoryfromEmployee = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", pobjNewAutoEnrolHistoryRow, plngInsertedFKPay)
                    End If
                End If

                ' This block is reached independently of the two above and needs ActiveAEPension
                ' to be False.
                If IsDate(vobjSourceEmployee.JobholderOptOut) Then
                    If (vobjSourceEmployee.JobholderOptOut > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And (vobjSourceEmployee.ActiveAEPension = False) Then
                        pblnSomethingToWrite = True
                        .AutoEnrolType = GalneRen.Generic.Constants.clsAutoEnrolHistory.enmAutoEnrolType.enm_OPTOUT
                        .TypeDate = vobjSourceEmployee.JobholderOptOut
                        .PertinentDate = vobjSourceEmployee.JobholderOptOut
                        .FKEmployee = vlngFKEmployee
                        .FKpay = -1
                        .Created = Now()
                        .Modified = Now()
                        InsertAEHistoryfromEmployee = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", pobjNewAutoEnrolHistoryRow, plngInsertedFKPay)
                    End If
                End If
            End With
        End If
        pobjNewAutoEnrolHistoryRow = Nothing

        Exit Function

InsertAEHistoryfromEmployee_error:

        ' The source is renamed only when it is "Company Import", which matches CDate2Julian's
        ' handler.
        With Err
            If UCase(.Source) = UCase("Company Import") Then
                .Source = "modProcessing.InsertAEHistoryfromBF"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function


    ''' <summary>
    ''' Finds a company's addition or deduction whose ShortDesc equals the trimmed description.
    ''' Additions are searched first, and deductions are fetched and searched only when no addition
    ''' matches. It returns True with the key on a match, otherwise False with the key left at -1.
    ''' </summary>
    Public Function IdentifyAdditionDeduction(ByVal vlngPKCompany As Integer,
                                              ByVal vstrShortDescription As String,
                                              ByRef rlngPKAdditionDeduction As Integer) As Boolean

        On Error GoTo IdentifyAdditionDeduction_error
        ' -1 is the "not found" key that callers receive when nothing matches.
        rlngPKAdditionDeduction = -1

'************************************************************************************************
'NOT FOUND A NAME-SAKED Addition/Deduction in the SQL Table tblAdditionDeductions' - Not found?
'************************************************************************************************
        Dim plngCounter As Integer
        Dim pcolAdditionDeductions As CYRITO.clsAdditionDeductions
        Dim pcolDeductions As CYRITO.clsAdditionDeductions
        Dim pobjAddDed As CYRITO.clsAdditionDeduction
        Dim pblnFlagIt As Boolean
        Dim pstrCheckThis As String

        pstrCheckThis = Trim(vstrShortDescription) 'Make sure

        'Look for it in Additions first
        pcolAdditionDeductions = New CYRITO.clsAdditionDeductions
        ' Additions are fetched even for a blank description. In that case no scan runs and the
        ' function returns this fetch's result, while the key stays -1.
        pblnFlagIt = gobjCYRITO.TorteTecSelectAdditionsForCompany(vlngPKCompany, pcolAdditionDeductions)
        If pstrCheckThis <> "" Then
            ' The flag is reset so that a successful fetch is not mistaken for a match.
            pblnFlagIt = False
            With pcolAdditionDeductions
                ' The collection is indexed from 1, and the first equal ShortDesc wins.
                For plngCounter = 1 To .Count
                    pobjAddDed = pcolAdditionDeductions(plngCounter)
                    If pobjAddDed.ShortDesc = pstrCheckThis Then
                        rlngPKAdditionDeduction = pobjAddDed.PKAdditionDeduction
                        pblnFlagIt = True
                        Exit For
                    End If
                    pobjAddDed = Nothing
                Next plngCounter
            End With
            If pblnFlagIt = False Then
                'Look for it in Deductions now
                pcolDeductions = New CYRITO.clsAdditionDeductions
                pblnFlagIt = gobjCYRITO.TorteTecSelectDeductionsForCompany(vlngPKCompany, pcolDeductions)
                ' The deductions fetch result is discarded, and only a match sets the flag again.
                pblnFlagIt = False
                With pcolDeductions
                    For plngCounter = 1 To .Count
                        pobjAddDed = pcolDeductions(plngCounter)
                        If pobjAddDed.ShortDesc = pstrCheckThis Then
                            rlngPKAdditionDeduction = pobjAddDed.PKAdditionDeduction
                            pblnFlagIt = True
                            Exit For
                        End If
                        pobjAddDed = Nothing
                    Next plngCounter
                End With
            End If
        Else
            'An "Additions/Deductions" Header on the Blank Line
        End If

        ' True here always means a match was found by ShortDesc. The one exception is the
        ' blank-description path described above.
        IdentifyAdditionDeduction = pblnFlagIt

        Exit Function

IdentifyAdditionDeduction_error:

        With Err
            ' Unlike the handlers above, this one renames errors whose source is the application
            ' title.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyAdditionDeduction"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function

    ''' <summary>
    ''' Looks up a general ledger by GL code in a collection the caller has already loaded, so it
    ''' makes no fetch of its own unless the fallback is needed. It returns True only for a direct
    ''' code match.
    ''' </summary>
    Public Function IdentifyGeneralLedgerRecord(ByVal vlngPKCompany As Integer,
                                                ByVal vstrUdtGLCode As String,
                                                ByVal vcolGeneralLedgers As CYRITO.clsGeneralLedgers,
                                                ByRef rlngPKGeneralLedger As Integer) As Boolean

        On Error GoTo IdentifyGeneralLedgerRecord_error
        rlngPKGeneralLedger = -1

        Dim plngCounter As Integer
        Dim pblnFlagIt As Boolean
        Dim pstrCheckThis As String
        Dim pobjGeneralLedger As CYRITO.clsGeneralLedger

        ' Only the source code is trimmed; GLCode values in the collection are compared as stored.
        pstrCheckThis = Trim(vstrUdtGLCode) 'Make sure

        If pstrCheckThis <> "" Then
            With vcolGeneralLedgers
                For plngCounter = 1 To .Count
                    pobjGeneralLedger = vcolGeneralLedgers(plngCounter)
                    If pobjGeneralLedger.GLCode = pstrCheckThis Then
                        rlngPKGeneralLedger = pobjGeneralLedger.PKGeneralLedger
                        pblnFlagIt = True
                        Exit For
                    End If
                    pobjGeneralLedger = Nothing
                Next plngCounter
            End With
        Else
        End If

        ' With a blank or unmatched code, the company's fallback "GeneralLedger" key is requested.
        ' The function still returns False, so a caller can hold a usable key together with a
        ' False result. The call's own return value is ignored.
        If rlngPKGeneralLedger = -1 Then
            Call gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", vlngPKCompany, rlngPKGeneralLedger)
        End If

        IdentifyGeneralLedgerRecord = pblnFlagIt

        Exit Function

IdentifyGeneralLedgerRecord_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyGeneralLedgerRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function

    ''' <summary>
    ''' Translates a numeric BACS file format into its description text and returns the key of the
    ''' lookup entry with that exact description. When none matches, it returns the first entry's
    ''' key and False.
    ''' </summary>
    Public Function IdentifyLUBACSFileFormatRecord(ByVal vlngBACSFileFormat As Integer,
                                                   ByVal vcolLUBACSFileFormats As CYRITO.clsLUBACSFileFormats,
                                                   ByRef rlngPKLUBACSFileFormat As Integer
                                                   ) As Boolean

        Dim plngCounter As Integer
        Dim pblnFlagIt As Boolean
        Dim pstrBACSFileFormat As String = ""
        Dim pobjLUBACSFileFormat As CYRITO.clsLUBACSFileFormat

        On Error GoTo IdentifyLUBACSFileFormatRecord_error
        rlngPKLUBACSFileFormat = -1

        ' Example: 3 becomes "Web BACS". A number outside 0 to 4 leaves the text empty, so it
        ' matches only an entry with an empty description.
        Select Case vlngBACSFileFormat
            Case 0
                pstrBACSFileFormat = "(None)"
            Case 1
                pstrBACSFileFormat = "Standard Format"
            Case 2
                pstrBACSFileFormat = "Barclays Business Master Format"
            Case 3
                pstrBACSFileFormat = "Web BACS"
            Case 4
                pstrBACSFileFormat = "BACS Genie"
        End Select

        For plngCounter = 1 To vcolLUBACSFileFormats.Count
            pobjLUBACSFileFormat = vcolLUBACSFileFormats(plngCounter)
            If pobjLUBACSFileFormat.BACSFileFormat = pstrBACSFileFormat Then
                rlngPKLUBACSFileFormat = pobjLUBACSFileFormat.PKLUBACSFileFormat
                pblnFlagIt = True
                Exit For
            End If
            pobjLUBACSFileFormat = Nothing
        Next plngCounter

        ' The fallback reads item 1 and so needs at least one entry in the collection.
        If rlngPKLUBACSFileFormat = -1 Then
            rlngPKLUBACSFileFormat = vcolLUBACSFileFormats(1).PKLUBACSFileFormat
            pblnFlagIt = False
        End If

        IdentifyLUBACSFileFormatRecord = pblnFlagIt

        Exit Function

IdentifyLUBACSFileFormatRecord_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyLUBACSFileFormatRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With

    End Function

    ''' <summary>
    ''' Resolves a source NI code to a lookup key by matching it against the first character of each
    ''' stored NICode. If that fails, it uses the section/company default, and then the collection's
    ''' first entry. Only that last fallback returns False.
    ''' </summary>
    Public Function IdentifyLUNICodeRecord(ByVal vstrUdtNICode As String,
                                           ByVal vcolLUNICodes As CYRITO.clsLUNICodes,
                                           ByVal vlngFKSection As Integer,
                                           ByVal vlngFKCompany As Integer,
                                           ByRef rlngPKLUNICode As Integer) As Boolean
        '*** We assume its TRUE by default
        Dim pblnFlagIt As Boolean = True

        On Error GoTo IdentifyLUNICodeRecord_error
        rlngPKLUNICode = -1
        Dim plngCounter As Integer
        Dim pstrCheckThis As String
        Dim pobjLUNICode As CYRITO.clsLUNICode

        ' Trimming lets a code such as " A " match.
        pstrCheckThis = Trim(vstrUdtNICode) 'Make sure

        With vcolLUNICodes
            For plngCounter = 1 To .Count
                pobjLUNICode = vcolLUNICodes(plngCounter)
                ' Only one character of the stored code is compared. A source code of two or more
                ' characters therefore never matches and always falls through to the defaults.
                If Left(pobjLUNICode.NICode, 1) = pstrCheckThis Then
                    rlngPKLUNICode = pobjLUNICode.PKLUNICode
                    Exit For
                End If
                pobjLUNICode = Nothing
            Next plngCounter
        End With

        ' The test is <= 0 rather than = -1, so a zero key from the scan is also replaced by the
        ' default.
        If rlngPKLUNICode <= 0 Then
            rlngPKLUNICode = gobjCYRITO.TorteTecReturnDefaultFKLUNICode(vlngFKSection, vlngFKCompany)
        End If

        ' This path reads item 1 and so needs at least one entry in the collection.
        If rlngPKLUNICode <= 0 Then
            '*** This would only happen if the TorteTec cleardown hasn't been run.
            rlngPKLUNICode = vcolLUNICodes(1).PKLUNICode
            pblnFlagIt = False
        End If

        IdentifyLUNICodeRecord = pblnFlagIt

        Exit Function

IdentifyLUNICodeRecord_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyLUNICodeRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function

    ''' <summary>
    ''' Normalises a source pay frequency, given as a one-letter code or a full name, to one
    ''' description. It sets the matching enum in gobjGlobalData.PayFrequency and finds the lookup
    ''' key by description. A key found for the description is also stored in
    ''' gobjGlobalData.PKPayFrequency. Otherwise it falls back to the section/company default and
    ''' then to Monthly.
    ''' </summary>
    Public Function IdentifyLUPayFrequencyRecord(ByVal vstrSourcePayFrequency As String,
                                                 ByVal vcolLUPayFrequencys As CYRITO.clsLUPayFrequencys,
                                                 ByVal vlngFKSection As Integer,
                                                 ByVal vlngFKCompany As Integer,
                                                 ByRef rlngPKLUPayFrequency As Integer) As Boolean

        Dim pblnFlagIt As Boolean
        Dim pstrPayFrequency As String = ""
        Dim pobjLUPayFrequency As VALRAVAN.clsLUPayFrequency = New VALRAVAN.clsLUPayFrequency()
        pblnFlagIt = True

        On Error GoTo IdentifyLUPayFrequencyRecord_error
        rlngPKLUPayFrequency = -1

        'The source system can have many different way of indicating  workers frequency of pay
        Select Case vstrSourcePayFrequency
            ' Example: "M" and "Monthly" both give "Monthly". An unlisted value leaves the
            ' description empty and leaves gobjGlobalData.PayFrequency as an earlier call set it.
            Case "M", "Monthly"
                pstrPayFrequency = "Monthly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
            Case "W", "Weekly"
                pstrPayFrequency = "Weekly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
            Case "2", "2-weekly"
                pstrPayFrequency = "2-weekly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
            Case "4", "4-weekly"
                pstrPayFrequency = "4-weekly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
            Case "Q", "Quarterly"
                pstrPayFrequency = "Quarterly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly
            Case "H", "Half-Yearly"
                pstrPayFrequency = "Half-Yearly"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
            Case "A", "Annual"
                pstrPayFrequency = "Annual"
                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually
        End Select

        If pobjLUPayFrequency.GetPayFrequencyPKFromDescription(pstrPayFrequency, rlngPKLUPayFrequency) Then
            gobjGlobalData.PKPayFrequency = rlngPKLUPayFrequency
        End If

        ' A key that comes from this default is returned but is not copied into
        ' gobjGlobalData.PKPayFrequency.
        If rlngPKLUPayFrequency <= 0 Then
            rlngPKLUPayFrequency = gobjCYRITO.TorteTecReturnDefaultFKLUPayFrequency(vlngFKSection, vlngFKCompany)
        End If

        If rlngPKLUPayFrequency <= 0 Then
            ' Only this Monthly fallback sets the result to False, and only when the Monthly
            ' lookup succeeds.
            If pobjLUPayFrequency.GetPayFrequencyPKFromDescription("Monthly", rlngPKLUPayFrequency) Then
                gobjGlobalData.PKPayFrequency = rlngPKLUPayFrequency
                pblnFlagIt = False
            End If
        End If

        IdentifyLUPayFrequencyRecord = pblnFlagIt

        Exit Function

IdentifyLUPayFrequencyRecord_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyLUPayFrequencyRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With
    End Function

    ''' <summary>
    ''' Matches the issuing body name without regard to case, because both sides go through UCase.
    ''' When nothing matches, it returns the collection's first entry with False.
    ''' </summary>
    Public Function IdentifyLUAEOIssuingBodyRecord(ByVal vstrAEOIssuingBody As String,
                                                   ByVal vcolLUAEOIssuingBodys As CYRITO.clsLUAEOIssuingBodys,
                                                   ByRef rlngPKLUAEOIssuingBody As Integer) As Boolean

        Dim plngCounter As Integer
        Dim pblnFlagIt As Boolean
        Dim pobjLUAEOIssuingBody As CYRITO.clsLUAEOIssuingBody

        On Error GoTo IdentifyLUAEOIssuingBodyRecord_error

        rlngPKLUAEOIssuingBody = -1


        With vcolLUAEOIssuingBodys
            For plngCounter = 1 To .Count
                pobjLUAEOIssuingBody = vcolLUAEOIssuingBodys(plngCounter)
                If UCase(pobjLUAEOIssuingBody.AEOIssuingBody) = UCase(vstrAEOIssuingBody) Then
                    rlngPKLUAEOIssuingBody = pobjLUAEOIssuingBody.PKLUAEOIssuingBody
                    pblnFlagIt = True
                    Exit For
                End If
                pobjLUAEOIssuingBody = Nothing
            Next plngCounter
        End With

        ' The fallback reads item 1 and so needs at least one entry, such as a collection filled
        ' by SelectLUAEOIssuingBodyRecords.
        If rlngPKLUAEOIssuingBody = -1 Then
            rlngPKLUAEOIssuingBody = vcolLUAEOIssuingBodys(1).PKLUAEOIssuingBody
            pblnFlagIt = False
        End If

        IdentifyLUAEOIssuingBodyRecord = pblnFlagIt

        Exit Function

IdentifyLUAEOIssuingBodyRecord_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyLUAEOIssuingBodyRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With


    End Function

    ''' <summary>
    ''' Fills the caller's collection with every "LUAEOIssuingBody" entity, all fields, in ascending
    ''' sort order. This is the collection type that IdentifyLUAEOIssuingBodyRecord scans, and the
    ''' function returns the fetch's success flag.
    ''' </summary>
    Public Function SelectLUAEOIssuingBodyRecords(ByRef rcolLUAEOIssuingBodys As CYRITO.clsLUAEOIssuingBodys) As Boolean
        On Error GoTo SelectLUAEOIssuingBodyRecords_error

        SelectLUAEOIssuingBodyRecords = gobjCYRITO.TorteTecSelectEntities("LUAEOIssuingBody", TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUAEOIssuingBodys, Nothing, TorteTecSortOrderEnum.qgAscending)

        Exit Function

SelectLUAEOIssuingBodyRecords_error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.SelectLUAEOIssuingBodyRecords"
            End If
            .Raise(Err.Number, .Source, Err.Description, , )
        End With


    End Function
End Module
