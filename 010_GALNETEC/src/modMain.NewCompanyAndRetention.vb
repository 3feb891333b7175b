' Switches the payroll screens to a chosen company and provides company-scoped lookups that read
' and write the shared gobjGlobalData state through the gobjCYRITO data layer. SetNewCompany
' stores the selected company in gobjGlobalData.CurrentCompany before anything else. The user
' link, pay frequency, costings, umbrella flag and MAMUT connection it sets up all read that
' stored company, so it must be assigned first. The other routines assume a current company is
' already set: they fetch pay-period dates, prepare department, division and location filters
' before an employee delete, and detect or create the retention addition and deduction. GetSQL
' stands apart and extracts the SELECT body of a stored procedure's text.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module modMain

   Public Function SetNewCompany(ByVal vstrCompanyName As String, Optional ByVal vblnSetToCurrentCompany As Boolean = False) As Boolean
      Dim llngPKCompany As Integer
      Dim lcolCompanies As CYRITO.clsCompanys
      Dim lcolEmployeesForCompany As CYRITO.clsEmployeesForCompanys
      Dim lcolUserCompanys As CYRITO.clsUserCompanys
      Dim lclsCompany As CYRITO.clsCompany
      Dim lobjDataItem As DataItem
      Dim ldstCompanyExtensions As DataSet = New DataSet
      Dim lfrmMain As frmMain
      Dim lfrmMDI As frmMDI

      ' Errors go to the handler at the end. It shows them to the user instead of raising them, so
      ' callers never see a failure from this routine.
      On Error GoTo SetNewCompanyVbErr
      With Application.OpenForms
         lfrmMain = CType(.Item("frmMain"), frmMain)
         lfrmMDI = CType(.Item("frmMDI"), frmMDI)
      End With
      With lfrmMain
         ' With nothing picked in the combo, or when the caller asks for it, the company already
         ' in gobjGlobalData is reloaded. Otherwise the picked DataItem's ID is used. Or evaluates
         ' both sides.
         If .cboCompany.SelectedIndex = -1 Or vblnSetToCurrentCompany Then
            llngPKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
         Else
            lobjDataItem = CType(.cboCompany.Items(.cboCompany.SelectedIndex), DataItem)
            llngPKCompany = lobjDataItem.ID
         End If

         lcolCompanies = New CYRITO.clsCompanys
         ' If the company cannot be fetched, CurrentCompany keeps its previous value, and every
         ' later step in this routine works on that company. The collection is read from index 1.
         If gobjCYRITO.TorteTecSelectEntity("Company", llngPKCompany, lcolCompanies) Then
            lclsCompany = New CYRITO.clsCompany
            lclsCompany = CType(lcolCompanies.Item(1), CYRITO.clsCompany)
            gobjGlobalData.CurrentCompany = lclsCompany
            lclsCompany = Nothing
         End If
         frmMDI.CreateMenu()
         Dim lclsUserCompany As CYRITO.clsUserCompany
         lcolUserCompanys = New CYRITO.clsUserCompanys
         ' If no user-company row links the current user to this company, CurrentUserCompany keeps
         ' its old value and EnableMenu is not called.
         If gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(CInt(gobjGlobalData.CurrentUser.PKUser), CInt(llngPKCompany), lcolUserCompanys) Then
            lclsUserCompany = CType(lcolUserCompanys.Item(1), CYRITO.clsUserCompany)
            gobjGlobalData.CurrentUserCompany = lclsUserCompany
            frmMDI.EnableMenu()
         End If
         gobjGlobalData.PayFrequency = ReturnCompanyPayFrequency(CInt(gobjGlobalData.CurrentCompany.PKCompany))
         With lfrmMDI
            .cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboPayFrequency, CInt(gobjGlobalData.PayFrequency))
            ' A PKCompany of -1 marks no real company, so both calculation combos fall back to
            ' their first entry instead of being looked up by item data.
            If gobjGlobalData.CurrentCompany.PKCompany = -1 Then
               .cboNICalc.SelectedIndex = 0
               .cboCalcType.SelectedIndex = 0
            Else
               .cboNICalc.SelectedIndex = GetListIndexFromItemDataCbo(.cboNICalc, CInt(gobjGlobalData.CurrentCompany.NICMethod))
               .cboCalcType.SelectedIndex = GetListIndexFromItemDataCbo(.cboCalcType, CInt(gobjGlobalData.CurrentCompany.CalculationType))
            End If
         End With

         ' The tree gets the trimmed name, but the window caption below uses the name as passed.
         .PopulateTreeView(vstrCompanyName.Trim)

         ' The client number is shown only when it is non-empty and client codes are enabled in
         ' the configuration. Otherwise the name is shown, in the combo for bureau or specialist
         ' users and in the text box for everyone else.
         If Len(gobjGlobalData.CurrentCompany.ClientNumber) > 0 And gobjGlobalData.CurrentConfiguration.ClientCodeSet Then
            .txtCompany.Text = gobjGlobalData.CurrentCompany.ClientNumber
         Else
            If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
               .cboCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
               ' Lets the combo handle its text change before the routine continues.
               Application.DoEvents()
            Else
               .txtCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
            End If
         End If

         If Not gobjGlobalData.CurrentUser.QPayMode Then
            .Reset_Renamed()
         End If
         .Text = "Payroll Processing - " & vstrCompanyName
         ' FromOle reads the value as BGR. &HFF gives red, marking unaccepted pay periods in QPay
         ' mode. &H80C0FF gives a light orange for a parallel run. Any other case restores the
         ' normal window colour.
         If Not gobjGlobalData.CurrentCompany.PayPeriodsAccepted And gobjGlobalData.CurrentUser.QPayMode Then
            .cboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
         Else
            If gobjGlobalData.CurrentCompany.ParallelRun Then
               .cboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(&H80C0FF)
            Else
               .cboCompany.BackColor = System.Drawing.SystemColors.Window
            End If
         End If

         ' Refreshes gobjGlobalData.Costing from this company's extension record. See SetCostings.
         SetCostings(CInt(gobjGlobalData.CurrentCompany.PKCompany))

         lcolEmployeesForCompany = New CYRITO.clsEmployeesForCompanys
         If gobjCYRITO.TorteTecSelectEmployeesForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), _
                                                          True, lcolEmployeesForCompany, 0, _
                                                          CType(2, CYRITO.clsQTACBL.TorteTecSortEmployeeField), True, _
                                                          CType(-1, CYRITO.clsQTACBL.TorteTecSearchField), _
                                                          CType(-1, CYRITO.clsQTACBL.TorteTecSearchComparison), "", _
                                                          CType(0, CYRITO.clsQTACBL.qgDisplayLevelsEnum), -1, _
                                                          CType(0, CYRITO.clsQTACBL.qgDisplayLevelsEnum), -1, _
                                                          CType(0, CYRITO.clsQTACBL.qgDisplayLevelsEnum), -1, _
                                                          CType(0, CYRITO.clsQTACBL.qgDisplayLevelsEnum), 0, _
                                                          CType(0, CYRITO.clsQTACBL.enmEmployeeTypeSelection)) Then
         End If

         ' The flag is also reset to False for every other calculation type, so it never carries
         ' over from the previously selected company.
         If gobjGlobalData.CurrentCompany.CalculationType = 2 Then 'cmUmbrella Then
            gobjGlobalData.CurrentConfiguration.UmbrellaCompany = True
         Else
            gobjGlobalData.CurrentConfiguration.UmbrellaCompany = False
         End If

         ' A MAMUT link is made only for companies with a positive MAMUT database ID. The GBA COM
         ' object is created late-bound and stored globally before the connection is attempted.
         If gobjGlobalData.CurrentCompany.MAMUTCompanyDatabaseID > 0 Then
            gobjGlobalData.MamutGBA = CreateObject("GBAAPI.GBA")
            'Open the MAMUT Database and  get the recordset
            If ConnectToMAMUTDatabase(gobjGlobalData.CurrentConfiguration.MAMUTServerName, gobjGlobalData.CurrentConfiguration.MAMUTInstanceName, CInt(gobjGlobalData.CurrentConfiguration.MAMUTSystemDatabaseID), CInt(gobjGlobalData.CurrentCompany.MAMUTCompanyDatabaseID), gobjGlobalData.MamutGBA) Then
            End If
         End If

         ' Runs last, after CurrentCompany and the related globals have been set.
         SetReEnrolmentDate()

      End With
      Exit Function

