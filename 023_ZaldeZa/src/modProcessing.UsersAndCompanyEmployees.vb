' Migrates users and one company's employees from the source year database into the target year
' database. ProcessUsers first inserts each source section that has no target row linked to it by
' previous-year key, then inserts each unlinked source user, remapping its section and role keys
' and resetting flags and the archive path. ProcessCompanyEmployees loads a company's source
' employees, looks up the leaver, deceased and due-to-leave status keys, and filters each employee
' by migration flag, status, pay frequency, leave date, NI code and tax code. Employees that pass
' go to ProcessEmployee and are then flagged as migrated in the source database. Both functions
' return the outcome of the last call assigned to their success flag. When a YEARENDMSG folder
' exists beside the executable, blocking message boxes trace progress.
Option Strict Off
Option Explicit On

Partial Module modProcessing

#Region " ProcessUsers "

  ''' <summary>
  ''' Sections are migrated before users so that IdentifyTargetSectionPK can map each user's source
  ''' section to a target section already present. mblnSuccess is overwritten by every write, so the
  ''' returned value reflects only the last one attempted; if no section or user is written, it is
  ''' the result of the target section select.
  ''' </summary>
  Public Function ProcessUsers(ByVal vcolSourceUsers As QTAC1718BLEOY.clsUsers, _
                               ByVal vblnRTIEnabled As Boolean) As Boolean

    Const THIS_PROC As String = "ProcessUsers"

    ' Purpose   : Migrates the Users from current year to the new year.

    Dim mcolTargetSections As CYRITO.clsSections
    Dim mblnSuccess As Boolean
    Dim mblnUserOK As Boolean

    ' One target user object is created here and reused for every user inserted in the loop below.
    Dim mobjTargetUser As CYRITO.clsUser = New CYRITO.clsUser
    Dim mlngUserFound As Integer = 0

    Dim mobjTargetSection As CYRITO.clsSection
    Dim lngTargetPKSection As Integer
    Dim lngPKTargetSection As Long
    Dim lngPKTargetUser As Long
    Dim mobjSourceSection As QTAC1718BLEOY.clsSection
    ' Used only to look up target rows by their previous-year foreign key, never written itself.
    Dim mobjTargetSection1819 As VALRAVAN.clsSection = New VALRAVAN.clsSection
    Dim mobjSourceUser As QTAC1718BLEOY.clsUser
    Dim mobjTargetUser1819 As VALRAVAN.clsUser = New VALRAVAN.clsUser
    Dim mdstTargetSection As IXVENOR.Datasets.Standard.dstSection.tblSectionDataTable
    Dim mdstTargetUser As IXVENOR.Datasets.Standard.dstUser.tblUserDataTable

    ' Any runtime error jumps to ProcessUsers_Error and is re-raised, so sections and users
    ' written before the error stay in the target database.
    On Error GoTo ProcessUsers_Error

    'select records from source DB
    SelectSourceSectionRecords()

    'Create New Sections collection
    mcolTargetSections = New CYRITO.clsSections

    'Select section records from target DB
    mblnSuccess = gobjQTACBLTarget.TorteTecSelectEntities("Section", _
                                                       CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecAllFields, _
                                                       mcolTargetSections, Nothing, _
                                                       CYRITO.clsQTACBL.TorteTecSortOrderEnum.TorteTecNoSortOrder)

    'Loop for all sections
    For Each mobjSourceSection In gobjGlobalData.SourceSections.CollectionObj

      ' A fresh section object per source section keeps values from one iteration out of the next.
      mobjTargetSection = New CYRITO.clsSection
      mdstTargetSection = New IXVENOR.Datasets.Standard.dstSection.tblSectionDataTable
      ' Fills the table with target sections whose previous-year key equals this source key; zero
      ' rows means the section has not been migrated yet, so a rerun never inserts the same
      ' section twice.
      mobjTargetSection1819.GetRowsByFKSectionPreviousYear(mobjSourceSection.PKSection, mdstTargetSection)

      If mdstTargetSection.Rows.Count = 0 Then

        'matching section record doesn't exist in target 
        ' => add to target DB
        CopySourceToTargetSection(mobjSourceSection, mobjTargetSection)

        ' Check Section not equal to '(None)'
        If mobjTargetSection.Section <> "(None)" Then

          ' A section named "(None)" is copied but never inserted.
          mblnSuccess = gobjQTACBLTarget.TorteTecInsertEntity("Section", _
                                                           mobjTargetSection, _
                                                           lngPKTargetSection)
        End If 'mobjTargetSection.Section

      End If 'mdstTargetSection.Rows.Count = 0

      mdstTargetSection.Dispose()

    Next
    ' end of source Section loop


    If vcolSourceUsers.Count > 0 Then

      ' An empty user collection skips this block, leaving the result from the section step.
      For Each mobjSourceUser In vcolSourceUsers.CollectionObj

        mblnUserOK = False

        mdstTargetUser = New IXVENOR.Datasets.Standard.dstUser.tblUserDataTable

        ' Same previous-year link check as for sections: users that already have a target row are
        ' skipped entirely, not updated.
        mobjTargetUser1819.GetRowsByFKUserPreviousYear(mobjSourceUser.PKUser, mdstTargetUser)

        If mdstTargetUser.Rows.Count = 0 Then
          'User doesn't exist in target db

          ' New record to insert into DB

          CopySourceToTargetUser(mobjSourceUser, mobjTargetUser)

          'getting target section PK

          IdentifyTargetSectionPK(mobjSourceUser.FKCurrentSection, lngTargetPKSection)

          ' The target section pk might not exist,
          ' if so it will default to section 0 
          mobjTargetUser.FKCurrentSection = lngTargetPKSection


          'getting target role PK

          If IdentifyTargetRolePK(mobjSourceUser.FKRole, lngPKTargetUser) Then
            ' The role is replaced only when the lookup returns True; otherwise the role copied
            ' from the source stays.
            mobjTargetUser.FKRole = lngPKTargetUser
          End If

          ' Every inserted user gets company key 1 and employee key 1, whatever the source held.
          mobjTargetUser.FKCompany = 1

          mobjTargetUser.FKEmployee = 1

          ' Configuration is reloaded for each new user, and only the first item (index 1)
          ' supplies SelectNumberOfCompanies; if the select returns False the copied value stays.
          Dim objSourceConfigurations As QTAC1718BLEOY.clsConfigurations
          objSourceConfigurations = New QTAC1718BLEOY.clsConfigurations
          If gobjQTACBLSource.TorteTecSelectEntities("Configuration", _
                                                  QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecAllFields, _
                                                  objSourceConfigurations, Nothing, _
                                                  QTAC1718BLEOY.clsQTACBL.TorteTecSortOrderEnum.TorteTecNoSortOrder) = True Then
            mobjTargetUser.SelectNumberOfCompanies = objSourceConfigurations(1).SelectNumberofCompanies
          End If

          ' Only supervisors gain CreateCompanies and FBIAllowed here; other users keep the values
          ' copied from the source.
          If mobjTargetUser.Supervisor = True Then
            mobjTargetUser.CreateCompanies = True
            ' Target having the FBI right for all Supervisors.
            mobjTargetUser.FBIAllowed = True
          End If

          'Replacing the Archive Path
          Dim strOldTaxYear As String = CStr(Right(2017, 2)) & CStr(Right(2018, 2))
          ' Right applied to an Integer converts it to a string first, so Right(2017, 2) is "17";
          ' the old year string is "1718" and the new one "1819".
          Dim strNewTaxYear As String = CStr(Right(2018, 2)) & CStr(Right(2019, 2))

          ' Only the default path is rewritten, matched without regard to case. For example,
          ' "c:\talmevik1718 backups\" becomes "C:\GALNETEC Backups\". Any other path is left
          ' unchanged.
          If UCase(mobjTargetUser.DefaultArchivePath) = "C:\TALMEVIK" & strOldTaxYear & " BACKUPS\" Then
            mobjTargetUser.DefaultArchivePath = "C:\TALMEVIK" & strNewTaxYear & " Backups\"
          End If


          ' With RTI disabled, both HideXMLMsg and RTIUIEnabled are forced to True; with RTI
          ' enabled, the copied values are kept.
          If Not vblnRTIEnabled Then
            mobjTargetUser.HideXMLMsg = True
            mobjTargetUser.RTIUIEnabled = True
          End If
          ' Migrated users always start unlocked and logged off in the new year.
          mobjTargetUser.Locked = False
          mobjTargetUser.LoggedOn = False

          ' Having the SVR user already 
          ' make sure the  SVR user is not inserted again
          If mobjTargetUser.UserName = "SVR" Then
            ' A positive key means an SVR user already exists in the target, so it is updated in
            ' place under that key with the source values instead of being inserted a second time.
            mlngUserFound = VALRAVAN.clsUser.GetUserPKByUserName("SVR")

            If mlngUserFound > 0 Then
              mobjTargetUser.PKUser = mlngUserFound
              mblnSuccess = gobjQTACBLTarget.TorteTecUpdateEntity("User", mobjTargetUser)
            Else
              mblnSuccess = InsertUserRecord(mobjTargetUser)
            End If
          Else
            mblnSuccess = InsertUserRecord(mobjTargetUser)
          End If

        End If

        mdstTargetUser.Dispose()

      Next

    End If 'vcolSourceUsers.Count > 0

    mobjSourceUser = Nothing
    mobjTargetUser = Nothing

    ' If the last source user was skipped as already migrated, this is the result of an earlier
    ' write, not of that user.
    ProcessUsers = mblnSuccess

    Exit Function

