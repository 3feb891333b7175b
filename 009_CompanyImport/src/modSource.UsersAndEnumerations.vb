Partial Module modSource

  Public Function SelectSourceUserRecords(ByRef rcolUsersSource As CYRITO.clsUsers, ByRef rcolUserNumbers As Collection) As Boolean

    Dim lintNextFreeFile As Integer
    Dim lintRecordNumber As Integer
    Dim lintSourceRecordCount As Integer


    Dim lintLoop As Integer
    Dim lblnFound As Boolean
    Dim lstrSourceUserName As String
    Dim lstrDestinationUserName As String
    Dim ltypQGOLDUSR As [QGOLDUSR]

    Dim lobjUserSource As CYRITO.clsUser

    ltypQGOLDUSR = New [QGOLDUSR]

    On Error GoTo ProcError

    ' Callers may pass Nothing; the collections are created and handed back through ByRef.
    If rcolUsersSource Is Nothing Then
      rcolUsersSource = New CYRITO.clsUsers
    End If

    If rcolUserNumbers Is Nothing Then
      rcolUserNumbers = New Collection
    End If

    'OPEN IN RANDOM MODE SO THAT THERE IS NO PROBLEM PUTTING AWAY
    'ONE STRUCTURE AT A TIME AND GETTING IT BACK AGAIN.
    Select Case gobjGlobalData.SourceAppType
      Case cAppTorteTec2001

        ' Fixed file number rather than FreeFile; opening it while number 4 is already open raises
        ' an error, and SelectSourceUserRecord uses the same number.
        lintNextFreeFile = 4

        'FileOpen number, pathname, mode[, access[, share] [,reclen] ]
        'Record length in a random access file is specified by reclen.
        'Default is 128
        'Note that record length must be at least as large as the length of the structure plus 2 bytes. 
        'reclen could be given the length of the structure + 2
        'In a sequential file, reclen specifies the number of buffered characters. Default is 512.
        'Note THAT WHEN USING THE LOF RECORD LENGTH SHOULD BE DELCARED.
        FileOpen(lintNextFreeFile, gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileUsr, OpenMode.Random, , , Len(ltypQGOLDUSR))

        ' "/" divides as floating point and the Integer assignment rounds rather than truncates,
        ' so 960 bytes with a 96-byte record gives 10, and a trailing partial record can round up
        ' to one more read.
        lintSourceRecordCount = LOF(lintNextFreeFile) / Len(ltypQGOLDUSR)


        For lintRecordNumber = 1 To lintSourceRecordCount
          FileGet(lintNextFreeFile, ltypQGOLDUSR, lintRecordNumber)

          ' A record is imported unless its name starts with "User No " and its decrypted password
          ' is "SSSSSSSS"; either test failing keeps it.
          If (Not Left(New String(ltypQGOLDUSR.UserName), Len("User No ")) = "User No ") Or (modProcessing.DecryptTorteTec2001Password(New String(ltypQGOLDUSR.Password)) <> "SSSSSSSS") Then

            lstrSourceUserName = UCase(Trim(New String(ltypQGOLDUSR.UserName)))
            lstrDestinationUserName = modProcessing.MakeUserNameUnique(lstrSourceUserName, rcolUsersSource)

            If lstrDestinationUserName <> lstrSourceUserName Then
            End If

            ' Collection keys must be unique, so the name is made unique first; a duplicate key
            ' here would raise an error and abort the import. The stored value is the source
            ' record number, the form SelectSourceUserRecord reads by.
            rcolUserNumbers.Add(lintRecordNumber, lstrDestinationUserName)


            lobjUserSource = rcolUsersSource.Add(lintRecordNumber)

            With lobjUserSource
              .UserName = lstrDestinationUserName
              ' Passwords are stored trimmed and upper-cased.
              .Password = UCase(Trim(DecryptTorteTec2001Password(New String(ltypQGOLDUSR.Password))))
              .Locked = ltypQGOLDUSR.Locked
              .LoggedOn = False

              ' Count is taken after the Add, so only the first imported user becomes supervisor.
              If rcolUsersSource.Count = 1 Then
                .Supervisor = True
              Else
                .Supervisor = False
              End If

              .FKCompany = -1
              .FKEmployee = -1
              .RestoreWindowState = True
              .ShowSplashScreen = True
              .RestoreCurrentCompany = True
              .RestoreCurrentEmployee = True
              .RestoreGroupingPriority = True
              .MDIWindowState = 0
              .QPayMode = True
              .Archive = True

              ' QPayModeAllowed is only set for supervisors; other users keep the object's
              ' default.
              If .Supervisor Then
                .QPayModeAllowed = True
              End If

            End With

          End If

        Next lintRecordNumber

        ' With no importable users, a single supervisor "SVR" is created so the destination still
        ' has a login.
        If rcolUsersSource.Count = 0 Then

          rcolUserNumbers.Add(1, "SVR")

          ' After the loop lintRecordNumber is one past the last record, for example 1 for an
          ' empty file.
          lobjUserSource = rcolUsersSource.Add(lintRecordNumber)
          With lobjUserSource
            .UserName = "SVR"
            .Password = "SVR"
            .Locked = False
            .LoggedOn = False
            .Supervisor = True
            .FKCompany = -1
            .FKEmployee = -1
            .RestoreWindowState = True
            .ShowSplashScreen = True
            .RestoreCurrentCompany = True
            .RestoreCurrentEmployee = True
            .RestoreGroupingPriority = True
            .MDIWindowState = 0
            .QPayMode = True
            .Archive = True
          End With

        End If

        FileClose(lintNextFreeFile)

        lobjUserSource = Nothing

      Case cAppTorteTecNT
        '** Nothing for Tortetec
    End Select

    ' Returns True on every path that finishes; failures are raised, not returned.
    SelectSourceUserRecords = True

