' Moves clsIRRemittanceExcludeCT data between objects and ADODB.
' AppendIRRemittanceExcludeCTQueryParams writes one object's values onto a command as input
' parameters. CopyRstToCollForIRRemittanceExcludeCT reads every row of a recordset into a new
' clsIRRemittanceExcludeCTs collection, one item per row. The write side sends the same fields as
' the read side, in the same order, except for lngPKReportIRRemittance, which is only read. Both
' methods are Private to clsQTACBL and pass failures back to the caller by re-raising the error,
' relabelling its source only when the error came from this application.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends 29 input parameters in a fixed order: six integers, the description string, then the
    ''' money values, with lngFKUser placed among the doubles. The order of the Append calls is the
    ''' order the parameters take in the command, so adding, removing or moving one here changes
    ''' which value lands in every later slot. It returns True once all are appended; a failure is
    ''' raised to the caller instead of returning False.
    ''' </summary>
    Private Function AppendIRRemittanceExcludeCTQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjIRRemittanceExcludeCT As clsIRRemittanceExcludeCT) As Boolean
        ' If an Append fails partway through, the parameters already appended stay on the command
        ' when the error is re-raised.
        On Error GoTo Err_Handler
        'Purpose: appends params to a cmd
        With rcmdTorteTec
            ' Integer and double parameters leave the size argument empty because those types are
            ' fixed-width. The name text, including its trailing colon, is passed to
            ' CreateParameter as written.
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.FKLUPayFrequency))

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.FKCompany))

            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.FKLUTaxYear))

            .Parameters.Append(.CreateParameter("lngSection:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.Section))

            .Parameters.Append(.CreateParameter("lngPayPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.PayPeriod))

            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SortOrder))

            ' Replaces a missing description with an empty string before the parameter is built.
            ' This writes back into the caller's object, so after the call its PayPeriodDesc is ""
            ' rather than Nothing.
            If vobjIRRemittanceExcludeCT.PayPeriodDesc Is Nothing Then
                vobjIRRemittanceExcludeCT.PayPeriodDesc = ""
            End If
            ' The only variable-length parameter, declared with a maximum size of 50.
            .Parameters.Append(.CreateParameter("strPayPeriodDesc:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjIRRemittanceExcludeCT.PayPeriodDesc))

            ' This and the following money fields are sent as adDouble, matching the dbl columns
            ' that CopyRstToCollForIRRemittanceExcludeCT reads back.
            .Parameters.Append(.CreateParameter("dblIncomeTax:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.IncomeTax))

            .Parameters.Append(.CreateParameter("dblSLoan:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SLoan))

            .Parameters.Append(.CreateParameter("dblTaxCredits:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.TaxCredits))

            .Parameters.Append(.CreateParameter("dblNetNic:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.NetNic))

            .Parameters.Append(.CreateParameter("dblSicknessPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SicknessPaymentRec))

            .Parameters.Append(.CreateParameter("dblMaternityPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.MaternityPaymentRec))

            .Parameters.Append(.CreateParameter("dblMaternityPaymentNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.MaternityPaymentNIComp))

            .Parameters.Append(.CreateParameter("dblPaternityPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.PaternityPaymentRec))

            .Parameters.Append(.CreateParameter("dblPaternityPaymentNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.PaternityPaymentNIComp))

            .Parameters.Append(.CreateParameter("dblAdoptionPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.AdoptionPaymentRec))

            .Parameters.Append(.CreateParameter("dblAdoptionPaymentNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.AdoptionPaymentNIComp))

            .Parameters.Append(.CreateParameter("dblSubContractorTax:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SubContractorTax))

            ' The user key is an integer but sits between SubContractorTax and the paternity
            ' values, so its position follows the expected parameter order rather than grouping by
            ' type.
            .Parameters.Append(.CreateParameter("lngFKUser:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.FKUser))

            .Parameters.Append(.CreateParameter("dblOrdPatPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.OrdPatPaymentRec))

            .Parameters.Append(.CreateParameter("dblAddPatPaymentRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.AddPatPaymentRec))

            .Parameters.Append(.CreateParameter("dblOrdPatPaymentNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.OrdPatPaymentNIComp))

            .Parameters.Append(.CreateParameter("dblAddPatPaymentNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.AddPatPaymentNIComp))

            .Parameters.Append(.CreateParameter("dblSSPRec2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SSPRec2))

            .Parameters.Append(.CreateParameter("dblNI2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.NI2))

            .Parameters.Append(.CreateParameter("dblSSPPaid2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SSPPaid2))

            .Parameters.Append(.CreateParameter("dblSharedPLRec:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SharedPLRec))

            .Parameters.Append(.CreateParameter("dblSharedPLNIComp:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjIRRemittanceExcludeCT.SharedPLNIComp))

        End With
        ' Reached only when every Append succeeded.
        AppendIRRemittanceExcludeCTQueryParams = True
Exit Function

Err_Handler:
With Err
' Only errors tagged with this assembly's name are renamed to this method. Errors whose source is
' ADO or the provider keep their own source before being raised again.
If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendIRRemittanceExcludeCTQueryParams"
.Raise(.Number, .Source, .Description)
End With
Exit Function

End Function

''' <summary>
''' Builds a brand-new collection from all rows of rst and hands it back through rcol, which is
''' replaced rather than added to. It returns False when rst is at BOF, which is the case for an
''' empty recordset, and then rcol becomes an empty collection. Otherwise it returns True. NULL
''' integer keys become -1, NULL doubles become 0 and a NULL description becomes "".
''' </summary>
Private Function CopyRstToCollForIRRemittanceExcludeCT(ByRef rst As ADODB.Recordset, ByRef rcol As clsIRRemittanceExcludeCTs) As Boolean

    ' Rows are collected in a local collection and only assigned to rcol at the end, so an error
    ' raised partway through leaves the caller's rcol unchanged.
    Dim objIRRemittanceExcludeCTs As New clsIRRemittanceExcludeCTs
    Dim blnFound As Boolean
    ' This initial instance is discarded; on the first row the variable is overwritten with the
    ' item returned by Add.
    Dim objIRRemittanceExcludeCT As New clsIRRemittanceExcludeCT

    On Error GoTo Err_Handler

    'Purpose : repopulate a collection with a new rst

    With rst
        ' For an empty recordset BOF and EOF are both True, so this branch is skipped and the
        ' result is False.
        If Not .BOF Then
            ' Rewinds first, so rows are read from the start no matter where the cursor was left.
            .MoveFirst()
            Do While Not .EOF
                'fill the object with values from the db represented by the rst current row
                objIRRemittanceExcludeCT = objIRRemittanceExcludeCTs.Add("")
                ' Each column is tested with IsDBNull before it is assigned, so a NULL never
                ' reaches a typed property. For example, a row with NULL lngFKCompany and NULL
                ' dblIncomeTax yields FKCompany = -1 and IncomeTax = 0.
                If IsDBNull(.Fields("lngPKReportIRRemittance").Value) Then
                    objIRRemittanceExcludeCT.PKReportIRRemittance = -1
                Else
                    objIRRemittanceExcludeCT.PKReportIRRemittance = .Fields("lngPKReportIRRemittance").Value
                End If

                If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                    objIRRemittanceExcludeCT.FKLUPayFrequency = -1
                Else
                    objIRRemittanceExcludeCT.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
                End If

                If IsDBNull(.Fields("lngFKCompany").Value) Then
                    objIRRemittanceExcludeCT.FKCompany = -1
                Else
                    objIRRemittanceExcludeCT.FKCompany = .Fields("lngFKCompany").Value
                End If

                If IsDBNull(.Fields("lngFKLUTaxYear").Value) Then
                    objIRRemittanceExcludeCT.FKLUTaxYear = -1
                Else
                    objIRRemittanceExcludeCT.FKLUTaxYear = .Fields("lngFKLUTaxYear").Value
                End If

                If IsDBNull(.Fields("lngSection").Value) Then
                    objIRRemittanceExcludeCT.Section = -1
                Else
                    objIRRemittanceExcludeCT.Section = .Fields("lngSection").Value
                End If

                If IsDBNull(.Fields("lngPayPeriod").Value) Then
                    objIRRemittanceExcludeCT.PayPeriod = -1
                Else
                    objIRRemittanceExcludeCT.PayPeriod = .Fields("lngPayPeriod").Value
                End If

                If IsDBNull(.Fields("lngSortOrder").Value) Then
                    objIRRemittanceExcludeCT.SortOrder = -1
                Else
                    objIRRemittanceExcludeCT.SortOrder = .Fields("lngSortOrder").Value
                End If

                ' A NULL description becomes "", matching how
                ' AppendIRRemittanceExcludeCTQueryParams turns Nothing into "" before writing.
                If IsDBNull(.Fields("strPayPeriodDesc").Value) Then
                    objIRRemittanceExcludeCT.PayPeriodDesc = ""
                Else
                    objIRRemittanceExcludeCT.PayPeriodDesc = .Fields("strPayPeriodDesc").Value
                End If

                ' Money columns default to 0 on NULL, so totals computed from these objects treat
                ' a missing amount as zero.
                If IsDBNull(.Fields("dblIncomeTax").Value) Then
                    objIRRemittanceExcludeCT.IncomeTax = 0
                Else
                    objIRRemittanceExcludeCT.IncomeTax = .Fields("dblIncomeTax").Value
                End If

                If IsDBNull(.Fields("dblSLoan").Value) Then
                    objIRRemittanceExcludeCT.SLoan = 0
                Else
                    objIRRemittanceExcludeCT.SLoan = .Fields("dblSLoan").Value
                End If

                If IsDBNull(.Fields("dblTaxCredits").Value) Then
                    objIRRemittanceExcludeCT.TaxCredits = 0
                Else
                    objIRRemittanceExcludeCT.TaxCredits = .Fields("dblTaxCredits").Value
                End If

                If IsDBNull(.Fields("dblNetNic").Value) Then
                    objIRRemittanceExcludeCT.NetNic = 0
                Else
                    objIRRemittanceExcludeCT.NetNic = .Fields("dblNetNic").Value
                End If

                If IsDBNull(.Fields("dblSicknessPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.SicknessPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.SicknessPaymentRec = .Fields("dblSicknessPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblMaternityPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.MaternityPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.MaternityPaymentRec = .Fields("dblMaternityPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblMaternityPaymentNIComp").Value) Then
                    objIRRemittanceExcludeCT.MaternityPaymentNIComp = 0
                Else
                    objIRRemittanceExcludeCT.MaternityPaymentNIComp = .Fields("dblMaternityPaymentNIComp").Value
                End If

                If IsDBNull(.Fields("dblPaternityPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.PaternityPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.PaternityPaymentRec = .Fields("dblPaternityPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblPaternityPaymentNIComp").Value) Then
                    objIRRemittanceExcludeCT.PaternityPaymentNIComp = 0
                Else
                    objIRRemittanceExcludeCT.PaternityPaymentNIComp = .Fields("dblPaternityPaymentNIComp").Value
                End If

                If IsDBNull(.Fields("dblAdoptionPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.AdoptionPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.AdoptionPaymentRec = .Fields("dblAdoptionPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblAdoptionPaymentNIComp").Value) Then
                    objIRRemittanceExcludeCT.AdoptionPaymentNIComp = 0
                Else
                    objIRRemittanceExcludeCT.AdoptionPaymentNIComp = .Fields("dblAdoptionPaymentNIComp").Value
                End If

                If IsDBNull(.Fields("dblSubContractorTax").Value) Then
                    objIRRemittanceExcludeCT.SubContractorTax = 0
                Else
                    objIRRemittanceExcludeCT.SubContractorTax = .Fields("dblSubContractorTax").Value
                End If

                ' The user key follows the integer rule and becomes -1 on NULL, even though it
                ' appears among the double columns.
                If IsDBNull(.Fields("lngFKUser").Value) Then
                    objIRRemittanceExcludeCT.FKUser = -1
                Else
                    objIRRemittanceExcludeCT.FKUser = .Fields("lngFKUser").Value
                End If

                If IsDBNull(.Fields("dblOrdPatPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.OrdPatPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.OrdPatPaymentRec = .Fields("dblOrdPatPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblAddPatPaymentRec").Value) Then
                    objIRRemittanceExcludeCT.AddPatPaymentRec = 0
                Else
                    objIRRemittanceExcludeCT.AddPatPaymentRec = .Fields("dblAddPatPaymentRec").Value
                End If

                If IsDBNull(.Fields("dblOrdPatPaymentNIComp").Value) Then
                    objIRRemittanceExcludeCT.OrdPatPaymentNIComp = 0
                Else
                    objIRRemittanceExcludeCT.OrdPatPaymentNIComp = .Fields("dblOrdPatPaymentNIComp").Value
                End If

                If IsDBNull(.Fields("dblAddPatPaymentNIComp").Value) Then
                    objIRRemittanceExcludeCT.AddPatPaymentNIComp = 0
                Else
                    objIRRemittanceExcludeCT.AddPatPaymentNIComp = .Fields("dblAddPatPaymentNIComp").Value
                End If

                If IsDBNull(.Fields("dblSSPRec2").Value) Then
                    objIRRemittanceExcludeCT.SSPRec2 = 0
                Else
                    objIRRemittanceExcludeCT.SSPRec2 = .Fields("dblSSPRec2").Value
                End If

                If IsDBNull(.Fields("dblNI2").Value) Then
                    objIRRemittanceExcludeCT.NI2 = 0
                Else
                    objIRRemittanceExcludeCT.NI2 = .Fields("dblNI2").Value
                End If

                If IsDBNull(.Fields("dblSSPPaid2").Value) Then
                    objIRRemittanceExcludeCT.SSPPaid2 = 0
                Else
                    objIRRemittanceExcludeCT.SSPPaid2 = .Fields("dblSSPPaid2").Value
                End If

                If IsDBNull(.Fields("dblSharedPLRec").Value) Then
                    objIRRemittanceExcludeCT.SharedPLRec = 0
                Else
                    objIRRemittanceExcludeCT.SharedPLRec = .Fields("dblSharedPLRec").Value
                End If

                If IsDBNull(.Fields("dblSharedPLNIComp").Value) Then
                    objIRRemittanceExcludeCT.SharedPLNIComp = 0
                Else
                    objIRRemittanceExcludeCT.SharedPLNIComp = .Fields("dblSharedPLNIComp").Value
                End If

                ' Advances to the next row. Without this the loop would re-read the same row
                ' forever; after the last row EOF ends the loop, leaving the recordset positioned
                ' at EOF.
                .MoveNext()
            Loop
            ' Drops the reference to the last row's item, which the collection still holds.
            objIRRemittanceExcludeCT = Nothing
            ' Set only after the loop has finished, so True means at least one row was present and
            ' every row was visited.
            blnFound = True
        Else
            blnFound = False
        End If
    End With
    ' rcol is ByRef, so the caller's variable now points at the new collection, and any collection
    ' it held before is no longer referenced through it.
    rcol = objIRRemittanceExcludeCTs
    objIRRemittanceExcludeCT = Nothing
    ' Clearing the local variable leaves the collection alive through rcol.
    objIRRemittanceExcludeCTs = Nothing

    CopyRstToCollForIRRemittanceExcludeCT = blnFound

' Exit here keeps the normal path from running into the error handler below.
Exit Function

Err_Handler:
    ' Error 3265 is ADO's item-not-found error, raised when a named field is missing from the
    ' recordset. Resuming keeps a missing column from stopping the copy, so the remaining fields
    ' and rows are still read.
    If Err.Number = 3265 Then Resume Next
    With Err
        ' The comparison uses the application Title without regard to case, whereas
        ' AppendIRRemittanceExcludeCTQueryParams compares against the assembly name. Errors from
        ' other sources are re-raised unchanged.
        If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForIRRemittanceExcludeCT"
        .Raise(.Number, .Source, .Description)
    End With
Exit Function

End Function

End Class
