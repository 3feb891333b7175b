' Supplies the shared helpers of the clsQTACBL business class: copying recordsets into
' collections, quote handling for SQL text, construction and teardown, and a few stored-procedure
' selects. The select methods build a read-only ADO command on the shared connection mcnnTorteTec,
' run it through the data-access object mobjQtacDA created in the constructor, and pass the
' resulting recordset to a copier that fills the caller's collection. The generic copier uses late
' binding, which Option Strict Off permits, to set entity properties named after recordset
' columns. Every procedure ends in the same handler, which tags errors raised by this application
' with the class and procedure name and then raises them again.
Option Strict Off
Option Explicit On

Imports System.Math
Imports ADODB
Imports ADODB.DataTypeEnum
Imports GALNETECDA.clsQTACDA
Partial Public Class clsQTACBL

#Region "Private Functions"

    ' Function    : CopyGenericRstToColl
    ' Description : Populates a Collection of generic entities with data from the supplied recordset.
    ' Arguments   : rrstRecords - Populated recordset containing the returned data.
    '               vlngFields - Enumeration to specify Key fields only or full set of fields
    '               rcolEntities - A collection to receive the entity data.
    ' Returns     : True if successful
    '               False otherwise

    Private Function CopyGenericRstToColl(ByRef rrstRecords As ADODB.Recordset _
        , ByVal vlngFields As TorteTecFieldSelectionEnum _
        , ByRef rcolEntities As Object) As Boolean

        Const THIS_PROC As String = "CopyGenericRstToColl"

        Dim objEntity As Object
        Dim lngFieldCount As Integer
        ' Counts every field visited across all rows, including fields the key-only filter skips.
        ' For example, 3 rows of 5 columns gives 15.
        Dim lngFieldsRead As Long
        Dim strFieldName As String
        Dim strKeyPrefix As String
        Dim strDataType As String
        Dim strRawFieldName As String

        On Error GoTo ErrLabel

        'Initialise Success:
        CopyGenericRstToColl = False

        With rrstRecords

            ' A recordset that is both BOF and EOF has no rows, so an empty result returns False
            ' and leaves the collection untouched.
            If Not (.BOF And .EOF) Then

                .MoveFirst()

                Do While Not .EOF

                    ' rcolEntities is typed Object, so Add is late bound. It is called with no
                    ' arguments and must return the new entity, which then receives this row's
                    ' values.
                    objEntity = rcolEntities.Add

                    For lngFieldCount = 0 To .Fields.Count - 1

                        lngFieldsRead = lngFieldsRead + 1

                        strFieldName = .Fields(lngFieldCount).Name
                        ' The first five characters mark key columns. For example, "lngPKEmployee"
                        ' gives "lngPK" and "lngFKCompany" gives "lngFK".
                        strKeyPrefix = Left$(strFieldName, 5)

                        ' Column names carry a three-letter type prefix followed by the property
                        ' name. For example, "strSurname" gives the type "str" and the property
                        ' "Surname", which CallByName sets on the entity.
                        strDataType = Left$(strFieldName, 3)
                        strRawFieldName = Mid$(strFieldName, 4)

                        ' With qgFieldsAll every column is copied. With qgFieldsKey only the
                        ' primary and foreign key columns are copied, and all other properties
                        ' keep the entity's own defaults.
                        If (vlngFields = TorteTecFieldSelectionEnum.qgFieldsAll) Or ((vlngFields = TorteTecFieldSelectionEnum.qgFieldsKey) And (strKeyPrefix = "lngPK" Or strKeyPrefix = "lngFK")) Then

                            Select Case LCase$(strDataType)
                                Case "str"

                                    ' IIf evaluates both branches, but the Value read is harmless
                                    ' here. Only the Null test decides which value is passed to
                                    ' the property.
                                    CallByName(objEntity, strRawFieldName, CallType.Set, IIf(IsDBNull(.Fields(lngFieldCount).Value) = True, "", .Fields(lngFieldCount).Value))

                                Case "dbl"

                                    CallByName(objEntity, strRawFieldName, CallType.Set, IIf(IsDBNull(.Fields(lngFieldCount).Value) = True, 0.0, .Fields(lngFieldCount).Value))

                                Case "lng"

                                    CallByName(objEntity, strRawFieldName, CallType.Set, IIf(IsDBNull(.Fields(lngFieldCount).Value) = True, -1, .Fields(lngFieldCount).Value))

                                Case "bln"

                                    CallByName(objEntity, strRawFieldName, CallType.Set, IIf(IsDBNull(.Fields(lngFieldCount).Value) = True, False, .Fields(lngFieldCount).Value))

                                Case "dtm"

                                    CallByName(objEntity, strRawFieldName, CallType.Set, IIf(IsDBNull(.Fields(lngFieldCount).Value) = True, #1/1/1800#, .Fields(lngFieldCount).Value))

                                Case Else
                                    ' Unknown data type

                            End Select

                        End If

                    Next lngFieldCount

                    ' Advancing before the Loop test is what ends the walk at EOF. Without it the
                    ' same row would be added forever.
                    .MoveNext()

                Loop

                objEntity = Nothing
                CopyGenericRstToColl = True

            Else
                CopyGenericRstToColl = False

            End If

        End With

        ' Writes the total field count to the debug output only. It has no effect on the result.
        Debug.Print(CStr(lngFieldsRead))

        Exit Function
ErrLabel:

        ' Error 438 means the entity has no property matching the column name. Resume Next skips
        ' just that assignment and carries on with the remaining fields and rows.
        If Err.Number = 438 Then
            CopyGenericRstToColl = False
            Resume Next
        End If

        ' Errors whose source is this application get the class and procedure name as their
        ' source. Errors from other components keep their own source, so the caller can see where
        ' they began.
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & "CopyGenericRstToColl"
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function


    ' Function    : CopyEmployeesForCompanyRstToColl
    ' Description : Populates a Collection of Employees for a given company from the supplied recordset.
    ' Arguments   : rrstEmployees - Populated recordset containing the returned data.
    '               rcolEmployees - A collection to receive the employee data.

    Private Function CopyEmployeesForCompanyRstToColl(ByRef rrstEmployees As ADODB.Recordset _
                                                      , ByRef rcolEmployees As clsEmployeesForCompanys _
                                                      , Optional ByVal vlngLevel As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone) As Boolean

        Const THIS_PROC As String = "CopyEmployeesForCompanyRstToColl"

        Dim colEmployees As clsEmployeesForCompanys
        Dim objEntity As clsEmployeesForCompany

        On Error GoTo ErrLabel

        'Initialise Success:
        CopyEmployeesForCompanyRstToColl = False

        ' The collection is built separately and only given to the caller at the end. The caller's
        ' reference therefore changes only if the copy gets that far without raising.
        colEmployees = New clsEmployeesForCompanys
        objEntity = New clsEmployeesForCompany

        With rrstEmployees

            ' Only BOF is tested. A recordset with no rows is at BOF, so it goes to the False
            ' branch below.
            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    objEntity = colEmployees.Add("")

                    ' At the default level each row becomes a full employee record. At any other
                    ' level the row is a summary, and only the column for that level is read.
                    If vlngLevel = qgDisplayLevelsEnum.qgDisplayLevelNone Then
                        objEntity.PKEmployee = .Fields("lngPKEmployee").Value ' Long type
                        objEntity.FKLUTitle = .Fields("lngFKLUTitle").Value ' Long type
                        objEntity.FKLUPayrollStatus = .Fields("lngFKLUPayrollStatus").Value ' Long type
                        objEntity.FKDepartment = .Fields("lngFKDepartment").Value ' Long type
                        objEntity.FKDivision = .Fields("lngFKDivision").Value ' Long type
                        objEntity.FKLocation = .Fields("lngFKLocation").Value ' Long type
                        objEntity.FKCompany = .Fields("lngFKCompany").Value ' Long type
                        ' Prefixing "" turns a database Null into an empty string. The Long and
                        ' Boolean fields are assigned directly, so those columns are expected not
                        ' to be Null.
                        objEntity.StaffNo = "" & .Fields("strStaffNO").Value ' String type
                        objEntity.Surname = "" & .Fields("strSurname").Value ' String type
                        objEntity.Forenames = "" & .Fields("strForenames").Value ' String type
                        objEntity.Gender = .Fields("lngGender").Value ' Long type
                        objEntity.CurTaxCode = "" & .Fields("strCurTaxCode").Value ' String type
                        objEntity.Postcode = "" & .Fields("strPostCode").Value ' String type
                        objEntity.LastPayWM = .Fields("lngLastPayWM").Value ' Long type
                        objEntity.LastTaxWM = .Fields("lngLastTaxWM").Value ' Long type
                        objEntity.LastPayStatus = .Fields("lngLastPayStatus").Value ' Long type
                        objEntity.PayFrequencyDescription = "" & .Fields("strPayFrequency").Value ' String type
                        objEntity.PayRollStatus = "" & .Fields("strPayrollStatus").Value ' String type
                        objEntity.StartPayWM = "" & .Fields("lngStartPayWM").Value ' Long type
                        objEntity.Notes = "" & .Fields("strNotes").Value ' String type
                        objEntity.Subcontractor = .Fields("blnSubcontractor").Value '    Boolean type
                        objEntity.Locked = .Fields("blnLocked").Value '      Boolean type
                        objEntity.FPSSubmitted = .Fields("blnFPSSubmitted").Value '      Boolean type
                        If IsDBNull(.Fields("dtmLockedDate").Value) = True Then
                            objEntity.LockedDate = #1/1/1800#
                        Else
                            objEntity.LockedDate = .Fields("dtmLockedDate").Value ' Date type
                        End If
                        objEntity.LockedBy = "" & .Fields("strLockedBy").Value ' String type
                    Else
                        objEntity.PKEmployee = -1
                        objEntity.FKLUTitle = -1
                        objEntity.FKLUPayrollStatus = -1
                        Select Case vlngLevel
                            Case qgDisplayLevelsEnum.qgDisplayLevelNone
                                ' Do nothing.
                            Case qgDisplayLevelsEnum.qgDisplayLevelDepartments
                                ' Department level keeps only the department key. The division and
                                ' location levels below each keep just their own key in the same
                                ' way.
                                objEntity.FKDepartment = .Fields("lngFKDepartment").Value ' Long type
                                objEntity.FKDivision = -1
                                objEntity.FKLocation = -1
                            Case qgDisplayLevelsEnum.qgDisplayLevelDivisions
                                objEntity.FKDepartment = -1
                                objEntity.FKDivision = .Fields("lngFKDivision").Value ' Long type
                                objEntity.FKLocation = -1
                            Case qgDisplayLevelsEnum.qgDisplayLevelLocations
                                objEntity.FKDepartment = -1
                                objEntity.FKDivision = -1
                                objEntity.FKLocation = .Fields("lngFKLocation").Value ' Long type
                        End Select
                        objEntity.StaffNo = "" & ""
                        objEntity.Surname = "" & ""
                        objEntity.Forenames = "" & ""
                        objEntity.Gender = -1
                        objEntity.CurTaxCode = "" & ""
                        objEntity.Postcode = "" & ""
                        objEntity.LastPayWM = -1
                        objEntity.LastTaxWM = -1
                        objEntity.LastPayStatus = -1
                        objEntity.PayFrequencyDescription = "" & ""
                        objEntity.PayRollStatus = "" & ""
                        objEntity.Locked = False
                        objEntity.LockedDate = #1/1/1800#
                        objEntity.LockedBy = "" & ""
                        objEntity.FPSSubmitted = False '      Boolean type
                    End If
                    .MoveNext()

                Loop

                objEntity = Nothing
                CopyEmployeesForCompanyRstToColl = True

            Else
                CopyEmployeesForCompanyRstToColl = False

            End If

        End With

        ' Whichever branch ran above, the caller receives the new collection and the function
        ' returns True. A recordset with no rows therefore yields an empty collection and True.
        rcolEmployees = colEmployees
        objEntity = Nothing
        colEmployees = Nothing

        CopyEmployeesForCompanyRstToColl = True

        Exit Function

ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ' Function      : Convert Non DB String.
    ' Purpose       : Adds database string marks.
    ' Arguments     : <String>.
    ' Return        : <string> converted to database string.

    Private Function MakeDBString(ByVal vstrNonDBString As String) As String

        Const THIS_PROC As String = "MakeDBString"

        Dim strDBString As String

        On Error GoTo ErrLabel

        strDBString = ""

        ' Escaping depends on the class-level database type. For example, "O'Neil" becomes
        ' "O''Neil" for the SQL Server types, stays as it is for Access 97, and becomes "" for any
        ' other type.
        Select Case mlngDatabaseType
            Case enumClientAccessSQL80, enumClientAccessSQL70
                ' Replace with a double apostrophe
                strDBString = Replace$(vstrNonDBString, "'", "''")

            Case enumClientAccessAccess97

                ' Access 97 database type.
                strDBString = vstrNonDBString

            Case Else
                strDBString = ""

        End Select

        MakeDBString = strDBString

        Exit Function

ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ' Function:      Convert db string.
    ' Purpose:       Converts quality gold db string into a non-DB string.
    ' Arguments:     vstrDBString - string to be converted.
    ' Returns:       Converted string.

    Private Function MakeNonDBString(ByVal vstrDBString As String) As String

        Const THIS_PROC As String = "MakeNonDBString"

        Dim strNonDBString As String

        On Error GoTo ErrLabel

        strNonDBString = ""

        ' This reverses MakeDBString. For example, "O''Neil" becomes "O'Neil" for the SQL Server
        ' types, Access 97 text is returned unchanged, and an unrecognised type returns "".
        Select Case mlngDatabaseType
            Case enumClientAccessSQL80, enumClientAccessSQL70
                ' Replace double apostrophe(s) with a single apostrophe
                strNonDBString = Replace$(vstrDBString, "''", "'")

            Case enumClientAccessAccess97
                ' Access 97 database type.
                strNonDBString = vstrDBString

            Case Else

        End Select

        MakeNonDBString = strNonDBString

        Exit Function

ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

#End Region

#Region "Class Framework"

    ''' <summary>
    ''' Creates the data-access object that every select method in this class passes its command to.
    ''' It must exist before any of them is called.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mobjQtacDA = New GALNETECDA.clsQTACDA

    End Sub

    ''' <summary>
    ''' The constructor runs the initialiser, so mobjQtacDA is ready as soon as the object exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        ' An open shared connection is closed before its reference is dropped. The data-access
        ' object is then released as well.
        If Not mcnnTorteTec Is Nothing Then
            If mcnnTorteTec.State = ObjectStateEnum.adStateOpen Then
                mcnnTorteTec.Close()
            End If
            mcnnTorteTec = Nothing
        End If

        If Not mobjQtacDA Is Nothing Then
            mobjQtacDA = Nothing
        End If

    End Sub


#End Region

#Region "QuALIty Gold Previously Qcd data"

    Public Function TorteTecReturnConnection(ByRef rCnnTorteTec As ADODB.Connection) As Boolean

        'Return connection to TorteTec database

        ' Primarily used so that single connection can be returned.

        'Returns True if successful, False otherwise

        Const THIS_PROC As String = "TorteTecReturnConnection"

        On Error GoTo ErrLabel

        ' Hands the caller the class's single shared ADO connection rather than a new one. If
        ' there is no connection, the argument is left as it was and the function returns its
        ' default of False.
        If Not mcnnTorteTec Is Nothing Then
            rCnnTorteTec = mcnnTorteTec
            TorteTecReturnConnection = True
        End If

        Exit Function

ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ReturnSQLConnection(ByRef rCnnTorteTec As System.Data.SqlClient.SqlConnection) As Boolean

        'Return sql client connection to TorteTec database

        ' Primarily used so that single connection can be returned.

        'Returns True if successful, False otherwise

        Const THIS_PROC As String = "ReturnSQLConnection"

        On Error GoTo ErrLabel

        ' Works the same way as TorteTecReturnConnection, but for the SqlClient connection held in
        ' mcnnSQLQGold.
        If Not mcnnSQLQGold Is Nothing Then
            rCnnTorteTec = mcnnSQLQGold
            ReturnSQLConnection = True
        End If

        Exit Function

ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function TorteTecSelectReportDeptDivLocByReportCompany(ByVal vlngFKCompany As Integer, ByVal vlngFKReport As Integer, ByRef rcolReportDeptDivLocs As clsReportDeptDivLocs) As Boolean

        Const THIS_PROC As String = "TorteTecSelectReportDeptDivLocByReportCompany"

        Dim objCmd As ADODB.Command
        Dim rstTemp As ADODB.Recordset

        On Error GoTo ErrLabel

        'Initialise Success:
        TorteTecSelectReportDeptDivLocByReportCompany = False

        ' A keyset cursor with read-only locking is used. The cursor location comes from the
        ' class-level CursorLocationProperty setting.
        rstTemp = New ADODB.Recordset
        With rstTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        With objCmd
            .CommandTimeout = TimeDelay
            ' Runs on the shared connection, so that connection must already be open when this
            ' method is called.
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectReportDeptDivLocByReportCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' ADO passes parameters in the order they are appended, so the report key must come
            ' before the company key to match the stored procedure.
            .Parameters.Append(.CreateParameter("lngFKReport:", adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKReport))
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        ' The copier runs only when the data-access call reports success. A failed fetch returns
        ' False without touching the caller's collection.
        TorteTecSelectReportDeptDivLocByReportCompany = mobjQtacDA.QtacGetRecordset(objCmd, rstTemp, 1)
        If TorteTecSelectReportDeptDivLocByReportCompany Then
            TorteTecSelectReportDeptDivLocByReportCompany = CopyRstToCollForReportDeptDivLoc(rstTemp, rcolReportDeptDivLocs)
        End If

        ' Both the command and the recordset are local, so dropping them here leaves only the
        ' filled collection with the caller.
        objCmd = Nothing
        rstTemp = Nothing

        Exit Function
ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function TorteTecSelectTaxCreditAdvanceForCompany(ByVal vlngFKCompany As Integer, ByRef rcolTaxCreditAdv As clsTaxCreditAdvances) As Boolean

        Const THIS_PROC As String = "TorteTecSelectTaxCreditAdvanceForCompany"

        On Error GoTo ErrLabel

        Exit Function
ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function


    Public Function TorteTecSelectTaxCreditsForEmployee(ByVal vlngFKEmployee As Integer, ByRef rcolTaxCredits As clsTaxCredits) As Boolean

        Const THIS_PROC As String = "TorteTecSelectTaxCreditsForEmployee"

        Dim objCmd As ADODB.Command
        Dim rstTemp As ADODB.Recordset

        On Error GoTo ErrLabel

        'Initialise Success:
        TorteTecSelectTaxCreditsForEmployee = False

        ' The same read-only keyset recordset is used as in the report selection above.
        rstTemp = New ADODB.Recordset
        With rstTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        With objCmd
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectTaxCreditsForEmployee"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' This procedure takes a single input parameter, the employee key.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        ' As in the other selects, the collection is filled only after a successful fetch, and its
        ' copier's result becomes the return value.
        TorteTecSelectTaxCreditsForEmployee = mobjQtacDA.QtacGetRecordset(objCmd, rstTemp, 1)
        If TorteTecSelectTaxCreditsForEmployee Then
            TorteTecSelectTaxCreditsForEmployee = CopyRstToCollForTaxCredit(rstTemp, rcolTaxCredits)
        End If

        objCmd = Nothing
        rstTemp = Nothing

        Exit Function
ErrLabel:
        Select Case UCase$(Err.Source)
            Case UCase$(My.Application.Info.Title)
                Err.Source = "clsQTACBL." & THIS_PROC
            Case Else
                'Leave the source unchanged:
        End Select
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

#End Region

End Class