SetNewCompanyVbErr:
      With Err()
         ' Only errors whose source is GALNETEC, compared case-insensitively, are renamed to this
         ' routine, so errors from other components keep their own source.
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.SetNewCompany"
         End If
         DisplayErrorMessage(Err())
      End With
   End Function

   Public Function SetCostings(ByVal vlngPKCompany As Integer) As Boolean
      On Error GoTo SetCostingsVbErr
      Dim CompExts As New CYRITO.clsCompanyExtensions
      ' Reads the company's extension rows by the Company foreign key. The first row's Costings
      ' value becomes the global costing mode. If nothing is found, costing is switched off with
      ' qgCostingNone rather than left at the previous company's value.
      If gobjCYRITO.TorteTecSelectEntityByFK("CompanyExtension", "Company", vlngPKCompany, CompExts, "") Then
         gobjGlobalData.Costing = CType(CompExts(1).Costings, qgCosting)
      Else
         gobjGlobalData.Costing = qgCosting.qgCostingNone
      End If
      Exit Function

SetCostingsVbErr:
      With Err()
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.SetCostings"
         End If
         DisplayErrorMessage(Err())
      End With
   End Function

   ''' <summary>
   ''' sp_helptext returns an object's definition one text row at a time in a Text column. This
   ''' routine keeps everything from the first SELECT onward, which makes it usable only against SQL
   ''' Server.
   ''' </summary>
   Function GetSQL(ByVal vstrQueryName As String, ByRef rcnn As ADODB.Connection, Optional ByVal vlngProcedureType As qgProcedureTypeEnum = qgProcedureTypeEnum.qgProcedureTypeStoredProcedure) As String
      Dim lrstStoredProc As Recordset
      Dim lintPosition As Integer
      Dim blnFlag As Boolean
      Dim strSQL As String
      Dim lcmmGetSQL As ADODB.Command = New ADODB.Command
      Dim lstrDatabaseName As String = ""
      Dim lstrDatabasePath As String = ""
      Dim lstrDataSource As String = ""

      On Error GoTo GetSQLVbErr

      GetDatabaseName(lstrDatabaseName)
      GetDatabasePath(lstrDatabasePath)
      GetDataSource(lstrDataSource)

      blnFlag = False
      strSQL = ""
      lrstStoredProc = New ADODB.Recordset

      ' Single quotes in the name are doubled so that it stays inside the quoted literal passed to
      ' sp_helptext.
      If gobjCYRITO.TorteTecSelectRecordset("exec sp_helptext '" & Replace(vstrQueryName, "'", "''") & "'", lrstStoredProc, CommandTypeEnum.adCmdText) Then
         If Not (lrstStoredProc.BOF And lrstStoredProc.EOF) Then
            lrstStoredProc.MoveFirst()
            While Not lrstStoredProc.EOF
               ' A row starting with GO ends the scan, so batches after the first are ignored.
               If Left(lrstStoredProc.Fields("Text").Value, 2) = "GO" Then Exit While
               lintPosition = 0
               ' Rows containing "NOT in (SELECT" are never treated as a SELECT start, so a
               ' subquery in a filter does not cut the text. Other rows prefer "SELECT qry" and
               ' fall back to any "SELECT ".
               If InStr(1, lrstStoredProc.Fields("Text").Value, "NOT in (SELECT") = 0 Then
                  lintPosition = InStr(1, lrstStoredProc.Fields("Text").Value, "SELECT qry")
                  If lintPosition = 0 Then lintPosition = InStr(1, lrstStoredProc.Fields("Text").Value, "SELECT ")
               End If
               ' Once a SELECT has been found, each later row is appended. Rows that contain their
               ' own SELECT are appended only from that position, so any text before it on the row
               ' is dropped.
               If lintPosition > 0 Then
                  blnFlag = True
                  strSQL = strSQL & Mid(lrstStoredProc.Fields("Text").Value, lintPosition)
               Else
                  If blnFlag Then strSQL = strSQL & lrstStoredProc.Fields("Text").Value
               End If
               lrstStoredProc.MoveNext()
            End While
         End If
      End If

      ' Rows are joined with the line breaks they carry, so each break becomes a space and
      ' semicolons are removed. For example, rows "CREATE PROC p AS", "SELECT a, b" and "FROM t;"
      ' ending in CR LF give "SELECT a, b" followed by two spaces and "FROM t".
      strSQL = Trim(strSQL)
      strSQL = Replace(strSQL, vbLf, " ")
      strSQL = Replace(strSQL, vbCr, " ")
      strSQL = Replace(strSQL, ";", "")

      Return strSQL

' Unlike the other handlers, this one matches the source against the assembly name,
' case-sensitively, before raising again to the caller.
GetSQLVbErr:
      With Err()
         If .Source = My.Application.Info.AssemblyName Then .Source = "modMain.GetSQL"
         .Raise(Err.Number, .Source, Err.Description)
      End With

   End Function

   ''' <summary>
   ''' Despite the prefixes, both ByRef arguments are Dates. They receive the end and start dates of
   ''' the period whose number equals vlngPayPeriod for the current company.
   ''' </summary>
   Public Function RetrieveLeaveStartDate(ByRef rstrLastPayDate As Date, ByVal vlngPayPeriod As Integer, ByVal vstrPayFrequency As String, ByRef rstrFirstPayDate As Date) As Boolean
      Dim lcolWeeks As CYRITO.clsCompanyWeeks
      Dim lclsWeek As CYRITO.clsCompanyWeek
      Dim lcolTwoWeeks As CYRITO.clsCompanyTwoWeeks
      Dim lclsTwoWeek As CYRITO.clsCompanyTwoWeek
      Dim lcolFourWeeks As CYRITO.clsCompanyFourWeeks
      Dim lclsFourWeek As CYRITO.clsCompanyFourWeek
      Dim lcolMonths As CYRITO.clsCompanyMonths
      Dim lclsMonth As CYRITO.clsCompanyMonth

      On Error GoTo RetrieveLeaveStartDateVbErr
      ' True is set up front and is still returned when no period matches, in which case both
      ' dates keep the values the caller passed in.
      RetrieveLeaveStartDate = True
      ' The frequency is matched by exact string. Any value other than these three, "Monthly" or
      ' otherwise, reads the monthly calendar.
      Select Case vstrPayFrequency
         Case "Weekly"
            lcolWeeks = New CYRITO.clsCompanyWeeks
            If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lcolWeeks) Then
               ' Stops at the first period with the requested number, so later duplicates are
               ' ignored.
               For Each lclsWeek In lcolWeeks.CollectionObj
                  If lclsWeek.WeekNumber = vlngPayPeriod Then
                     rstrLastPayDate = lclsWeek.WeekEndDate
                     rstrFirstPayDate = lclsWeek.WeekStartDate
                     Exit For
                  End If
               Next lclsWeek
            End If
         Case "2-weekly"
            lcolTwoWeeks = New CYRITO.clsCompanyTwoWeeks
            If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lcolTwoWeeks) Then
               For Each lclsTwoWeek In lcolTwoWeeks.CollectionObj
                  If lclsTwoWeek.WeekNumber = vlngPayPeriod Then
                     rstrLastPayDate = lclsTwoWeek.WeekEndDate
                     rstrFirstPayDate = lclsTwoWeek.WeekStartDate
                     Exit For
                  End If
               Next lclsTwoWeek
            End If
         Case "4-weekly"
            lcolFourWeeks = New CYRITO.clsCompanyFourWeeks
            If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lcolFourWeeks) Then
               For Each lclsFourWeek In lcolFourWeeks.CollectionObj
                  If lclsFourWeek.WeekNumber = vlngPayPeriod Then
                     rstrLastPayDate = lclsFourWeek.WeekEndDate
                     rstrFirstPayDate = lclsFourWeek.WeekStartDate
                     Exit For
                  End If
               Next lclsFourWeek
            End If
         Case Else
            lcolMonths = New CYRITO.clsCompanyMonths
            If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lcolMonths) Then
               For Each lclsMonth In lcolMonths.CollectionObj
                  If lclsMonth.MonthNumber = vlngPayPeriod Then
                     rstrLastPayDate = lclsMonth.MonthEndDate
                     rstrFirstPayDate = lclsMonth.MonthStartDate
                     Exit For
                  End If
               Next lclsMonth
            End If
      End Select
      Exit Function

RetrieveLeaveStartDateVbErr:
      With Err()
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.RetrieveLeaveStartDate"
         End If
         .Raise(Err.Number, .Source, Err.Description)
      End With
   End Function

   ''' <summary>
   ''' Prepares the three filter levels used after an employee is deleted. Each level is cleared
   ''' when the employee's key equals the index the Identify routine reports for an empty name, and
   ''' filters on the employee's own key otherwise.
   ''' </summary>
   Public Function PrepForDeleteEmp() As Boolean
      Dim vlngDepartmentIndex As Integer
      Dim vlngDivisionIndex As Integer
      Dim vlngLocationIndex As Integer
      Dim vblnRecordFound As Boolean
      Dim vcolLocations As New CYRITO.clsLocations
      Dim vcolDivisions As New CYRITO.clsDivisions
      Dim vcolDepartments As New CYRITO.clsDepartments

      On Error GoTo PrepForDeleteEmpVbErr
      ' Sets the global flag that marks a delete in progress before the filters are worked out.
      gobjGlobalData.DeletedEmp = True
      SelectDepartmentRecords(vcolDepartments)
      SelectDivisionRecords(vcolDivisions)
      SelectLocationRecords(vcolLocations)
      vblnRecordFound = IdentifyDepartmentRecord("", vcolDepartments, vlngDepartmentIndex, CInt(gobjGlobalData.CurrentCompany.PKCompany))
      vblnRecordFound = IdentifyDivisionRecord("", vcolDivisions, vlngDivisionIndex, CInt(gobjGlobalData.CurrentCompany.PKCompany))
      vblnRecordFound = IdentifyLocationRecord("", vcolLocations, vlngLocationIndex, CInt(gobjGlobalData.CurrentCompany.PKCompany))
      ' For example, if the blank department index comes back as 5, an employee with FKDepartment
      ' 5 gets no department filter (None, -1). One with FKDepartment 7 gets Department, 7.
      If gobjGlobalData.CurrentEmployee.FKDepartment = vlngDepartmentIndex Then
         gobjGlobalData.WhereLevel1Field = qgDisplayLevelsEnum.qgDisplayLevelNone
         gobjGlobalData.WhereLevel1Value = -1
      Else
         gobjGlobalData.WhereLevel1Field = qgDisplayLevelsEnum.qgDisplayLevelDepartment
         gobjGlobalData.WhereLevel1Value = CInt(gobjGlobalData.CurrentEmployee.FKDepartment)
      End If
      If gobjGlobalData.CurrentEmployee.FKDivision = vlngDivisionIndex Then
         gobjGlobalData.WhereLevel2Field = qgDisplayLevelsEnum.qgDisplayLevelNone
         gobjGlobalData.WhereLevel2Value = -1
      Else
         gobjGlobalData.WhereLevel2Field = qgDisplayLevelsEnum.qgDisplayLevelDivision
         gobjGlobalData.WhereLevel2Value = CInt(gobjGlobalData.CurrentEmployee.FKDivision)
      End If
      If gobjGlobalData.CurrentEmployee.FKLocation = vlngLocationIndex Then
         gobjGlobalData.WhereLevel3Field = qgDisplayLevelsEnum.qgDisplayLevelNone
         gobjGlobalData.WhereLevel3Value = -1
      Else
         gobjGlobalData.WhereLevel3Field = qgDisplayLevelsEnum.qgDisplayLevelLocation
         gobjGlobalData.WhereLevel3Value = CInt(gobjGlobalData.CurrentEmployee.FKLocation)
      End If
      Exit Function