ProcExit:
    Exit Function

ProcError:
    With Err
      ' Only errors raised under the application title are renamed, so a more specific source from
      ' a called routine is kept.
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.SelectSourceUserRecords"
      End If
      If lintNextFreeFile <> 0 Then FileClose(lintNextFreeFile)
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

  Public Function SelectSourceUserRecord(ByVal vlngCompanyNumber As Integer, ByVal vlngPKCompany As Integer, ByVal vlngUserNumber As Integer, ByVal vlngPKUser As Integer, ByRef robjUserCompany As CYRITO.clsUserCompany) As Boolean

    Dim lblnAuthoriseCompany As Boolean
    Dim lblnBacktrack As Boolean
    Dim lintNextFreeFile As Integer
    Dim lblnFound As Boolean
    Dim lstrUserName As String
    Dim ltypQGOLDUSR As [QGOLDUSR]

    ltypQGOLDUSR = New QGOLDUSR

    On Error GoTo ProcError

    If robjUserCompany Is Nothing Then
      robjUserCompany = New CYRITO.clsUserCompany
    End If

    Select Case gobjGlobalData.SourceAppType
      ' CoSys grants every right to every user for every company.
      Case cAppCoSys
        With robjUserCompany
          .FKUser = vlngPKUser
          .FKCompany = vlngPKCompany
          .EmployeeView = True
          .EmployeeEdit = True
          .EmployeeBackProcess = True
          .EmployeeDelete = True
          .CompanyView = True
          .CompanyEdit = True
        End With

      Case cAppTorteTec2001

        lintNextFreeFile = 4

        FileOpen(lintNextFreeFile, gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileUsr, OpenMode.Random, , , Len(ltypQGOLDUSR))

        ' The record number specified must be within the range 1 through 2^(31), which indicates the first to last record.
        ' If number is specified, it must be within the range 1 through 2^(31)
        ' If the record number is greater than that required, a 0 is returned.
        ' Records are numbered starting at 1.

        FileGet(lintNextFreeFile, ltypQGOLDUSR, vlngUserNumber)
        ' The file is closed after one read, so each call reopens it.
        FileClose(lintNextFreeFile)

        lstrUserName = UCase(Trim(New String(ltypQGOLDUSR.UserName)))
        lblnAuthoriseCompany = ltypQGOLDUSR.Authorise(vlngCompanyNumber)
        lblnBacktrack = ltypQGOLDUSR.Backtrack
        With robjUserCompany
          .FKUser = vlngPKUser
          .FKCompany = vlngPKCompany
          .EmployeeView = lblnAuthoriseCompany
          .EmployeeEdit = lblnAuthoriseCompany
          .EmployeeBackProcess = lblnBacktrack
          .EmployeeDelete = lblnAuthoriseCompany
          .CompanyView = lblnAuthoriseCompany
          .CompanyEdit = lblnAuthoriseCompany
        End With

      Case cAppTorteTecNT
        '** Nothing for Tortetec

    End Select

    SelectSourceUserRecord = True

ProcExit:
    Exit Function

ProcError:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.SelectSourceUserRecord"
      End If
      If lintNextFreeFile <> 0 Then FileClose(lintNextFreeFile)
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

  Public Function EnumerateCompanies(ByRef rcolCompanies As Collection) As Boolean

    Dim lstrReturn As String

    On Error GoTo ProcError

    '********** IMPORTANT NOTE
    'If this function is called, the name of the company is copied from the name of the folder
    'which contains the data.  Therefore, there is no need to open and check the company record
    'in each case.  However, if we are using a company number for new companies created in Quantum
    'then we will need to correct the entry in the rcolCompanyIDs collection class.

    Select Case gobjGlobalData.SourceAppType
      Case cAppCoSys
        ' SourceFolder is concatenated with folder names, so it must end in a path separator.
        GetDirectories(gobjGlobalData.SourceFolder, rcolCompanies)

      Case cAppTorteTec2001, cAppTorteTecNT
        '** Nothing for Tortetec

    End Select

    lstrReturn = CStr(True)

ProcExit:
    Return (lstrReturn)

ProcError:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.EnumerateCompanies"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

  Public Function EnumerateEmployees(ByRef rcolEmpNames As Collection, ByRef rcolCoNames As clsMigrateCompanys) As Boolean

    On Error GoTo ProcError

    Select Case gobjGlobalData.SourceAppType
      Case cAppTorteTec2001
      Case cAppTorteTecNT

    End Select

    EnumerateEmployees = True

