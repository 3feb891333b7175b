' Maps three kinds of records (default user-management settings, departments and department
' costing) between their business objects and ADO. Each Append function pushes one object's
' properties onto a caller-supplied ADODB.Command as input parameters, in a fixed order. Each
' CopyRst function walks a recordset from its first row and builds a brand-new collection, turning
' DBNull columns into -1, False or "". On the way out, those -1 and "" values are sent back
' unchanged, and in the department case they decide whether a new GUID is issued. Every error
' handler re-raises, so callers get either True/False from a normal run or an exception.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports VB = Microsoft.VisualBasic
Imports GalneRen

Partial Public Class clsQTACBL

    '**********************************************************************
    '*** Private methods FOR default Tables
    '**********************************************************************
    Private Function AppendDefaultUserManagementQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
          vobjDefaultUserManagement As clsDefaultUserManagement) As Boolean
        'Input:  command gold to add the parameters
        'Output: provides True if successful other wise False

        On Error GoTo Err_Renamed

        ' Fifteen input parameters are appended, fourteen booleans and one integer, in the exact
        ' sequence the command receives them; adding, removing or reordering one means changing
        ' the command text that consumes them as well. The primary key PKDefaultUserManagement is
        ' not among them.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("blnChangeEmployee:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ChangeEmployee))
            .Parameters.Append(.CreateParameter("blnDeleteEmployee:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.DeleteEmployee))
            .Parameters.Append(.CreateParameter("blnViewEmployee:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ViewEmployee))
            .Parameters.Append(.CreateParameter("blnBackProcessEmployee:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.BackProcessEmployee))
            .Parameters.Append(.CreateParameter("blnViewCompany:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ViewCompany))
            .Parameters.Append(.CreateParameter("blnChangeCompany:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ChangeCompany))
            .Parameters.Append(.CreateParameter("blnFBI:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.FBI))
            .Parameters.Append(.CreateParameter("blnSupervisor:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.Supervisor))
            .Parameters.Append(.CreateParameter("blnAllowPayrollMode:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.AllowPayrollMode))
            .Parameters.Append(.CreateParameter("blnShowReportSelection:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ShowReportSelection))
            .Parameters.Append(.CreateParameter("blnCreateCompanies:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.CreateCompanies))
            .Parameters.Append(.CreateParameter("blnBackupAllowed:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.BackupAllowed))
            .Parameters.Append(.CreateParameter("blnHideBulletinMsg:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.HideBulletinMsg))
            ' If this link was loaded from a null column, CopyRstToCollForDefaultUserManagement
            ' stored -1, and that -1 is bound here as an ordinary integer, not as a null.
            .Parameters.Append(.CreateParameter("lngFKDefaultUserManagementPreviousYear:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.FKDefaultUserManagementPreviousYear))
            .Parameters.Append(.CreateParameter("blnProcessPortalUpdates:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDefaultUserManagement.ProcessPortalUpdates))

        End With

        'Success
        AppendDefaultUserManagementQueryParams = True

        ' Leaving here keeps the success path from falling into the handler below, which would
        ' otherwise re-raise whatever Err held.
        Exit Function

Err_Renamed:
        '
        With Err
            ' Only errors whose Source is this assembly's name are relabelled with this method's
            ' name, so errors raised by ADO or other libraries keep their own source; in every
            ' case the error is re-raised, so this function never returns False.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendDefaultUserManagementQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Builds a new collection holding one object per row of rst and assigns it to rcol, returning
    ''' True when the recordset had rows and False when it was empty.
    ''' </summary>
    Private Function CopyRstToCollForDefaultUserManagement(ByRef rst As ADODB.Recordset, _
                            ByRef rcol As clsDefaultUserManagements) As Boolean
        'Copy the records from the resultset to the result collection

        On Error GoTo Err_Renamed

        Dim colTemp As clsDefaultUserManagements
        Dim objTemp As clsDefaultUserManagement

        ' A fresh collection is used so rows are never merged into whatever rcol held before; the
        ' object created on the next line is replaced by the first Add and is not otherwise used.
        colTemp = New clsDefaultUserManagements
        objTemp = New clsDefaultUserManagement

        With rst
            ' Not .BOF serves as the has-rows test, since an empty ADO recordset starts with BOF
            ' set.
            If Not .BOF Then
                ' Rewinding first means rows the caller may already have stepped past are still
                ' copied.
                .MoveFirst()
                Do While Not .EOF

                    ' The object returned by Add is the one filled in below, so each row's values
                    ' end up on the item held by colTemp.
                    objTemp = colTemp.Add("")
                    ' Every column gets the same null check: key and integer columns become -1,
                    ' flags become False. For example, a row with a null
                    ' lngPKDefaultUserManagement yields PKDefaultUserManagement = -1.
                    If IsDBNull(.Fields("lngPKDefaultUserManagement").Value) Then
                        objTemp.PKDefaultUserManagement = -1
                    Else
                        ' With Option Strict Off, the field's Object value is converted implicitly
                        ' to the property's type here and in the assignments below.
                        objTemp.PKDefaultUserManagement = .Fields("lngPKDefaultUserManagement").Value
                    End If
                    If IsDBNull(.Fields("blnChangeEmployee").Value) Then
                        objTemp.ChangeEmployee = False
                    Else
                        objTemp.ChangeEmployee = .Fields("blnChangeEmployee").Value
                    End If
                    If IsDBNull(.Fields("blnDeleteEmployee").Value) Then
                        objTemp.DeleteEmployee = False
                    Else
                        objTemp.DeleteEmployee = .Fields("blnDeleteEmployee").Value
                    End If
                    If IsDBNull(.Fields("blnViewEmployee").Value) Then
                        objTemp.ViewEmployee = False
                    Else
                        objTemp.ViewEmployee = .Fields("blnViewEmployee").Value
                    End If
                    If IsDBNull(.Fields("blnBackProcessEmployee").Value) Then
                        objTemp.BackProcessEmployee = False
                    Else
                        objTemp.BackProcessEmployee = .Fields("blnBackProcessEmployee").Value
                    End If
                    If IsDBNull(.Fields("blnViewCompany").Value) Then
                        objTemp.ViewCompany = False
                    Else
                        objTemp.ViewCompany = .Fields("blnViewCompany").Value
                    End If
                    If IsDBNull(.Fields("blnChangeCompany").Value) Then
                        objTemp.ChangeCompany = False
                    Else
                        objTemp.ChangeCompany = .Fields("blnChangeCompany").Value
                    End If
                    If IsDBNull(.Fields("blnFBI").Value) Then
                        objTemp.FBI = False
                    Else
                        objTemp.FBI = .Fields("blnFBI").Value
                    End If
                    If IsDBNull(.Fields("blnSupervisor").Value) Then
                        objTemp.Supervisor = False
                    Else
                        objTemp.Supervisor = .Fields("blnSupervisor").Value
                    End If
                    If IsDBNull(.Fields("blnAllowPayrollMode").Value) Then
                        objTemp.AllowPayrollMode = False
                    Else
                        objTemp.AllowPayrollMode = .Fields("blnAllowPayrollMode").Value
                    End If
                    If IsDBNull(.Fields("blnShowReportSelection").Value) Then
                        objTemp.ShowReportSelection = False
                    Else
                        objTemp.ShowReportSelection = .Fields("blnShowReportSelection").Value
                    End If
                    If IsDBNull(.Fields("blnCreateCompanies").Value) Then
                        objTemp.CreateCompanies = False
                    Else
                        objTemp.CreateCompanies = .Fields("blnCreateCompanies").Value
                    End If
                    If IsDBNull(.Fields("blnBackupAllowed").Value) Then
                        objTemp.BackupAllowed = False
                    Else
                        objTemp.BackupAllowed = .Fields("blnBackupAllowed").Value
                    End If
                    If IsDBNull(.Fields("blnHideBulletinMsg").Value) Then
                        objTemp.HideBulletinMsg = False
                    Else
                        objTemp.HideBulletinMsg = .Fields("blnHideBulletinMsg").Value
                    End If
                    ' A null previous-year link becomes -1, the same value
                    ' AppendDefaultUserManagementQueryParams sends back when the object is saved.
                    If IsDBNull(.Fields("lngFKDefaultUserManagementPreviousYear").Value) Then
                        objTemp.FKDefaultUserManagementPreviousYear = -1
                    Else
                        objTemp.FKDefaultUserManagementPreviousYear = .Fields("lngFKDefaultUserManagementPreviousYear").Value
                    End If
                    If IsDBNull(.Fields("blnProcessPortalUpdates").Value) Then
                        objTemp.ProcessPortalUpdates = False
                    Else
                        objTemp.ProcessPortalUpdates = .Fields("blnProcessPortalUpdates").Value
                    End If

                    ' MoveNext must stay at the end of the loop body; without it EOF is never
                    ' reached and the loop does not end.
                    .MoveNext()
                Loop
                objTemp = Nothing
                CopyRstToCollForDefaultUserManagement = True
            Else
                ' An empty recordset is not an error; the caller just gets False together with an
                ' empty collection.
                CopyRstToCollForDefaultUserManagement = False
            End If
        End With

        ' rcol is replaced even when no rows were read, so after a False result the caller holds
        ' an empty collection, not its earlier one.
        rcol = colTemp

        '=== tidy up ===
        objTemp = Nothing
        colTemp = Nothing
        '==============
        Exit Function

Err_Renamed:
        With Err

            ' ADO raises 3265 when a named field is not in the Fields collection; resuming lets
            ' the copy continue when the query omits one of the columns read above.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Unlike the Append functions, this compares Source case-insensitively with the
            ' application Title rather than the assembly name; only on a match is the method name
            ' substituted before re-raising.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForDefaultUserManagement"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
    '**********************************************************************
    '*** Private methods FOR department
    '**********************************************************************
    Private Function AppendDepartmentQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
          vobjDepartment As clsDepartment) As Boolean
        'Input:  command gold to add the parameters
        'Output: provides True if successful other wise False

        On Error GoTo Err_Renamed

        ' Ten parameters are appended in a fixed order; the department's primary key is not one of
        ' them, but strID is, and it may be generated below.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.FKCompany))
            .Parameters.Append(.CreateParameter("blnModifiable:", ADODB.DataTypeEnum.adBoolean, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.Modifiable))
            ' Null strings are replaced with "" on the passed object itself, so after the call the
            ' caller's department holds "" where it held Nothing.
            If vobjDepartment.DepartmentName Is Nothing Then
                vobjDepartment.DepartmentName = ""
            End If
            ' The declared sizes 40, 10, 20 and 36 set the parameter lengths for the name, short
            ' code, GL code and ID.
            .Parameters.Append(.CreateParameter("strDepartmentName:", ADODB.DataTypeEnum.adVarChar, _
                    ADODB.ParameterDirectionEnum.adParamInput, 40, vobjDepartment.DepartmentName))
            If vobjDepartment.ShortCode Is Nothing Then
                vobjDepartment.ShortCode = ""
            End If
            .Parameters.Append(.CreateParameter("strShortCode:", ADODB.DataTypeEnum.adVarChar, _
                    ADODB.ParameterDirectionEnum.adParamInput, 10, vobjDepartment.ShortCode))
            If vobjDepartment.DepartmentGLCode Is Nothing Then
                vobjDepartment.DepartmentGLCode = ""
            End If
            .Parameters.Append(.CreateParameter("strDepartmentGLCode:", ADODB.DataTypeEnum.adVarChar, _
                    ADODB.ParameterDirectionEnum.adParamInput, 20, vobjDepartment.DepartmentGLCode))
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("lngWPKDepartment:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.WPKDepartment))
            .Parameters.Append(.CreateParameter("lngFKDepartmentPreviousYear:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.FKDepartmentPreviousYear))
            .Parameters.Append(.CreateParameter("lngenmPortalStatus:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartment.enmPortalStatus))
            ' A GUID is issued only for a department with no primary key (below 1, such as the -1
            ' the reader stores for null) and no ID yet. For example, PK -1 with ID "" gets a new
            ' GUID, while PK 12 with ID "" keeps "". The value is written back onto the caller's
            ' object.
            If vobjDepartment.PKDepartment < 1 And (vobjDepartment.ID Is Nothing Or vobjDepartment.ID = "") Then
                vobjDepartment.ID = System.Guid.NewGuid.ToString
            End If
            ' NewGuid.ToString gives the 36-character hyphenated form, which matches the size of
            ' this parameter.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, _
                    ADODB.ParameterDirectionEnum.adParamInput, 36, vobjDepartment.ID))
        End With

        'Success
        AppendDepartmentQueryParams = True

        Exit Function

Err_Renamed:
        '
        With Err
            ' Same relabelling as the other Append functions: a Source equal to the assembly name
            ' is replaced with this method's name, and the error is always re-raised.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendDepartmentQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Same pattern as the settings reader. Nulls become -1 for integers, False for Modifiable and
    ''' "" for strings, and the collection is handed to rcol whether or not rows were found.
    ''' </summary>
    Private Function CopyRstToCollForDepartment(ByRef rst As ADODB.Recordset, _
                            ByRef rcol As clsDepartments) As Boolean
        'Copy the records from the resultset to the result collection

        On Error GoTo Err_Renamed

        Dim colTemp As clsDepartments
        Dim objTemp As clsDepartment

        colTemp = New clsDepartments
        objTemp = New clsDepartment

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF

                    objTemp = colTemp.Add("")
                    If IsDBNull(.Fields("lngPKDepartment").Value) Then
                        objTemp.PKDepartment = -1
                    Else
                        objTemp.PKDepartment = .Fields("lngPKDepartment").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objTemp.FKCompany = -1
                    Else
                        objTemp.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objTemp.Modifiable = False
                    Else
                        objTemp.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strDepartmentName").Value) Then
                        objTemp.DepartmentName = ""
                    Else
                        objTemp.DepartmentName = .Fields("strDepartmentName").Value
                    End If
                    If IsDBNull(.Fields("strShortCode").Value) Then
                        objTemp.ShortCode = ""
                    Else
                        objTemp.ShortCode = .Fields("strShortCode").Value
                    End If
                    If IsDBNull(.Fields("strDepartmentGLCode").Value) Then
                        objTemp.DepartmentGLCode = ""
                    Else
                        objTemp.DepartmentGLCode = .Fields("strDepartmentGLCode").Value
                    End If
                    ' The status columns also fall back to -1, so -1 is what
                    ' AppendDepartmentQueryParams will bind for them if the object is saved
                    ' unchanged.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objTemp.enmPortalRowStatus = -1
                    Else
                        objTemp.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If
                    If IsDBNull(.Fields("lngWPKDepartment").Value) Then
                        objTemp.WPKDepartment = -1
                    Else
                        objTemp.WPKDepartment = .Fields("lngWPKDepartment").Value
                    End If
                    If IsDBNull(.Fields("lngFKDepartmentPreviousYear").Value) Then
                        objTemp.FKDepartmentPreviousYear = -1
                    Else
                        objTemp.FKDepartmentPreviousYear = .Fields("lngFKDepartmentPreviousYear").Value
                    End If
                    If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
                        objTemp.enmPortalStatus = -1
                    Else
                        objTemp.enmPortalStatus = .Fields("lngenmPortalStatus").Value
                    End If
                    ' A null ID becomes "", which, together with a PKDepartment of -1, makes
                    ' AppendDepartmentQueryParams generate a fresh GUID on save.
                    If IsDBNull(.Fields("strID").Value) Then
                        objTemp.ID = ""
                    Else
                        objTemp.ID = .Fields("strID").Value
                    End If

                    ' Advancing here is what moves the loop toward EOF; each pass adds exactly one
                    ' department.
                    .MoveNext()
                Loop
                objTemp = Nothing
                CopyRstToCollForDepartment = True
            Else
                CopyRstToCollForDepartment = False
            End If
        End With

        ' As with the settings reader, the caller's reference is overwritten even for an empty
        ' result.
        rcol = colTemp

        '=== tidy up ===
        objTemp = Nothing
        colTemp = Nothing
        '==============
        Exit Function

Err_Renamed:
        With Err

            ' A field name missing from the recordset raises 3265; it is resumed so the remaining
            ' columns are still read.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Relabelled only when Source matches the application Title, compared
            ' case-insensitively, and then always re-raised.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForDepartment"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
    '**********************************************************************
    '*** Private methods FOR DepartmentCosting
    '**********************************************************************
    Private Function AppendDepartmentCostingQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
          ByVal vobjDepartmentCosting As clsDepartmentCosting) As Boolean
        'Input:  command gold to add the parameters
        'Output: provides True if successful other wise False

        On Error GoTo Err_Renamed

        ' Five parameters are appended in a fixed order. The object is passed ByVal and, unlike
        ' the department case, none of its properties are changed here.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartmentCosting.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartmentCosting.FKDepartment))
            ' The allocation share is bound as a double, so whatever scale the object holds it in
            ' goes through unchanged.
            .Parameters.Append(.CreateParameter("dblAllocationPercentage:", ADODB.DataTypeEnum.adDouble, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartmentCosting.AllocationPercentage))

            .Parameters.Append(.CreateParameter("lngDepartmentIndex:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartmentCosting.DepartmentIndex))
            ' As in the other mappings, a previous-year link that was null when read is -1 and is
            ' bound as that integer.
            .Parameters.Append(.CreateParameter("lngFKDepartmentCostingPreviousYear:", ADODB.DataTypeEnum.adInteger, _
                    ADODB.ParameterDirectionEnum.adParamInput, , vobjDepartmentCosting.FKDepartmentCostingPreviousYear))

        End With

        'Success
        AppendDepartmentCostingQueryParams = True

        Exit Function

Err_Renamed:
        '
        With Err
            ' Errors sourced from this assembly are relabelled with this method's name; every
            ' error is re-raised, so a failure surfaces as an exception rather than a False
            ' result.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendDepartmentCostingQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