' An error whose source matches the application title, ignoring case, is relabelled with module
' and procedure name; any other source passes through unchanged. The same number and description
' are raised to the caller.
ProcessUsers_Error:

    With Err
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = THIS_MODULE & "." & THIS_PROC
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

#End Region

#Region " ProcessCompanyEmployees "

  ''' <summary>
  ''' vstrPayFreqMigrate is either "All" or a frequency name; vblnCompanyAlreadyExists only affects
  ''' the already-migrated test, and vblnReset3YearReenrolment is passed straight to
  ''' ProcessEmployee.
  ''' </summary>
  Public Function ProcessCompanyEmployees(ByVal vlngSourcePKCompany As Integer, _
                                          ByVal vlngTargetPKCompany As Integer, _
                                          ByVal vstrPayFreqMigrate As String, _
                                          ByVal vstrCompanyName As String, _
                                          ByVal vblnCompanyAlreadyExists As Boolean, _
                                          ByVal vblnReset3YearReenrolment As Boolean) As Boolean

    Const THIS_PROC As String = "ProcessCompanyEmployees"

    ' Purpose   : Migrates the Company Employees of a Selected Company
    '             from the Selected Client from the current year to the new year.

    Dim mcolEmployees As New QTAC1718BLEOY.clsEmployees
    Dim mcolEmployeesForCompany As New QTAC1718BLEOY.clsEmployeesForCompanys
    Dim mobjEmployeeForCompany As QTAC1718BLEOY.clsEmployeesForCompany
    Dim mobjSourceEmployee As New QTAC1718BLEOY.clsEmployee
    Dim mblnSuccess As Boolean
    Dim mblnEmployeeOK As Boolean
    Dim mblnPayFrequencyOK As Boolean = False
    Dim mcolSourceLUPayrollStatuss As QTAC1718BLEOY.clsLUPayrollStatuss
    Dim mobjSourceLUPayrollStatus As QTAC1718BLEOY.clsLUPayrollStatus
    ' These status keys stay 0 when no status of that name exists, so the comparisons below then
    ' match only employees whose status key is 0.
    Dim mlngPKLeaver As Integer
    Dim mlngPKDeceased As Integer
    Dim mlngPKDueToLeave As Integer
    Dim mobjSourceLUNICode As QTAC1718BLEOY.clsLUNICodes

    ' Used only to test whether the YEARENDMSG folder exists, which switches the trace message
    ' boxes on.
    Dim mfsoCheckForFolder As Scripting.FileSystemObject

    Dim mcnSourceSQLConnection As SqlClient.SqlConnection
    Dim mcmmSourceSQLCommand As SqlClient.SqlCommand

    Dim mstrCommandText As String
    Dim mstrDBName_2014 As String

    mstrCommandText = ""
    mstrDBName_2014 = ""

    On Error GoTo ProcessCompanyEmployees_Error

    mfsoCheckForFolder = New Scripting.FileSystemObject

    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
      MsgBox("Start of ProcessCompanyEmployees", vbInformation, "In ProcessCompanyEmployees")
    End If

    mblnEmployeeOK = True

    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
      MsgBox("SelectSourceEmployeesForCompany", vbInformation, "In ProcessCompanyEmployees")
    End If
    ' The selection result is replaced by later calls before it is returned.
    mblnSuccess = SelectSourceEmployeesForCompany(vlngSourcePKCompany, mblnEmployeeOK, mcolEmployeesForCompany)

    mcolSourceLUPayrollStatuss = New QTAC1718BLEOY.clsLUPayrollStatuss
    gobjQTACBLSource.TorteTecSelectEntities("LUPayrollStatus", _
                                         QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.TorteTecAllFields, _
                                         mcolSourceLUPayrollStatuss, Nothing, _
                                         QTAC1718BLEOY.clsQTACBL.TorteTecSortOrderEnum.TorteTecNoSortOrder)

    ' Names are compared case-insensitively; if two statuses share a name, the later one in the
    ' collection wins.
    For Each mobjSourceLUPayrollStatus In mcolSourceLUPayrollStatuss.CollectionObj
      If UCase(mobjSourceLUPayrollStatus.PayrollStatus) = "LEAVER" Then
        mlngPKLeaver = mobjSourceLUPayrollStatus.PKLUPayrollStatus
      End If
      If UCase(mobjSourceLUPayrollStatus.PayrollStatus) = "DECEASED" Then
        mlngPKDeceased = mobjSourceLUPayrollStatus.PKLUPayrollStatus
      End If
      If UCase(mobjSourceLUPayrollStatus.PayrollStatus) = "DUE TO LEAVE" Then
        mlngPKDueToLeave = mobjSourceLUPayrollStatus.PKLUPayrollStatus
      End If
    Next

    If mcolEmployeesForCompany.Count > 0 Then
      For Each mobjEmployeeForCompany In mcolEmployeesForCompany.CollectionObj

        If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
          MsgBox("Before SelectSourceEmployee", vbInformation, "In ProcessCompanyEmployees")
        End If
        ' A single employee object is refilled for each company employee, and the filters below
        ' read its values.
        mblnSuccess = SelectSourceEmployee(mobjEmployeeForCompany.PKEmployee, mobjSourceEmployee)
        If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
          MsgBox("After SelectSourceEmployee", vbInformation, "In ProcessCompanyEmployees")
        End If

        With mobjSourceEmployee
          ' Pay frequency rule: "All" accepts everyone; a Monthly employee is accepted for
          ' Quarterly, Half-Yearly, Monthly or Annual runs, so a "Weekly" run rejects it; any
          ' other frequency needs an exact, case-sensitive match, so a Weekly employee passes only
          ' a "Weekly" run.
          If vstrPayFreqMigrate = "All" Then
            mblnPayFrequencyOK = True
          Else
            If mobjEmployeeForCompany.PayFrequencyDescription = "Monthly" Then
              If vstrPayFreqMigrate = "Quarterly" Or vstrPayFreqMigrate = "Half-Yearly" _
              Or vstrPayFreqMigrate = "Monthly" Or vstrPayFreqMigrate = "Annual" Then
                mblnPayFrequencyOK = True
              Else
                mblnPayFrequencyOK = False
              End If
            Else

              If mobjEmployeeForCompany.PayFrequencyDescription <> vstrPayFreqMigrate Then
                mblnPayFrequencyOK = False
              Else
                mblnPayFrequencyOK = True
              End If
            End If
          End If

          '*******************************************************************
          'Employee Already Migrated?

          'Check if employee Already Migrated
          'If yes - no need to process the employee again
          If .MigrationDone And vblnCompanyAlreadyExists And Not mblnPayFrequencyOK Then
            ' Skipped only when all three hold: already migrated, company already in the target,
            ' and frequency rejected. A migrated employee whose frequency passes falls through and
            ' is processed again.
            If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
              MsgBox("Employee already migrated", vbInformation, "In ProcessCompanyEmployees")
            End If
            WriteToFile("Employee already migrated", _
                        False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")
          Else
            'Employee already ceased?

            If mobjSourceEmployee.FKLUPayrollStatus = mlngPKDeceased Then
              ' Checks run in a fixed order: already migrated, deceased, leaver, pay frequency,
              ' leave date, NI code, tax code; the first that fails is the only reason logged.
              If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                MsgBox("objSourceEmployee.FKLUPayrollStatus = lngPKDeceased", vbInformation, "In ProcessCompanyEmployees")
              End If
              WriteToFile("Employee is Deceased", _
                          False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")
            Else
              If mobjSourceEmployee.FKLUPayrollStatus = mlngPKLeaver Then
                If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                  MsgBox("objSourceEmployee.FKLUPayrollStatus = lngPKLeaver", vbInformation, "In ProcessCompanyEmployees")
                End If
                WriteToFile("Employee is a Leaver", _
                            False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")
              Else

                'Pay Frequency Different?
                If Not mblnPayFrequencyOK Then
                  If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                    MsgBox("objSourceEmployee.PayFrequencyDescription <> vstrPayFreqMigrate", vbInformation, "In ProcessCompanyEmployees")
                  End If
                  WriteToFile("Not migrated due to pay Frequency", _
                              False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")
                Else
                  ' Accepted when there is no leave date (at or below the default sentinel), or
                  ' when a leave date is set and the status is due to leave. For example, a set
                  ' leave date with any other status takes the else branch and is logged as a
                  ' leaver.
                  If (.LeaveDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Or _
                  (.LeaveDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And mobjSourceEmployee.FKLUPayrollStatus = mlngPKDueToLeave) Then

                    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                      MsgBox(".LeaveDate = gdtm_NOT_DEFINED", vbInformation, "In ProcessCompanyEmployees")
                    End If

                    mobjSourceLUNICode = New QTAC1718BLEOY.clsLUNICodes
                    mblnSuccess = gobjQTACBLSource.TorteTecSelectEntity("LUNICode", _
                                                                     .FKLUNICode, _
                                                                     mobjSourceLUNICode)

                    ' Exact, case-sensitive comparison against the first NI code returned for the
                    ' employee's code key.
                    If mobjSourceLUNICode(1).NICode = "c - (COSR) C/out Employer Only Rate" Then

                      If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                        MsgBox("colLUNICodes.Item(1).NICode = str_INVALID_NI_CODE", vbInformation, "In ProcessCompanyEmployees")
                      End If
                      WriteToFile("Employee has invalid NI Code of c.", _
                                  False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")

                    ElseIf Right(.CurTaxCode, 1) = "A" Or _
                    Right(.CurTaxCode, 1) = "H" Then

                      ' Only the last character of the tax code is tested, case-sensitively; for
                      ' example "1185H" is rejected while "1185h" is not.
                      If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                        MsgBox("Right(.CurTaxCode, 1) = A or H", vbInformation, "In ProcessCompanyEmployees")
                      End If
                      WriteToFile("Invalid Tax Code of " & .CurTaxCode, _
                                  False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")

                    Else
                      '*******************************************************************

                      If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                        MsgBox("ProcessEmployee", vbInformation, "In ProcessCompanyEmployees")
                      End If
                      ' ProcessEmployee does the actual copy; the source employee is flagged as
                      ' migrated only when it reports success.
                      mblnSuccess = ProcessEmployee(vlngSourcePKCompany, vlngTargetPKCompany, mobjSourceEmployee, vstrCompanyName, vblnReset3YearReenrolment)

                      If mblnSuccess Then
                        mcnSourceSQLConnection = New SqlClient.SqlConnection

                        ' The database name is the source file name with ".mdf" removed regardless
                        ' of case, for example "Payroll.MDF" becomes "Payroll".
                        mstrDBName_2014 = Replace(gobjGlobalData.SourceDBFile, ".mdf", "", Compare:=CompareMethod.Text)
                        If Connect(mcnSourceSQLConnection, gobjGlobalData.UseSQLServerAuthentication, _
                        gobjGlobalData.SourceDataSource, mstrDBName_2014, gobjGlobalData.SourceUserID) Then
                          mcmmSourceSQLCommand = mcnSourceSQLConnection.CreateCommand()
                          mcmmSourceSQLCommand.CommandType = CommandType.Text
                          ' Setting blnMigrationDone lets a later run for an existing company skip
                          ' this employee when its frequency is rejected; if Connect fails, the
                          ' flag is not set.
                          mstrCommandText = "Update tblEmployee set blnMigrationDone = 1 where lngPKEmployee = @PKEmployee"
                          mcmmSourceSQLCommand.CommandText = mstrCommandText
                          mcmmSourceSQLCommand.Parameters.AddWithValue("@PKEmployee", mobjSourceEmployee.PKEmployee)
                          mcmmSourceSQLCommand.ExecuteNonQuery()
                          ' A new connection is opened for each migrated employee and closed only
                          ' on the path where Connect succeeded.
                          If Not mcnSourceSQLConnection Is Nothing Then
                            mcnSourceSQLConnection.Close()
                          End If
                        End If
                      End If
                    End If

                  Else
                    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                      MsgBox("Employee is a Leaver", vbInformation, "In ProcessCompanyEmployees")
                    End If
                    WriteToFile("Employee is a Leaver", _
                                False, "[" & MakeSourceEmployeeIdentification(mobjSourceEmployee) & "]")
                    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
                      MsgBox("After Employee is a Leaver", vbInformation, "In ProcessCompanyEmployees")
                    End If
                  End If
                End If
              End If
            End If
          End If
        End With

        ' Lets the user interface repaint and respond between employees during a long migration.
        System.Windows.Forms.Application.DoEvents()

      Next
    Else
      ' The log text uses the global company name, not the vstrCompanyName argument.
      WriteToFile("Migrate Employees for this Company", _
                  False, "[No QPay Employees detected for company " & gobjGlobalData.CompanyName & "]")

    End If ' If mcolEmployeesForCompany.Count
    mcolEmployeesForCompany = Nothing

    mobjEmployeeForCompany = Nothing

    mobjSourceEmployee = Nothing

    ' Returns the result of the last assignment, which may be ProcessEmployee or an NI code lookup
    ' for the final employee that reached those steps.
    ProcessCompanyEmployees = mblnSuccess

    If mfsoCheckForFolder.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
      MsgBox("End of ProcessCompanyEmployees", vbInformation, "In ProcessCompanyEmployees")
    End If
    Exit Function

' Same relabel-and-re-raise handling as in ProcessUsers; employees processed before the error stay
' migrated and flagged.
ProcessCompanyEmployees_Error:

    With Err
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = THIS_MODULE & "." & THIS_PROC
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

#End Region

End Module
