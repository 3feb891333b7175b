Imports ADODB
Imports GalneRen
Imports CYRITO.clsManipulation
Imports GALNETECDA
Imports CYRITO.clsGeneral

Partial Public Class clsQTACBL

  ''' <summary>
  ''' This fills rcolEntities with the entity objects built from the row with the given key. It
  ''' returns False when the recordset cannot be fetched or the collection cannot be built.
  ''' </summary>
  Public Function TorteTecSelectEntity(ByVal vstrEntityType As String, ByVal vlngPK As Integer, _
                                     ByRef rcolEntities As Object) As Boolean

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean
    Dim rst As ADODB.Recordset

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdStoredProc
      ' The select procedure is given only the primary key, so it returns at most the rows for
      ' that key.
      .CommandText = mstr_QUERY_PREFIX_SELECT & vstrEntityType
    End With

    Call AppendGenericQueryParamPK(cmdGeneric, vlngPK)

    rst = New ADODB.Recordset
    ' Only this select sets a keyset cursor. The other reads keep the recordset's default cursor
    ' type.
    rst.CursorType = CursorTypeEnum.adOpenKeyset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of Generic objects
      blnSuccess = ReturnCollectionOfEntities(vstrEntityType, rst, rcolEntities)
    End If

    rst = Nothing

    TorteTecSelectEntity = blnSuccess

    Exit Function

