' Two private helpers of clsQTACBL move data between ADO objects and business objects. The first
' reads every row of a recordset into a new clsPaymentSources collection, putting -1 or an empty
' string in place of null columns. The second appends input parameters, taken from a clsPayNI
' object's properties, to an ADO command in a fixed order. Neither helper opens, executes or
' closes anything, so the caller must supply an already populated recordset and a prepared
' command. On an unexpected error, each helper raises it again to the caller. If the error's
' Source names the application, the helper first replaces it with its own name.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen.STConstants
Imports GalneRen.SharedFunctions
Imports GalneRen.SharedDB

Partial Public Class clsQTACBL

    ''' <summary>
    ''' The cursor position on entry does not matter, because MoveFirst rewinds before copying, and
    ''' the cursor is left at EOF afterwards. The result is True only when the recordset had at
    ''' least one row. An empty recordset returns False, but rcol is still set, to an empty
    ''' collection, so callers can use rcol without a Nothing check.
    ''' </summary>
    Private Function CopyRstToCollForPaymentSource(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaymentSources) As Boolean

        'PURPOSE: To accept a recordset holding clsPaymentSource field values and copy those values into a collection
        'PURPOSE: of clsPaymentSource objects and return that collection back to the calling procedure
        'Accepts:
        '   rst: recordset holding clsPaymentSource field values; its cursor should be poised on the first object to copy
        'Returns:
        '   rcol: collection of clsPaymentSource objects
        '   True

        On Error GoTo CopyRstToCollForPaymentSource_Error

        Dim objPaymentSources As New clsPaymentSources
        Dim objPaymentSource As New clsPaymentSource

        With rst
            ' An empty recordset has both BOF and EOF set, so the BOF test alone detects it. A
            ' non-empty recordset whose cursor was left at EOF by an earlier read still passes
            ' this test, since BOF is false, and it is then rewound.
            If Not .BOF Then
                'go to the first record
                .MoveFirst()

                'copy fields from rst to collection
                Do While Not .EOF

                    ' Each row gets its own item from Add, and the reference it returns is filled
                    ' in place, with no separate insert step afterwards.
                    objPaymentSource = objPaymentSources.Add("")

                    ' Every numeric column follows the same pattern as this one: a null becomes
                    ' -1, so consumers test for -1 rather than DBNull. For example, a row whose
                    ' lngFKCompany is null yields FKCompany = -1.
                    If IsDBNull(.Fields("lngPKPaymentSource").Value) Then
                        objPaymentSource.PKPaymentSource = -1
                    Else
                        objPaymentSource.PKPaymentSource = CLng(.Fields("lngPKPaymentSource").Value)
                    End If
                    ' String columns map null to an empty string instead of -1, so a missing name
                    ' and a blank name look the same after the copy.
                    If IsDBNull(.Fields("strPaymentSource").Value) Then
                        objPaymentSource.PaymentSource = ""
                    Else
                        objPaymentSource.PaymentSource = CStr(.Fields("strPaymentSource").Value)
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objPaymentSource.FKCompany = -1
                    Else
                        objPaymentSource.FKCompany = CLng(.Fields("lngFKCompany").Value)
                    End If
                    If IsDBNull(.Fields("strNESTPaymentSourceReference").Value) Then
                        objPaymentSource.NESTPaymentSourceReference = ""
                    Else
                        objPaymentSource.NESTPaymentSourceReference = CStr(.Fields("strNESTPaymentSourceReference").Value)
                    End If
                    ' Both enum-typed status fields also take -1 for null, so -1 should not be
                    ' used as a meaningful enum member.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objPaymentSource.enmPortalRowStatus = -1
                    Else
                        objPaymentSource.enmPortalRowStatus = CLng(.Fields("lngenmPortalRowStatus").Value)
                    End If
                    If IsDBNull(.Fields("lngWPKPaymentSource").Value) Then
                        objPaymentSource.WPKPaymentSource = -1
                    Else
                        objPaymentSource.WPKPaymentSource = CLng(.Fields("lngWPKPaymentSource").Value)
                    End If
                    ' A null here becomes -1, the same placeholder used for the other key columns.
                    If IsDBNull(.Fields("lngFKPaymentSourcePreviousYear").Value) Then
                        objPaymentSource.FKPaymentSourcePreviousYear = -1
                    Else
                        objPaymentSource.FKPaymentSourcePreviousYear = CLng(.Fields("lngFKPaymentSourcePreviousYear").Value)
                    End If
                    If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
                        objPaymentSource.enmPortalStatus = -1
                    Else
                        objPaymentSource.enmPortalStatus = CLng(.Fields("lngenmPortalStatus").Value)
                    End If
                    ' strID is read as a string, and null gives an empty string, the same value
                    ' the PayNI helper substitutes for a missing ID.
                    If IsDBNull(.Fields("strID").Value) Then
                        objPaymentSource.ID = ""
                    Else
                        objPaymentSource.ID = CStr(.Fields("strID").Value)
                    End If

                    'get next record
                    .MoveNext()
                Loop

                'tidy up
                objPaymentSource = Nothing

                ' True is set only in the non-empty branch. Any fault in the loop jumps to the
                ' handler and skips this line, unless the fault is error 3265.
                CopyRstToCollForPaymentSource = True

            Else
                'no object'
                CopyRstToCollForPaymentSource = False
            End If

        End With

        'return a payment source collection
        rcol = objPaymentSources

        'tidy up
        objPaymentSource = Nothing
        objPaymentSources = Nothing

        Exit Function