ProcExit:
    Exit Function

ProcError:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.EnumerateEmployees"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

  Public Function EnumeratePayPeriods(ByRef rcolPayPeriods As Collection) As Boolean

    'Reads the QGOLDPAY file to list the available pay periods

    Dim lintNextFreeFile As Integer
    Dim lintRecordNumber As Integer
    Dim lintSourceRecordCount As Integer
    Dim lstrKey As String


    Dim ltypQGOLDPAY As [QPAYPAY]
    Dim lintKeyLength As Integer

    ltypQGOLDPAY = New [QPAYPAY]

    On Error GoTo ProcError

    Select Case gobjGlobalData.SourceAppType
      Case cAppTorteTec2001

        lintNextFreeFile = 8
        'FileOpen number, pathname, mode[, access[, share] [,reclen] ]
        'Record length in a random access file is specified by reclen.
        'Default is 128
        'Note that record length must be at least as large as the length of the structure plus 2 bytes. 
        'reclen could be given the length of the structure + 2
        'In a sequential file, reclen specifies the number of buffered characters. Default is 512.
        FileOpen(lintNextFreeFile, gobjGlobalData.SourceFolder & gobjGlobalData.SourceFilePay, OpenMode.Random, , , Len(ltypQGOLDPAY))

        lintSourceRecordCount = LOF(lintNextFreeFile) / Len(ltypQGOLDPAY)

        ' With an empty file the bar's range is left unchanged and it stays hidden.
        If lintSourceRecordCount > 0 Then
          With gfrmMainObject.prgMigration
            .Minimum = 0
            .Maximum = lintSourceRecordCount
            .Value = 0
            .Visible = True
          End With
        End If

        gfrmMainObject.lblProgress.Text = "Records Scanned:"

        For lintRecordNumber = 1 To lintSourceRecordCount
          FileGet(lintNextFreeFile, ltypQGOLDPAY, lintRecordNumber)
          ' Progress is refreshed every 100 records; record 300 gives Int(3) * 100 = 300 and
          ' updates, record 301 does not.
          If Int(lintRecordNumber / 100) * 100 = lintRecordNumber Then
            gfrmMainObject.prgMigration.Value = lintRecordNumber
          End If
          If ltypQGOLDPAY.TaxWM > 0 Then
            ' Added without a key, so repeated pay dates are all kept.
            rcolPayPeriods.Add(ltypQGOLDPAY.PayDate)
          End If
        Next

        FileClose(lintNextFreeFile)
        ' The bar is reset to its minimum after the scan but left visible.
        gfrmMainObject.prgMigration.Value = gfrmMainObject.prgMigration.Minimum

      Case cAppTorteTecNT

    End Select


    EnumeratePayPeriods = True

ProcExit:
    Exit Function

ProcError:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.EnumeratePayPeriods"
      End If
      If lintNextFreeFile <> 0 Then FileClose(lintNextFreeFile)
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

  Public Function GetDirectories(ByVal vstrDirectoryPath As String, ByRef rcolDirectories As Collection) As Boolean

    Dim lstrDirName As String

    On Error GoTo ProcError

    lstrDirName = Dir(vstrDirectoryPath, FileAttribute.Directory)

    Do Until lstrDirName = ""
      If (lstrDirName <> ".") And (lstrDirName <> "..") Then
        ' Only the Directory flag is tested, so a folder that also carries another flag such
        ' as Hidden or ReadOnly is still listed.
        If (GetAttr(vstrDirectoryPath & lstrDirName) And FileAttribute.Directory) = FileAttribute.Directory Then
          rcolDirectories.Add(lstrDirName)
        End If
      End If
      'IF THE NETWORK CONNECTIONS ARE LOST ON THE DIR() STATEMENT THEN RESUME ON A
      'PARTICULAR LABEL - IN THIS CASE THE ONLY LABEL TO RESUME AT IS AFTER THE
      'DIR() STATEMENT.  IF NO DIR() HAS BEEN EXECUTED YET THEN RESUMING AT THIS POINT
      'WOULD NOT HELP (IF THERE IS NO DIR() EXECUTED YET) AS PASSING NULL WILL GIVE A
      'FUNCTION CALL ERROR.
      'RESUMING AFTER THE ON EROR STATEMENT WOULD ENABLE OTHER ERRORS (E.G. FUNCTION CALL
      'ERRORS ETC) TO SKIP AND BYPASS THE GETATTR LINE ABOVE AND CONTINUE SILENTLY.
      '" In the event that an error occurs in a procedure called by a Resume block, the rules for Resume are followed starting from the location where errors are handled by the Resume block or new procedure. "
ResumeOnNetworkError:
      lstrDirName = Dir()
    Loop

    GetDirectories = True

ProcExit:
    Exit Function

ProcError:

    With Err
      ' Error 5 resumes at the next Dir() call, so the entry being checked is skipped rather than
      ' listed; any other error is re-raised.
      If Err.Number = 5 Then
        Resume ResumeOnNetworkError
      End If

      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "modSource.GetDirectories"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With
  End Function

End Module