ErrLabel:
    With Err
      ' The source is renamed only for errors raised inside this application, so errors from ADO
      ' or the data layer keep their own source. The error is then raised again to the caller.
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectEntity"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' The blank tax district row is copied with all fields into rcolEntities.
  ''' </summary>
  Public Function TorteTecSelectTaxDistrictBlankRecord(ByRef rcolEntities As Object) As Boolean

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean
    Dim rst As ADODB.Recordset

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdStoredProc
      ' This procedure name is fixed and takes no parameters.
      .CommandText = "qrySelectSelectTaxDistrictBlankRecord"
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of Generic objects
      blnSuccess = CopyGenericRstToColl(rst, TorteTecFieldSelectionEnum.qgFieldsAll, rcolEntities)
    End If

    rst = Nothing

    TorteTecSelectTaxDistrictBlankRecord = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectTaxDistrictBlankRecord"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' The rows are ordered by primary key unless vstrOrderByClause is given.
  ''' </summary>
  Public Function TorteTecSelectEntityByFK(ByVal vstrEntityToSelect As String, ByVal vstrRelatedEntity As String, ByVal vlngFKRelatedEntity As Integer, ByRef rcolEntities As Object, Optional ByRef vstrOrderByClause As String = "") As Boolean

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean = False
    Dim rst As ADODB.Recordset
    Dim strSQL As String

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay
    'we are using hard coded SQL so set the command type to adCmdText
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      If vstrOrderByClause = "" Then
        'This is a static list.  SUsing an order by clause here overcomes the noted 
        '  resulting in an incorrectly ordered recordset
        '  being returned when using static lists.
        strSQL = "SELECT * FROM tbl" & vstrEntityToSelect & _
          " WHERE " & "tbl" & vstrEntityToSelect & ".lngFK" & vstrRelatedEntity & _
          " = " & CStr(vlngFKRelatedEntity) & " ORDER BY " & "tbl" & _
          vstrEntityToSelect & ".lngPK" & vstrEntityToSelect
      Else
        ' The caller's clause is placed after ORDER BY exactly as given, so it must be valid SQL
        ' for this table.
        strSQL = "SELECT * FROM tbl" & vstrEntityToSelect & _
           " WHERE " & "tbl" & vstrEntityToSelect & ".lngFK" & vstrRelatedEntity & _
          " = " & CStr(vlngFKRelatedEntity) & " ORDER BY " & vstrOrderByClause
      End If
      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of database objects
      blnSuccess = ReturnCollectionOfEntities(vstrEntityToSelect, rst, rcolEntities)
    End If

    rst = Nothing

    TorteTecSelectEntityByFK = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectEntityByFK"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  Public Function TorteTecSelectEntityBylng(ByVal vstrEntityToSelect As String, ByVal vstrRelatedEntity As String, ByVal vlngRelatedEntity As Integer, ByRef rcolEntities As Object) As Boolean

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean = False
    Dim rst As ADODB.Recordset
    Dim strSQL As String

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay
    'we are using hard coded SQL so set the command type to adCmdText
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      'This is a static list.  SUsing an order by clause here overcomes the noted 
      '  resulting in an incorrectly ordered recordset
      '  being returned when using static lists.
      strSQL = "SELECT * FROM tbl" & vstrEntityToSelect & _
        " WHERE " & "tbl" & vstrEntityToSelect & ".lng" & vstrRelatedEntity & _
        " = " & CStr(vlngRelatedEntity) & " ORDER BY " & "tbl" & _
        vstrEntityToSelect & ".lngPK" & vstrEntityToSelect
      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of database objects
      blnSuccess = ReturnCollectionOfEntities(vstrEntityToSelect, rst, rcolEntities)

    End If

    rst = Nothing

    TorteTecSelectEntityBylng = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectEntityBylng"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  Public Function TorteTecSelectEntityBybln(ByVal vstrEntityToSelect As String, ByVal vstrRelatedEntity As String, ByVal vblnRelatedEntity As Integer, ByRef rcolEntities As Object) As Boolean

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean = False
    Dim rst As ADODB.Recordset
    Dim strSQL As String
    Dim intbln As Integer

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay
    'we are using hard coded SQL so set the command type to adCmdText
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      ' Only -1, which is CInt(True) in VB, selects 1. Every other value, including 1, selects 0.
      If vblnRelatedEntity = -1 Then
        intbln = 1
      Else
        intbln = 0
      End If

      'This is a static list.  SUsing an order by clause here overcomes the noted 
      '  resulting in an incorrectly ordered recordset
      '  being returned when using static lists.
      strSQL = "SELECT * FROM tbl" & vstrEntityToSelect & _
        " WHERE " & "tbl" & vstrEntityToSelect & ".bln" & vstrRelatedEntity & _
        " = " & CStr(intbln) & " ORDER BY " & "tbl" & _
        vstrEntityToSelect & ".lngPK" & vstrEntityToSelect
      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of database objects
      blnSuccess = ReturnCollectionOfEntities(vstrEntityToSelect, rst, rcolEntities)

    End If

    rst = Nothing

    TorteTecSelectEntityBybln = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectEntityBybln"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  Public Function TorteTecSelectPrimaryKey(ByVal vstrEntityType As String, _
                                    ByVal vstrSearchValue As String, ByRef rlngPK As Integer) As Boolean

    Dim strKeyToSearch As String = ""
    On Error GoTo ErrLabel
    Dim blnSuccess As Boolean
    Dim cmdGeneric As ADODB.Command
    Dim rst As ADODB.Recordset
    Dim strSQL As String
    Dim strWhere As String

    'Initialize variables
    blnSuccess = False
    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay

    'Set up command object to execute stored proc
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      ' Only these seven entity types map to a search column.
      Select Case vstrEntityType
        Case "LUNICode"
          strKeyToSearch = "strNICode"
        Case "LUPayFrequency"
          strKeyToSearch = "strPayFrequency"
        Case "LUPaymentMethod"
          strKeyToSearch = "strPaymentMethod"
        Case "LUPayrollStatus"
          strKeyToSearch = "strPayrollStatus"
        Case "LUPensionSchemeType"
          strKeyToSearch = "strDescription"
        Case "LUTaxYear"
          strKeyToSearch = "strTaxYear"
        Case "LUTitle"
          strKeyToSearch = "strTitle"

      End Select
      strSQL = "SELECT * FROM tbl" & vstrEntityType & " WHERE "
      strWhere = strKeyToSearch & " = ?"
      strSQL = strSQL & strWhere
      .CommandText = strSQL
      ' The parameter size is at least 1, so an empty search value still gets a size; "Mr" gets
      ' size 2. Appending "" turns Nothing into an empty string.
      .Parameters.Append(.CreateParameter("SearchValue", DataTypeEnum.adVarWChar, _
        ParameterDirectionEnum.adParamInput, Math.Max(1, Len(vstrSearchValue)), vstrSearchValue & ""))
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of business objects

      With rst
        If Not .BOF Then
          ' Only the first matching row's key is returned. When no row matches, the result is
          ' False and rlngPK is left unchanged.
          rlngPK = .Fields("lngPK" & vstrEntityType).Value
          blnSuccess = True
        Else
          blnSuccess = False
        End If
      End With

    End If

    rst = Nothing

    TorteTecSelectPrimaryKey = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectPrimaryKey"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function


  ''' <summary>
  ''' This finds the key of the "(None)" placeholder row for an entity type.
  ''' </summary>
  Public Function TorteTecSelectPrimaryKeyNone(ByVal vstrEntityType As String, ByVal vlngPKCompany As Integer, ByRef rlngPK As Integer) As Boolean

    Dim strKeyToSearch As String = ""
    Dim blnCompanyDependadnt As Boolean
    On Error GoTo ErrLabel
    Dim blnSuccess As Boolean
    Dim cmdGeneric As ADODB.Command
    Dim rst As ADODB.Recordset
    Dim strSQL As String
    Dim strWhere As String

    'Initialize variables
    blnSuccess = False
    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay

    'Set up command object to execute stored proc
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      Select Case vstrEntityType
        Case "LUVPDBName"
          strKeyToSearch = "strVPDBName = '(None)'"
          blnCompanyDependadnt = False
        Case "Department"
          strKeyToSearch = "strDepartmentName = '(None)'"
          blnCompanyDependadnt = True
        Case "Division"
          strKeyToSearch = "strDivisionName = '(None)'"
          blnCompanyDependadnt = True
        Case "Location"
          strKeyToSearch = "strLocationName = '(None)'"
          blnCompanyDependadnt = True
        Case "GeneralLedger"
          strKeyToSearch = "strGLDescription = ''"
          blnCompanyDependadnt = True
        Case "BillingRate"
          strKeyToSearch = "strRateCode = '(None)'"
          blnCompanyDependadnt = False
        Case "Customer"
          strKeyToSearch = "strCustomerName = '(None)'"
          blnCompanyDependadnt = False
      End Select

      strSQL = "SELECT * FROM tbl" & vstrEntityType & " WHERE "

      ' BillingRate and Customer match on the "(None)" name alone. The other types also require
      ' blnModifiable = 0.
      If vstrEntityType = "BillingRate" Or vstrEntityType = "Customer" Then
        strWhere = strKeyToSearch
      Else
        strWhere = "blnModifiable = 0 AND " & strKeyToSearch
      End If


      ' Department, Division, Location and GeneralLedger each hold one "(None)" row per company,
      ' so the company key narrows the match to a single row.
      If blnCompanyDependadnt Then
        strWhere = strWhere & " AND lngFKCompany = " & CInt(vlngPKCompany)
      End If

      strSQL = strSQL & strWhere

      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a collection
      'of business objects

      With rst
        If Not .BOF Then
          rlngPK = .Fields("lngPK" & vstrEntityType).Value
          blnSuccess = True
        Else
          blnSuccess = False
        End If
      End With

    End If

    rst = Nothing

    TorteTecSelectPrimaryKeyNone = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectPrimaryKeyNone"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function


  Public Function TorteTecCountEntity(ByVal vstrEntityToCount As String) As Integer

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean = False
    Dim rst As ADODB.Recordset
    Dim strSQL As String

    ' 0 is returned when the recordset cannot be fetched.
    TorteTecCountEntity = 0
    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay

    'we are using hard coded SQL so set the command type to adCmdText
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      ' This counts non-null primary keys. For "Customer" the SQL is SELECT
      ' Count(tblCustomer.lngPKCustomer) AS EntityCount From tblCustomer.
      strSQL = "SELECT Count(tbl" & vstrEntityToCount & ".lngPK" & vstrEntityToCount & ") AS EntityCount From tbl" & vstrEntityToCount
      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a number indicating the
      'number of records in the recordset

      With rst
        If Not .BOF Then
          'Read the value into a variable
          TorteTecCountEntity = .Fields("EntityCount").Value
        End If
      End With

    End If

    rst = Nothing

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecCountEntity"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function


  Public Function TorteTecCountEntityByFK(ByVal vstrEntityToCount As String, _
         ByVal vstrRelatedEntity As String, ByRef vlngFKRelatedEntity As Integer) As Integer

    'This function adds a new Generic business object to the passed in collection
    'Return True if successful

    On Error GoTo ErrLabel

    Dim cmdGeneric As ADODB.Command
    Dim blnSuccess As Boolean = False
    Dim rst As ADODB.Recordset
    Dim strSQL As String

    TorteTecCountEntityByFK = 0

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay

    'we are using hard coded SQL so set the command type to adCmdText
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdText
      ' This counts only rows whose lngFK column for the related entity equals the given key.
      strSQL = "SELECT Count(tbl" & vstrEntityToCount & ".lngPK" & vstrEntityToCount & _
          ") AS EntityCount From tbl" & vstrEntityToCount & " WHERE " & _
             "tbl" & vstrEntityToCount & ".lngFK" & vstrRelatedEntity & " = " & _
                  CStr(vlngFKRelatedEntity)
      .CommandText = strSQL
    End With

    rst = New ADODB.Recordset
    rst.LockType = LockTypeEnum.adLockReadOnly

    blnSuccess = mobjQtacDA.QtacGetRecordset(cmdGeneric, rst, 1)
    cmdGeneric = Nothing

    If blnSuccess Then
      'Real business logic starts here - we have a recordset so return a number indicating the
      'number of records in the recordset

      With rst
        If Not .BOF Then
          'Read the value into a variable
          TorteTecCountEntityByFK = .Fields("EntityCount").Value
        End If
      End With

    End If

    rst = Nothing

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecSelectCountEntity"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function


  ''' <summary>
  ''' This inserts through qryInsert plus the entity type and returns the new key through
  ''' rlngPKJustInserted.
  ''' </summary>
  Public Function TorteTecInsertEntity(ByVal vstrEntityType As String, ByVal vobjEntity As _
      Object, Optional ByRef rlngPKJustInserted As Long = -1) _
      As Boolean
    Dim intRecordsAffected As Integer
    On Error GoTo ErrLabel

    Dim blnSuccess As Boolean
    Dim cmdGeneric As ADODB.Command
    Dim rst As ADODB.Recordset
    Dim strError As String = ""

    'Initialize variables
    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay

    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdStoredProc
      .CommandText = mstr_QUERY_PREFIX_INSERT & vstrEntityType
    End With

    'handle audit trail information 

    Call AppendQueryParams(vstrEntityType, cmdGeneric, vobjEntity)

    blnSuccess = mobjQtacDA.QtacExecuteCommand(cmdGeneric, intRecordsAffected, strError)
    cmdGeneric = Nothing

    ' The key is only read back when exactly one row was inserted. On any other count the result
    ' is False and rlngPKJustInserted keeps its incoming value, which is -1 if the caller did not
    ' pass one.
    If intRecordsAffected = 1 Then
      'Possibly a legitimate insert (stored proc does not prevent multiple occurences 
      'of the same data, e.g deduction)
      'We get here when all is well and the insert has succeeded
      'Now get the autonumber for the inserted Entity
      rst = New ADODB.Recordset
      ' This reads the identity generated on mcnnTorteTec, so it must stay on the same connection and
      ' run straight after the insert.
      rst = mcnnTorteTec.Execute("SELECT @@Identity")
      rlngPKJustInserted = rst.Fields(0).Value()
      rst = Nothing
    Else
      blnSuccess = False
    End If

    TorteTecInsertEntity = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecInsertEntity"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function


  ''' <summary>
  ''' This updates the row whose key the entity object holds, retrying while the update fails.
  ''' </summary>
  Public Function TorteTecUpdateEntity(ByVal vstrEntityType As String, _
      ByVal vobjEntity As Object) As Boolean

    Dim intRecordsAffected As Integer
    Dim blnSuccess As Boolean
    Dim cmdGeneric As ADODB.Command
    Dim dtmTime As Date
    Dim lngWaitPeriod As Integer = 10
    Dim lngIteration As Long
    Dim lngPKEntity As Integer
    Dim objReportPayAnomaly As New clsReportPayAnomaly
    Dim strMessage As String

    On Error GoTo ErrLabel

    'initialize variables
    strMessage = ""

    cmdGeneric = New ADODB.Command
    cmdGeneric.CommandTimeout = TimeDelay


    'handle audit trail information
    With cmdGeneric
      .ActiveConnection = mcnnTorteTec
      .CommandType = CommandTypeEnum.adCmdStoredProc
      .CommandText = mstr_QUERY_PREFIX_UPDATE & vstrEntityType
    End With

    AppendQueryParams(vstrEntityType, cmdGeneric, vobjEntity)

    ' The key is read through a property named "PK" plus the entity type, for example PKCustomer
    ' for "Customer". The object must expose that property or a late-bound error is raised.
    lngPKEntity = CallByName(vobjEntity, "PK" & vstrEntityType, CallType.Get)

    ' The key is appended after the fields from AppendQueryParams. ADO passes stored procedure
    ' parameters by position, so the update procedure must take the key as its last parameter.
    AppendGenericQueryParamPK(cmdGeneric, lngPKEntity)

    blnSuccess = mobjQtacDA.QtacExecuteCommand(cmdGeneric, intRecordsAffected, strMessage)

    ' A failed execute or one that changed no rows starts the retry. Up to lngWaitPeriod passes of
    ' about one second each re-run the same command, so with 10 passes the caller can be held for
    ' about ten seconds.
    If Not (blnSuccess) Or intRecordsAffected = 0 Then
      For lngIteration = 1 To lngWaitPeriod
        dtmTime = Now
        ' This loop spins on the clock without sleeping and re-executes as fast as it can until
        ' one second has passed or an execute succeeds.
        Do While (DateAdd(DateInterval.Second, 1, dtmTime) > Now)
          blnSuccess = mobjQtacDA.QtacExecuteCommand(cmdGeneric, intRecordsAffected, strMessage)
          ' Retrying stops on the first successful execute even if that execute changed no rows.
          ' The check below then still reports False.
          If blnSuccess Then
            Exit Do
          End If
        Loop
        If blnSuccess Then
          Exit For
        End If

      Next
    End If

    cmdGeneric = Nothing

    ' Success needs exactly one row changed. Zero rows, or more than one row, returns False even
    ' when the command itself ran.
    If Not (intRecordsAffected = 1) Then
      blnSuccess = False
    End If

    TorteTecUpdateEntity = blnSuccess

    Exit Function

ErrLabel:
    With Err
      If UCase(.Source) = UCase(My.Application.Info.Title) Then
        .Source = "clsQTACBL.TorteTecUpdateEntity"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

End Class
