' Two private helpers of clsQTACBL move data between ADO and the report objects. One reads an
' ADODB recordset row by row and builds a clsReportImportAnomalys collection, replacing database
' NULLs with -1 for numeric keys and "" for text. The other appends a fixed, ordered list of input
' parameters taken from a clsReportIRRemittance object onto an ADODB command. Both send unexpected
' errors to a handler that stamps the method name into Err.Source and re-raises, so callers see
' which helper failed.
Option Strict Off
Option Explicit On

Imports System.Math
Imports CYRITO.clsGeneralL
Imports CYRITO.clsGeneralSP
Imports CYRITO.clsExceptions
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset held at least one row and False when it was empty; in both
    ''' cases rcol is replaced by a freshly built collection on the normal path, so an empty
    ''' recordset yields an empty collection rather than leaving the caller's one untouched.
    ''' </summary>
    Private Function CopyRstToCollForReportImportAnomaly(ByRef rst As ADODB.Recordset, ByRef rcol As clsReportImportAnomalys) As Boolean

        On Error GoTo ProcError

        ' Built locally and handed to rcol only after the loop, so an error that is re-raised
        ' leaves rcol unassigned.
        Dim lcolReportImportAnomalys As New clsReportImportAnomalys
        Dim lobjReportImportAnomaly As New clsReportImportAnomaly

        With rst

            ' EOF and BOF are both True only for a recordset with no rows, which is the single
            ' case that skips the loop.
            If Not (.EOF And .BOF) Then
                ' Moves to the first row so the copy starts at the top even if the cursor was left
                ' elsewhere.
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets a new item created by the collection's Add, and the fields
                    ' below are written into that returned item.
                    lobjReportImportAnomaly = lcolReportImportAnomalys.Add("")
                    ' NULL numeric columns become -1. For example, a row with lngBatchCode NULL
                    ' and lngSequenceNumber 7 gives BatchCode -1 and SequenceNumber 7.
                    If IsDBNull(.Fields("lngPKReportImportAnomaly").Value) Then
                        lobjReportImportAnomaly.PKReportImportAnomaly = -1
                    Else
                        lobjReportImportAnomaly.PKReportImportAnomaly = .Fields("lngPKReportImportAnomaly").Value
                    End If

                    If IsDBNull(.Fields("lngBatchCode").Value) Then
                        lobjReportImportAnomaly.BatchCode = -1
                    Else
                        lobjReportImportAnomaly.BatchCode = .Fields("lngBatchCode").Value
                    End If

                    If IsDBNull(.Fields("lngSequenceNumber").Value) Then
                        lobjReportImportAnomaly.SequenceNumber = -1
                    Else
                        lobjReportImportAnomaly.SequenceNumber = .Fields("lngSequenceNumber").Value
                    End If

                    ' NULL text columns become "" instead of -1, so string properties never
                    ' receive a DBNull.
                    If IsDBNull(.Fields("strEmployee").Value) Then
                        lobjReportImportAnomaly.Employee = ""
                    Else
                        lobjReportImportAnomaly.Employee = .Fields("strEmployee").Value
                    End If

                    If IsDBNull(.Fields("strStaffNumber").Value) Then
                        lobjReportImportAnomaly.StaffNumber = ""
                    Else
                        lobjReportImportAnomaly.StaffNumber = .Fields("strStaffNumber").Value
                    End If

                    If IsDBNull(.Fields("strAnomaly").Value) Then
                        lobjReportImportAnomaly.Anomaly = ""
                    Else
                        lobjReportImportAnomaly.Anomaly = .Fields("strAnomaly").Value
                    End If

                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        lobjReportImportAnomaly.FKUser = -1
                    Else
                        lobjReportImportAnomaly.FKUser = .Fields("lngFKUser").Value
                    End If

                    If IsDBNull(.Fields("lngFKReportImportAnomalyPreviousYear").Value) Then
                        lobjReportImportAnomaly.FKReportImportAnomalyPreviousYear = -1
                    Else
                        lobjReportImportAnomaly.FKReportImportAnomalyPreviousYear = .Fields("lngFKReportImportAnomalyPreviousYear").Value
                    End If

                    ' Advancing before the next Do While test is what ends the loop at EOF;
                    ' without it the same row would be added forever.
                    .MoveNext()
                    ' Drops only the local reference; the item stays held by the collection.
                    lobjReportImportAnomaly = Nothing
                Loop
                CopyRstToCollForReportImportAnomaly = True
            Else
                CopyRstToCollForReportImportAnomaly = False
            End If

        End With

        ' Runs for both the empty and non-empty cases, since it sits after the If.
        rcol = lcolReportImportAnomalys

        lobjReportImportAnomaly = Nothing
        lcolReportImportAnomalys = Nothing

        Exit Function

ProcError:

        With Err()
            ' 3265 is ADO's item-not-found error, raised when a named field is absent from the
            ' recordset; execution resumes at the statement after the one that failed, so a
            ' missing column does not abort the whole copy.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Only errors whose source is this application (compared case-insensitively) get the
            ' method name, so errors raised by ADO or other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForReportImportAnomaly"
            End If
            ' Re-raising passes the error to the caller, so the function does not return normally
            ' after any error other than 3265.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Adds one input parameter per property of vobjReportIRRemittance and returns True once all
    ''' have been appended; any failure is re-raised instead of returning False.
    ''' </summary>
    Private Function AppendReportIRRemittanceQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjReportIRRemittance As clsReportIRRemittance) As Boolean

        On Error GoTo ProcError

        With rcmdTorteTec
            ' Parameters are appended in a fixed order, and that position decides which value
            ' lands where in the command's parameter list, so a new parameter must go in the
            ' matching position and not just at the end.
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.FKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.FKCompany))
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.FKLUTaxYear))
            .Parameters.Append(.CreateParameter("lngSection:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.Section))
            .Parameters.Append(.CreateParameter("lngPayPeriod:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.PayPeriod))
            .Parameters.Append(.CreateParameter("lngSortOrder:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SortOrder))
            ' A Nothing description is replaced by "" on the passed object itself before use, so
            ' the caller's object is changed too.
            If vobjReportIRRemittance.PayPeriodDesc Is Nothing Then vobjReportIRRemittance.PayPeriodDesc = ""
            ' The only variable-length parameter, so it alone gives a size, 50; the numeric
            ' parameters leave the size argument empty.
            .Parameters.Append(.CreateParameter("strPayPeriodDesc:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjReportIRRemittance.PayPeriodDesc))
            ' Money amounts go through as adDouble.
            .Parameters.Append(.CreateParameter("dblIncomeTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.IncomeTax))
            .Parameters.Append(.CreateParameter("dblSLoan:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SLoan))
            .Parameters.Append(.CreateParameter("dblTaxCredits:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.TaxCredits))
            .Parameters.Append(.CreateParameter("dblNetNic:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.NetNic))
            .Parameters.Append(.CreateParameter("dblSicknessPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SicknessPaymentRec))
            .Parameters.Append(.CreateParameter("dblMaternityPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.MaternityPaymentRec))
            .Parameters.Append(.CreateParameter("dblMaternityPaymentNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.MaternityPaymentNIComp))
            .Parameters.Append(.CreateParameter("dblPaternityPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.PaternityPaymentRec))
            .Parameters.Append(.CreateParameter("dblPaternityPaymentNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.PaternityPaymentNIComp))
            .Parameters.Append(.CreateParameter("dblAdoptionPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.AdoptionPaymentRec))
            .Parameters.Append(.CreateParameter("dblAdoptionPaymentNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.AdoptionPaymentNIComp))
            .Parameters.Append(.CreateParameter("dblSubContractorTax:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SubContractorTax))
            ' FKUser sits between the remittance amounts here, not at the end, so any added
            ' parameter must respect this exact position.
            .Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.FKUser))
            .Parameters.Append(.CreateParameter("dblSSPRec2:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SSPRec2))
            .Parameters.Append(.CreateParameter("dblNI2:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.NI2))
            .Parameters.Append(.CreateParameter("dblSSPPaid2:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SSPPaid2))
            .Parameters.Append(.CreateParameter("dblOrdPatPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.OrdPatPaymentRec))
            .Parameters.Append(.CreateParameter("dblAddPatPaymentRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.AddPatPaymentRec))
            .Parameters.Append(.CreateParameter("dblOrdPatPaymentNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.OrdPatPaymentNIComp))
            .Parameters.Append(.CreateParameter("dblAddPatPaymentNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.AddPatPaymentNIComp))
            .Parameters.Append(.CreateParameter("dblSharedPLRec:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SharedPLRec))
            .Parameters.Append(.CreateParameter("dblSharedPLNIComp:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjReportIRRemittance.SharedPLNIComp))

        End With

        AppendReportIRRemittanceQueryParams = True

        Exit Function

ProcError:
        With Err()
            ' Here the check is an exact, case-sensitive match against the assembly name, unlike
            ' the title comparison in CopyRstToCollForReportImportAnomaly.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendReportIRRemittanceQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function


    End Function


End Class