' Error 3265 is ADO's "item not found in collection", raised when a named field is absent from the
' recordset. Resume Next continues at the statement after the failing one instead of abandoning
' the copy. A query that omits a column therefore still loads the other columns, but the property
' for the missing column does not get the null placeholder.
CopyRstToCollForPaymentSource_Error:

        If Err.Number = 3265 Then
            'item not found in this collection'
            Resume Next
        Else
            With Err
                ' The comparison ignores case, and it tests against the application title. Only
                ' errors whose Source names the application are relabelled with this method's
                ' name. Errors from ADO or other components keep their own Source.
                If UCase(.Source) = UCase(My.Application.Info.Title) Then
                    .Source = "clsQTACBL.CopyRstToCollForPaymentSource"
                End If
                'Call General Error Handler:
                .Raise(Err.Number, .Source, Err.Description)
            End With
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Every property of vobjPayNI that the command uses is appended as an input parameter, and the
    ''' call returns True on success. It never returns False, because any error is raised again to
    ''' the caller. ADO commonly binds parameters by the order they are appended. The sequence here
    ''' therefore has to match the placeholders in the query text the caller set, so a new field
    ''' must be inserted where the query expects it, not simply added at the end. Nothing checks for
    ''' parameters already on the command, so calling this twice on one command doubles the list.
    ''' </summary>
    Private Function AppendPayNIQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPayNI As clsPayNI) As Boolean

        'PURPOSE: Append a range of parameters to
        'PURPOSE: the query command rcmdTorteTec
        'Accepts: query command rcmdTorteTec; a clsPayNI object
        'Returns: True

        On Error GoTo AppendPayNIsQueryParams_Error

        With rcmdTorteTec
            ' A size of 0 is passed for the integer and double parameters, because these
            ' fixed-width types do not use the size argument.
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.FKPay))
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.FKLUNICode))
            ' The earlier and current figures are passed in pairs, and the BF-prefixed name of
            ' each pair comes from a separate property. The two values are never computed from
            ' each other here.
            .Parameters.Append(.CreateParameter("dblNIErRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIErRefund))
            .Parameters.Append(.CreateParameter("dblBFNIEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIEarnings))
            .Parameters.Append(.CreateParameter("dblBFNIGrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIGrs))
            .Parameters.Append(.CreateParameter("dblBFUP2LELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFUP2LELEarn))
            .Parameters.Append(.CreateParameter("dblBFLEL2ETEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFLEL2ETEarn))
            .Parameters.Append(.CreateParameter("dblBFLEL2EeTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFLEL2EeTEarn))
            .Parameters.Append(.CreateParameter("dblBFEeT2ErTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFEeT2ErTEarn))
            .Parameters.Append(.CreateParameter("dblBFErT2UELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFErT2UELEarn))
            .Parameters.Append(.CreateParameter("dblBFET2UELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFET2UELEarn))
            .Parameters.Append(.CreateParameter("dblBFAboveUELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFAboveUELEarn))
            .Parameters.Append(.CreateParameter("dblBFNIEE:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIEE))
            .Parameters.Append(.CreateParameter("dblBFNIER:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIER))
            .Parameters.Append(.CreateParameter("dblBFNITotal:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNITotal))
            .Parameters.Append(.CreateParameter("dblBFNIEeRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIEeRebate))
            .Parameters.Append(.CreateParameter("dblBFNIErRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIErRebate))
            .Parameters.Append(.CreateParameter("dblBFCOutEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFCOutEarn))
            .Parameters.Append(.CreateParameter("dblBFCOutContributions:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFCOutContributions))
            .Parameters.Append(.CreateParameter("dblNIEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIEarnings))
            .Parameters.Append(.CreateParameter("dblNIGrs:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIGrs))
            .Parameters.Append(.CreateParameter("dblUP2LELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.UP2LELEarn))
            .Parameters.Append(.CreateParameter("dblLEL2ETEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.LEL2ETEarn))
            .Parameters.Append(.CreateParameter("dblLEL2EeTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.LEL2EeTEarn))
            .Parameters.Append(.CreateParameter("dblEeT2ErTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.EeT2ErTEarn))
            .Parameters.Append(.CreateParameter("dblErT2UELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.ErT2UELEarn))
            .Parameters.Append(.CreateParameter("dblET2UELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.ET2UELEarn))
            .Parameters.Append(.CreateParameter("dblAboveUELEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.AboveUELEarn))
            .Parameters.Append(.CreateParameter("dblNIEE:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIEE))
            .Parameters.Append(.CreateParameter("dblNIER:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIER))
            .Parameters.Append(.CreateParameter("dblNITotal:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NITotal))
            .Parameters.Append(.CreateParameter("dblNIEeRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIEeRebate))
            .Parameters.Append(.CreateParameter("dblNIErRebate:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIErRebate))
            .Parameters.Append(.CreateParameter("dblNIHolAmt:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIHolAmt))
            .Parameters.Append(.CreateParameter("dblCOutEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.COutEarn))
            .Parameters.Append(.CreateParameter("dblCOutContributions:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.COutContributions))
            .Parameters.Append(.CreateParameter("dblNIEeRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.NIEeRefund))
            'JIT 4885
            If vobjPayNI.NIRefundNICode Is Nothing Then
                ' This writes to the caller's object, because vobjPayNI refers to it. After this
                ' call the caller will see an empty string where it had Nothing. The substitution
                ' ensures the varchar parameter gets a string value rather than Nothing.
                vobjPayNI.NIRefundNICode = ""
            End If
            ' The declared size is 1, so the refund code is expected to be a single character.
            ' Unlike the numeric parameters, a string parameter needs a real size.
            .Parameters.Append(.CreateParameter("strNIRefundNICode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjPayNI.NIRefundNICode))
            .Parameters.Append(.CreateParameter("dblBFNIErRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIErRefund))
            .Parameters.Append(.CreateParameter("dblBFNIEeRefund:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFNIEeRefund))
            'JIT 5151
            .Parameters.Append(.CreateParameter("dblBFET2UAP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFET2UAP))
            ' The UAP figures are appended in a block, in this order: brought-forward ET-to-UAP,
            ' brought-forward UAP-to-UEL, then the current pair. The query's placeholders must
            ' list them the same way.
            .Parameters.Append(.CreateParameter("dblBFUAP2UEL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFUAP2UEL))
            .Parameters.Append(.CreateParameter("dblET2UAP:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.ET2UAP))
            .Parameters.Append(.CreateParameter("dblUAP2UEL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.UAP2UEL))
            'QTAC3599
            .Parameters.Append(.CreateParameter("dblLELToSecTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.LELToSecTEarn))
            ' Threshold-band earnings come in two orderings, SecT before PriT and PriT before
            ' SecT. The current and brought-forward values for each ordering are separate
            ' parameters, and all twelve must stay in this order.
            .Parameters.Append(.CreateParameter("dblSecTToPriTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.SecTToPriTEarn))
            .Parameters.Append(.CreateParameter("dblPriTToUAPEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.PriTToUAPEarn))
            .Parameters.Append(.CreateParameter("dblBFLELToSecTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFLELToSecTEarn))
            .Parameters.Append(.CreateParameter("dblBFSecTToPriTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFSecTToPriTEarn))
            .Parameters.Append(.CreateParameter("dblBFPriTToUAPEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFPriTToUAPEarn))
            .Parameters.Append(.CreateParameter("dblLELToPriTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.LELToPriTEarn))
            .Parameters.Append(.CreateParameter("dblPriTToSecTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.PriTToSecTEarn))
            .Parameters.Append(.CreateParameter("dblSecTToUAPEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.SecTToUAPEarn))
            .Parameters.Append(.CreateParameter("dblBFLELToPriTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFLELToPriTEarn))
            .Parameters.Append(.CreateParameter("dblBFPriTToSecTEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFPriTToSecTEarn))
            .Parameters.Append(.CreateParameter("dblBFSecTToUAPEarn:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFSecTToUAPEarn))
            .Parameters.Append(.CreateParameter("dblSecT2UEL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.SecT2UEL))
            ' This is the last numeric parameter. Only the string ID follows it.
            .Parameters.Append(.CreateParameter("dblBFSecT2UEL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPayNI.BFSecT2UEL))
            'JIT 5150
            If vobjPayNI.ID Is Nothing Then
                ' As with the refund code, a Nothing ID is replaced on the caller's object so that
                ' the string parameter receives a value.
                vobjPayNI.ID = ""
            End If
            ' The ID is declared with size 36, which sets the longest ID this parameter is meant
            ' to carry.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjPayNI.ID))
        End With

        'everything went well
        AppendPayNIQueryParams = True

        ' Exit Function keeps the normal path from falling into the handler below.
        Exit Function

AppendPayNIsQueryParams_Error:

        With Err
            ' Unlike the recordset helper, this test is case-sensitive and uses the assembly name,
            ' not the title. A Source differing only in case, or equal to the title but not the
            ' assembly name, is passed on unchanged. Either way, the error is raised again, so the
            ' caller sees the failure instead of a False result.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendPayNIQueryParams"
            End If
            'Call General Error Handler:
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
