' Turns ADO recordsets of department-costing and division rows into their collection objects, and
' binds one division's properties as input parameters on an ADO command. Both copy methods rewind
' the recordset and create one collection item per row. They replace null columns with -1, 0,
' False or an empty string, so callers never see DBNull. AppendDivisionQueryParams appends its
' parameters in a fixed order, ending with the ID. Before binding, it writes empty strings and,
' for unsaved divisions, a new GUID back onto the division it is given. Errors are re-raised with
' the method name as their source, except error 3265 in the copy methods, which resumes instead.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports GALNETECDA
Imports GalneRen


Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset was not at BOF, so at least one row was copied, and False
    ''' when it was at BOF, as with an empty recordset. In both cases rcol is replaced by a newly
    ''' built collection, which is empty on False. If an error is raised, rcol is left as the caller
    ''' passed it.
    ''' </summary>
    Private Function CopyRstToCollForDepartmentCosting(ByRef rst As  _
            ADODB.Recordset, ByRef rcol As clsDepartmentCostings) As Boolean

        'DESCRIPTION:   Moves all the records in a recordset into a collection.

        'ARGUMENTS:     rst             The recordset to copy from.
        '               rcol            The collection to copy to.

        On Error GoTo CopyRstToCollForDepartmentCosting_Error

        Dim objDepartmentCostings As clsDepartmentCostings
        Dim objDepartmentCosting As clsDepartmentCosting

        objDepartmentCostings = New clsDepartmentCostings
        objDepartmentCosting = New clsDepartmentCosting

        With rst
            If Not (.BOF) Then

                ' Rewinds first, so every row is copied wherever the caller left the cursor.
                .MoveFirst()

                Do While Not .EOF

                    ' Each row gets a fresh item from the collection's Add, and every field below
                    ' is written onto that returned item.
                    objDepartmentCosting = objDepartmentCostings.Add("")

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngPKDepartmentCosting").Value) Then
                        ' Missing keys and indexes become -1 here and in the fields below, so "no
                        ' value" can be told apart from a real key.
                        objDepartmentCosting.PKDepartmentCosting = -1
                    Else
                        objDepartmentCosting.PKDepartmentCosting = .Fields("lngPKDepartmentCosting").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objDepartmentCosting.FKEmployee = -1
                    Else
                        objDepartmentCosting.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objDepartmentCosting.FKDepartment = -1
                    Else
                        objDepartmentCosting.FKDepartment = .Fields("lngFKDepartment").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("dblAllocationPercentage").Value) Then
                        ' Unlike the key and index columns, a null percentage becomes 0 rather
                        ' than -1.
                        objDepartmentCosting.AllocationPercentage = 0
                    Else
                        objDepartmentCosting.AllocationPercentage = .Fields("dblAllocationPercentage").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngDepartmentIndex").Value) Then
                        objDepartmentCosting.DepartmentIndex = -1
                    Else
                        objDepartmentCosting.DepartmentIndex = .Fields("lngDepartmentIndex").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngFKDepartmentCostingPreviousYear").Value) Then
                        objDepartmentCosting.FKDepartmentCostingPreviousYear = -1
                    Else
                        objDepartmentCosting.FKDepartmentCostingPreviousYear = .Fields("lngFKDepartmentCostingPreviousYear").Value
                    End If

                    ' Must stay the last step of the loop body; without it EOF is never reached
                    ' and the loop never ends.
                    .MoveNext()

                Loop

                objDepartmentCosting = Nothing
                CopyRstToCollForDepartmentCosting = True

            Else

                CopyRstToCollForDepartmentCosting = False

            End If

        End With

        ' Assigned after both branches, so the caller always receives the collection built here,
        ' even when no rows were copied.
        rcol = objDepartmentCostings

        objDepartmentCosting = Nothing
        objDepartmentCostings = Nothing

CopyRstToCollForDepartmentCosting_Exit:

        Exit Function