PrepForDeleteEmpVbErr:
      With Err()
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.PrepForDeleteEmp"
         End If
         .Raise(Err.Number, .Source, Err.Description)
      End With
   End Function

   ''' <summary>
   ''' Scans every addition for the current company for an exact "Retention Released" description.
   ''' The loop does not stop early, so duplicates just leave the result True. A failed fetch
   ''' returns False.
   ''' </summary>
   Public Function CheckForRetentionAddition() As Boolean
      Dim blnFound As Boolean
      Dim colAddDeds As New CYRITO.clsAdditionDeductions
      Dim clsAddDed As CYRITO.clsAdditionDeduction

      On Error GoTo CheckForRetentionAdditionVbErr
      blnFound = False

      If gobjCYRITO.TorteTecSelectAdditionsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), colAddDeds) Then
         For Each clsAddDed In colAddDeds.CollectionObj
            If clsAddDed.Description = "Retention Released" Then blnFound = True
         Next clsAddDed
      End If
      Return blnFound

CheckForRetentionAdditionVbErr:
      With Err()
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.CheckForRetentionAddition"
         End If
         .Raise(Err.Number, .Source, Err.Description)
      End With
   End Function

   ''' <summary>
   ''' Same scan over deductions for "Retention Labour". This is the description
   ''' InsertRetentionLabourDeduction writes, so a caller can check here first to avoid adding a
   ''' second one.
   ''' </summary>
   Public Function CheckForRetentionDeduction() As Boolean
      Dim blnFound As Boolean
      Dim colAddDeds As New CYRITO.clsAdditionDeductions
      Dim clsAddDed As CYRITO.clsAdditionDeduction

      On Error GoTo CheckForRetentionDeductionVbErr
      blnFound = False

      If gobjCYRITO.TorteTecSelectDeductionsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), colAddDeds) Then
         For Each clsAddDed In colAddDeds.CollectionObj
            If clsAddDed.Description = "Retention Labour" Then blnFound = True
         Next clsAddDed
      End If
      Return blnFound

