' Copies ADO recordset rows into typed collections for temporary payslip pension rows and
' temporary tax code uplift rows, and binds one tax code uplift object's values as input
' parameters on an ADO command. Both copy routines walk the recordset from its first row, add one
' item per row to a new collection and hand that collection back through the ByRef argument.
' Database NULLs become fixed placeholder values: -1 for integer keys and codes, an empty string
' for text and 0.0 for amounts. Errors are re-raised to the caller with this class and method
' named as the source.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ADODB
Imports GalneRen
Imports GALNETECDA
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset held at least one row and False when it was empty; in both
    ''' cases rcol receives the new collection, so the caller never gets Nothing back from a normal
    ''' exit.
    ''' </summary>
    Private Function CopyRstToCollForTempPayslipPensions(ByRef rst As Recordset, ByRef rcol As clsTempPayslipPensionss) As Boolean
        On Error GoTo ErrorHandler
        Dim parrTempPayslipPensionss As New clsTempPayslipPensionss
        Dim blnSuccess As Boolean
        Dim pobjTempPayslipPensions As New clsTempPayslipPensions

        With rst
            ' An empty recordset has BOF set, so the whole copy is skipped and the empty
            ' collection is passed back with a False result.
            If .BOF = False Then
                ' Rewinds first so that all rows are copied even if the cursor was left part-way
                ' through the recordset by earlier code.
                Call .MoveFirst()
                Do While Not .EOF
                    ' The properties below are set on the object returned by Add, one object per
                    ' row, rather than on the object created in the declaration.
                    pobjTempPayslipPensions = parrTempPayslipPensionss.Add("")
                    'Test whether field contains a NULL value. IF so then assign NullValue to the corresponding
                    'property of the clsTempPayslipPension object
                    If IsDBNull(.Fields("lngPKTempPayslipPensions").Value) = True Then
                        ' A NULL key is stored as -1, so a row whose lngPKTempPayslipPensions is
                        ' NULL yields PKTempPayslipPensions = -1 and callers must treat -1 as "no
                        ' value".
                        pobjTempPayslipPensions.PKTempPayslipPensions = -1
                    Else
                        pobjTempPayslipPensions.PKTempPayslipPensions = .Fields("lngPKTempPayslipPensions").Value
                    End If

                    If IsDBNull(.Fields("lngFKUser").Value) = True Then
                        pobjTempPayslipPensions.FKUser = -1
                    Else
                        pobjTempPayslipPensions.FKUser = .Fields("lngFKUser").Value
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) = True Then
                        pobjTempPayslipPensions.FKPay = -1
                    Else
                        pobjTempPayslipPensions.FKPay = .Fields("lngFKPay").Value
                    End If

                    If IsDBNull(.Fields("lngPayWM").Value) = True Then
                        pobjTempPayslipPensions.PayWM = -1
                    Else
                        pobjTempPayslipPensions.PayWM = .Fields("lngPayWM").Value
                    End If

                    If IsDBNull(.Fields("lngFKEmployee").Value) = True Then
                        pobjTempPayslipPensions.FKEmployee = -1
                    Else
                        pobjTempPayslipPensions.FKEmployee = .Fields("lngFKEmployee").Value
                    End If

                    If IsDBNull(.Fields("strPensionFundName1").Value) = True Then
                        ' Missing fund names become empty strings, so a row with only one pension
                        ' fund has "" in PensionFundName2 and PensionFundName3.
                        pobjTempPayslipPensions.PensionFundName1 = ""
                    Else
                        pobjTempPayslipPensions.PensionFundName1 = .Fields("strPensionFundName1").Value
                    End If

                    If IsDBNull(.Fields("dblMPEE1").Value) = True Then
                        ' NULL amounts become 0.0, so a row with dblMPEE1 = 12.5 and dblMPER1 NULL
                        ' yields MPEE1 = 12.5 and MPER1 = 0.
                        pobjTempPayslipPensions.MPEE1 = 0.0
                    Else
                        pobjTempPayslipPensions.MPEE1 = .Fields("dblMPEE1").Value
                    End If

                    If IsDBNull(.Fields("dblMPER1").Value) = True Then
                        pobjTempPayslipPensions.MPER1 = 0.0
                    Else
                        pobjTempPayslipPensions.MPER1 = .Fields("dblMPER1").Value
                    End If

                    If IsDBNull(.Fields("strPensionFundName2").Value) = True Then
                        pobjTempPayslipPensions.PensionFundName2 = ""
                    Else
                        pobjTempPayslipPensions.PensionFundName2 = .Fields("strPensionFundName2").Value
                    End If

                    If IsDBNull(.Fields("dblMPEE2").Value) = True Then
                        pobjTempPayslipPensions.MPEE2 = 0.0
                    Else
                        pobjTempPayslipPensions.MPEE2 = .Fields("dblMPEE2").Value
                    End If

                    If IsDBNull(.Fields("dblMPER2").Value) = True Then
                        pobjTempPayslipPensions.MPER2 = 0.0
                    Else
                        pobjTempPayslipPensions.MPER2 = .Fields("dblMPER2").Value
                    End If

                    If IsDBNull(.Fields("strPensionFundName3").Value) = True Then
                        pobjTempPayslipPensions.PensionFundName3 = ""
                    Else
                        pobjTempPayslipPensions.PensionFundName3 = .Fields("strPensionFundName3").Value
                    End If

                    If IsDBNull(.Fields("dblMPEE3").Value) = True Then
                        pobjTempPayslipPensions.MPEE3 = 0.0
                    Else
                        pobjTempPayslipPensions.MPEE3 = .Fields("dblMPEE3").Value
                    End If

                    If IsDBNull(.Fields("dblMPER3").Value) = True Then
                        pobjTempPayslipPensions.MPER3 = 0.0
                    Else
                        pobjTempPayslipPensions.MPER3 = .Fields("dblMPER3").Value
                    End If

                    If IsDBNull(.Fields("lngPensionCalculationOperation").Value) = True Then
                        ' Follows the same -1 rule as the key columns, so a NULL operation code
                        ' cannot be told apart from a stored -1.
                        pobjTempPayslipPensions.PensionCalculationOperation = -1
                    Else
                        pobjTempPayslipPensions.PensionCalculationOperation = .Fields("lngPensionCalculationOperation").Value
                    End If

                    ' Without this step EOF would never become true and the loop would add items
                    ' for the same row forever.
                    Call .MoveNext()
                Loop
                pobjTempPayslipPensions = Nothing

                blnSuccess = True
            Else
                blnSuccess = False
            End If
        End With
        'Pass back the collection of clsTempPayslipPension objects
        rcol = parrTempPayslipPensionss

        'Tidy up before exit
        pobjTempPayslipPensions = Nothing
        ' Only the local reference is released here; the collection itself stays reachable through
        ' rcol.
        parrTempPayslipPensionss = Nothing

        'Assign return value
        CopyRstToCollForTempPayslipPensions = blnSuccess

        Exit Function

ErrorHandler:
        With Err
            ' ADO error 3265 is raised when a named field is not in the recordset; execution
            ' resumes at the statement after the one that failed, so the copy carries on with the
            ' remaining fields instead of aborting.
            If Err.Number = 3265 Then
                Resume Next
            Else
                ' Errors raised by this application are relabelled with this method's name so the
                ' caller can see where they began; errors from other sources keep their own
                ' source.
                If UCase(.Source) = UCase(My.Application.Info.Title) Then
                    .Source = "clsQTACBL.CopyRstToCollForTempPayslipPensions"
                End If
                .Raise(Err.Number, .Source, Err.Description)
            End If
        End With

    End Function

    ''' <summary>
    ''' Appends five input parameters built from the uplift object to the command's Parameters
    ''' collection; the key property is not bound. It returns True on success and otherwise raises,
    ''' so it never returns False.
    ''' </summary>
    Private Function AppendTempTaxCodeUpliftQueryParams(ByRef rcmdTorteTec As Command, _
            vobjTempTaxCodeUplift As clsTempTaxCodeUplift) As Boolean

        'This function pops all the parameter values from the object passed in as the second
        'parameter onto the command object passed in as a reference in the first parameter
        On Error GoTo ErrorHandler

        With rcmdTorteTec
            ' ADO hands parameters to the provider by position, so the order of these appends has
            ' to match the order of the parameters in the command's query text.
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempTaxCodeUplift.FKCompany))
            ' Nothing is replaced with "" before binding so that each text parameter receives an
            ' empty string rather than a null reference.
            If vobjTempTaxCodeUplift.EmployeeNumber Is Nothing Then vobjTempTaxCodeUplift.EmployeeNumber = ""
            ' The sizes passed here (20 for the number, 100 for the name, 8 for each tax code) set
            ' the declared length of each adVarChar parameter.
            .Parameters.Append(.CreateParameter("strEmployeeNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjTempTaxCodeUplift.EmployeeNumber))
            If vobjTempTaxCodeUplift.EmployeeName Is Nothing Then vobjTempTaxCodeUplift.EmployeeName = ""
            .Parameters.Append(.CreateParameter("strEmployeeName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjTempTaxCodeUplift.EmployeeName))
            If vobjTempTaxCodeUplift.OldTaxCode Is Nothing Then vobjTempTaxCodeUplift.OldTaxCode = ""
            .Parameters.Append(.CreateParameter("strOldTaxCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 8, vobjTempTaxCodeUplift.OldTaxCode))
            If vobjTempTaxCodeUplift.NewTaxCode Is Nothing Then vobjTempTaxCodeUplift.NewTaxCode = ""
            .Parameters.Append(.CreateParameter("strNewTaxCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 8, vobjTempTaxCodeUplift.NewTaxCode))
        End With

        ' Reached only when every append succeeded; any failure jumps to the handler below, which
        ' raises rather than returning.
        AppendTempTaxCodeUpliftQueryParams = True

        Exit Function

ErrorHandler:
        With Err
            ' Unlike the copy routines, this handler compares the source with the assembly name
            ' case-sensitively and has no exception for error 3265, so every error is re-raised.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempTaxCodeUpliftQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns True when the recordset held at least one row and False when it was empty; either
    ''' way rcol receives the newly built collection of uplift objects.
    ''' </summary>
    Private Function CopyRstToCollForTempTaxCodeUplift(ByRef rst As Recordset, ByRef rcol As clsTempTaxCodeUplifts) As Boolean

        On Error GoTo ErrorHandler
        Dim parrTempTaxCodeUplifts As New clsTempTaxCodeUplifts
        Dim pobjTempTaxCodeUplift As New clsTempTaxCodeUplift
        Dim blnSuccess As Boolean

        With rst
            If .BOF = False Then
                Call .MoveFirst()
                Do While Not .EOF
                    pobjTempTaxCodeUplift = parrTempTaxCodeUplifts.Add("")
                    'Test whether field contains a NULL value. IF so then assign NullValue to the corresponding
                    'property of the clsTempTaxCodeUplift object
                    If IsDBNull(.Fields("lngPKTempTaxCodeUplift").Value) = True Then
                        ' A NULL key or company becomes -1, so a row with lngFKCompany NULL yields
                        ' FKCompany = -1.
                        pobjTempTaxCodeUplift.PKTempTaxCodeUplift = -1
                    Else
                        pobjTempTaxCodeUplift.PKTempTaxCodeUplift = .Fields("lngPKTempTaxCodeUplift").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) = True Then
                        pobjTempTaxCodeUplift.FKCompany = -1
                    Else
                        pobjTempTaxCodeUplift.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeNumber").Value) = True Then
                        ' NULL text columns become empty strings, matching the values
                        ' AppendTempTaxCodeUpliftQueryParams binds when a property is Nothing.
                        pobjTempTaxCodeUplift.EmployeeNumber = ""
                    Else
                        pobjTempTaxCodeUplift.EmployeeNumber = .Fields("strEmployeeNumber").Value
                    End If

                    If IsDBNull(.Fields("strEmployeeName").Value) = True Then
                        pobjTempTaxCodeUplift.EmployeeName = ""
                    Else
                        pobjTempTaxCodeUplift.EmployeeName = .Fields("strEmployeeName").Value
                    End If

                    If IsDBNull(.Fields("strOldTaxCode").Value) = True Then
                        pobjTempTaxCodeUplift.OldTaxCode = ""
                    Else
                        pobjTempTaxCodeUplift.OldTaxCode = .Fields("strOldTaxCode").Value
                    End If

                    If IsDBNull(.Fields("strNewTaxCode").Value) = True Then
                        pobjTempTaxCodeUplift.NewTaxCode = ""
                    Else
                        pobjTempTaxCodeUplift.NewTaxCode = .Fields("strNewTaxCode").Value
                    End If

                    Call .MoveNext()
                Loop
                pobjTempTaxCodeUplift = Nothing

                blnSuccess = True
            Else
                ' BOF is set on an empty recordset, so no rows are read and the empty collection
                ' goes back with a False result.
                blnSuccess = False
            End If
        End With
        'Pass back the collection of clsTempTaxCodeUplift objects
        rcol = parrTempTaxCodeUplifts

        'Tidy up before exit
        pobjTempTaxCodeUplift = Nothing
        parrTempTaxCodeUplifts = Nothing

        'Assign return value
        CopyRstToCollForTempTaxCodeUplift = blnSuccess

        Exit Function

ErrorHandler:
        With Err
            ' A field name that the recordset does not contain raises 3265; resuming at the next
            ' statement lets the remaining fields still be copied.
            If Err.Number = 3265 Then
                Resume Next
            Else
                If UCase(.Source) = UCase(My.Application.Info.Title) Then
                    .Source = "clsQTACBL.CopyRstToCollForTempTaxCodeUplift"
                End If
                ' The original error number and description are kept, so callers can test for
                ' specific ADO errors after the source has been relabelled.
                .Raise(Err.Number, .Source, Err.Description)
            End If
        End With

    End Function
End Class