CopyRstToCollForDepartmentCosting_Error:

        With Err
            ' A missing column does not abort the copy; execution resumes after the failing
            ' statement and carries on with the remaining columns and rows.
            If Err.Number = 3265 Then
                'item not found in collection - just leave the
                'property value as nothing
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForDepartmentCosting"
            End If
            ' Re-raising keeps the original number and description, so the caller sees the same
            ' error that occurred here.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Appends eleven input parameters, and the order of the appends is the order in which values
    ''' reach the command's placeholders, so inserting or reordering one shifts every later value.
    ''' The function returns True on success; any failure is raised rather than returned as False.
    ''' Integer and boolean parameters pass size 0, while each varchar passes its declared length.
    ''' </summary>
    Private Function AppendDivisionQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjDivision As clsDivision) As Boolean
        On Error GoTo AppendDivisionQueryParams_Error

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.FKCompany))
            .Parameters.Append(.CreateParameter("blnModifiable:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.Modifiable))
            ' Nothing is swapped for an empty string before binding, and the swap also stays on
            ' the division object; the same applies to the three string properties below.
            If vobjDivision.DivisionName Is Nothing Then vobjDivision.DivisionName = ""
            .Parameters.Append(.CreateParameter("strDivisionName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 40, vobjDivision.DivisionName))
            If vobjDivision.ShortCode Is Nothing Then vobjDivision.ShortCode = ""
            .Parameters.Append(.CreateParameter("strShortCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjDivision.ShortCode))
            If vobjDivision.DivisionGLCode Is Nothing Then vobjDivision.DivisionGLCode = ""
            .Parameters.Append(.CreateParameter("strDivisionGLCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjDivision.DivisionGLCode))
            If vobjDivision.LogoLocation Is Nothing Then vobjDivision.LogoLocation = ""
            .Parameters.Append(.CreateParameter("strLogoLocation:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjDivision.LogoLocation))
            ' The two status values and the two division links are passed as plain integers,
            ' including the -1 that the division loader gives a null column.
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("lngWPKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.WPKDivision))
            .Parameters.Append(.CreateParameter("lngFKDivisionPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.FKDivisionPreviousYear))
            .Parameters.Append(.CreateParameter("lngenmPortalStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjDivision.enmPortalStatus))

            ' Only a division with no key yet (PKDivision 0 or the -1 loader default) and no ID
            ' receives a new GUID. For example, PKDivision -1 with ID Nothing is given a fresh
            ' 36-character GUID, while PKDivision 7 with an empty ID is sent unchanged.
            If vobjDivision.PKDivision < 1 And (vobjDivision.ID Is Nothing Or vobjDivision.ID = "") Then
                vobjDivision.ID = Guid.NewGuid.ToString
            End If
            ' Size 36 matches the length of the string produced by Guid.ToString.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjDivision.ID))

        End With

        AppendDivisionQueryParams = True

AppendDivisionQueryParams_Exit:

        Exit Function

AppendDivisionQueryParams_Error:

        With Err
            ' Unlike the copy methods, this compares the source to the assembly name,
            ' case-sensitively, before relabelling it with the method name.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendDivisionQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With      'err


    End Function

    ''' <summary>
    ''' Follows the same rewind, loop and return pattern as the department-costing copy: it returns
    ''' True only when the recordset was not at BOF, and rcol always receives the newly built
    ''' collection unless an error is raised.
    ''' </summary>
    Private Function CopyRstToCollForDivision(ByRef rst As _
            ADODB.Recordset, ByRef rcol As clsDivisions) As Boolean

        'DESCRIPTION:   Moves all the records in a recordset into a collection.

        'ARGUMENTS:     rst             The recordset to copy from.
        '               rcol            The collection to copy to.

        On Error GoTo CopyRstToCollForDivision_Error

        Dim objDivisions As clsDivisions
        Dim objDivision As clsDivision

        objDivisions = New clsDivisions
        objDivision = New clsDivision

        With rst
            If Not (.BOF) Then

                .MoveFirst()

                Do While Not .EOF

                    ' One new collection item is created per row, and each column below is copied
                    ' onto it.
                    objDivision = objDivisions.Add("")

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngPKDivision").Value) Then
                        objDivision.PKDivision = -1
                    Else
                        objDivision.PKDivision = .Fields("lngPKDivision").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objDivision.FKCompany = -1
                    Else
                        objDivision.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        ' A null flag reads as False, so a division with no stored value is
                        ' treated as not modifiable.
                        objDivision.Modifiable = False
                    Else
                        objDivision.Modifiable = .Fields("blnModifiable").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("strDivisionName").Value) Then
                        ' Null text columns become empty strings, so callers can use them without
                        ' Nothing checks.
                        objDivision.DivisionName = ""
                    Else
                        objDivision.DivisionName = .Fields("strDivisionName").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("strShortCode").Value) Then
                        objDivision.ShortCode = ""
                    Else
                        objDivision.ShortCode = .Fields("strShortCode").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("strDivisionGLCode").Value) Then
                        objDivision.DivisionGLCode = ""
                    Else
                        objDivision.DivisionGLCode = .Fields("strDivisionGLCode").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("strLogoLocation").Value) Then
                        objDivision.LogoLocation = ""
                    Else
                        objDivision.LogoLocation = .Fields("strLogoLocation").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        ' Null status and link columns become -1, the same value
                        ' AppendDivisionQueryParams later sends back as an integer.
                        objDivision.enmPortalRowStatus = -1
                    Else
                        objDivision.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngWPKDivision").Value) Then
                        objDivision.WPKDivision = -1
                    Else
                        objDivision.WPKDivision = .Fields("lngWPKDivision").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngFKDivisionPreviousYear").Value) Then
                        objDivision.FKDivisionPreviousYear = -1
                    Else
                        objDivision.FKDivisionPreviousYear = .Fields("lngFKDivisionPreviousYear").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
                        objDivision.enmPortalStatus = -1
                    Else
                        objDivision.enmPortalStatus = .Fields("lngenmPortalStatus").Value
                    End If

                    'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                    If IsDBNull(.Fields("strID").Value) Then
                        ' A null ID becomes an empty string. If the key is also null (PKDivision
                        ' -1), AppendDivisionQueryParams will then assign this division a new
                        ' GUID.
                        objDivision.ID = ""
                    Else
                        objDivision.ID = .Fields("strID").Value
                    End If

                    ' Must stay at the end of the loop, after every field has been read from the
                    ' current row.
                    .MoveNext()

                Loop

                objDivision = Nothing
                CopyRstToCollForDivision = True

            Else

                CopyRstToCollForDivision = False

            End If

        End With

        ' Replaces the caller's collection even when no rows were found, so the caller gets an
        ' empty collection rather than stale data.
        rcol = objDivisions

        objDivision = Nothing
        objDivisions = Nothing

CopyRstToCollForDivision_Exit:

        Exit Function

CopyRstToCollForDivision_Error:

        With Err
            ' Same resume-on-missing-column handling as the department-costing copy.
            If Err.Number = 3265 Then
                'item not found in collection - just leave the
                'property value as nothing
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                ' The method name is set as the source only when the error came from this
                ' application itself.
                .Source = "clsQTACBL.CopyRstToCollForDivision"
            End If
            ' The original error number and description are passed on unchanged.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Class