CheckForRetentionDeductionVbErr:
      With Err()
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.CheckForRetentionDeduction"
         End If
         .Raise(Err.Number, .Source, Err.Description)
      End With
   End Function

   ''' <summary>
   ''' Builds the "Retention Labour" deduction for the current company and returns the result of the
   ''' insert.
   ''' </summary>
   Public Function InsertRetentionLabourDeduction() As Boolean
      Dim vclsAddDed As New CYRITO.clsAdditionDeduction
      Dim vlngHolder As Integer
      Dim vcolGeneralLedgers As CYRITO.clsGeneralLedgers

      On Error GoTo InsertRetentionLabourDeductionVbErr
      With vclsAddDed
         .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
         vcolGeneralLedgers = New CYRITO.clsGeneralLedgers
         SelectGLRecords(vcolGeneralLedgers)
         ' The general ledger and department keys come from TorteTecSelectPrimaryKeyNone for this
         ' company. vlngHolder is reused, so each value is copied into the record before the next
         ' call overwrites it.
         gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", CInt(gobjGlobalData.CurrentCompany.PKCompany), vlngHolder)
         .FKGeneralLedger = vlngHolder
         gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", CInt(gobjGlobalData.CurrentCompany.PKCompany), vlngHolder)
         .FKDepartment = vlngHolder
         .Description = "Retention Labour"
         .ShortDesc = "Q003"
         ' Addition False makes this a deduction. Of the statutory flags, only Tax is set. NIC,
         ' pension and holiday handling are all off.
         .Addition = False
         .Tax = True
         .NIC = False
         .Pension = False
         .HolidayPay = False
         .HolidayCredits = False
         .Holiday = False
         .GrossUp = False
         .Multiplier = 0
         .OptionalRate = 0
         .ReducingBalance = False
         .Modifiable = True
         .Display = False
         .PayslipPriority = 0
         ' The record is written unlocked. The lock and modification dates use the shared default
         ' column value, and only the creation date is set to now.
         .LockedBy = ""
         .LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
         .CreationDate = Now
         .ModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
      End With
      InsertRetentionLabourDeduction = gobjCYRITO.TorteTecInsertEntity("additiondeduction", vclsAddDed, -1)
      vclsAddDed = Nothing

      Exit Function

InsertRetentionLabourDeductionVbErr:
      With Err()
         ' Errors are renamed when their source is GALNETEC and then raised again, so the caller
         ' handles any insert failure.
         If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.InsertRetentionLabourDeduction"
         End If
         .Raise(Err.Number, .Source, Err.Description)
      End With
   End Function


End Module
