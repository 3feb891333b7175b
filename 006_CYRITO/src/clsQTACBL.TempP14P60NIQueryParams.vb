' Builds the input parameter list of an ADODB Command from one clsTempP14P60NI object, appending
' 88 parameters in a fixed order. The first four carry the employee, company and user keys and a
' pay-mode flag. Four identical blocks of 14 follow, suffixed 1 to 4, then three runs of earnings
' figures that step through the same four suffixes. The order of the Append calls is the order the
' provider receives the values in, so the command text must expect exactly this sequence. Nothing
' is executed here: the caller runs the command after this returns True, and any failure is raised
' back to the caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Parameters are appended to whatever the command's collection already holds, so the caller
    ''' should pass a command whose Parameters collection is empty. Otherwise the earlier entries
    ''' come first and every position below shifts. The object is passed ByVal, but it is a
    ''' reference type, so the empty-string substitutions below still change the caller's object.
    ''' </summary>
    Private Function AppendTempP14P60NIQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
    ByVal vobjTempP14P60NI As clsTempP14P60NI) As Boolean

        ' Any failure in CreateParameter or Append jumps to the handler. The parameters appended
        ' before the failure stay in the collection.
        On Error GoTo ErrorHandler

        ' CreateParameter and Parameters.Append both act on the same command, so each new
        ' parameter belongs to the command it is added to.
        With rcmdTorteTec

            ' Size 0 is passed for the fixed-length types (adInteger, adBoolean, adDouble). A size
            ' only matters for the adVarChar parameters further down.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.FKEmployee))

            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.FKCompany))

            .Parameters.Append(.CreateParameter("lngFKUser:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.FKUser))

            ' The fourth and last header parameter. Position 5 onward is the first repeated block.
            .Parameters.Append(.CreateParameter("blnQPayMode:", adBoolean, adParamInput, _
            0, vobjTempP14P60NI.QPayMode))

            ' A string property that is Nothing is replaced with "" before it is used as the
            ' value, so the parameter carries a zero-length string instead of no value. The same
            ' guard comes before every string parameter in this method.
            If vobjTempP14P60NI.NICode1 Is Nothing = True Then
                vobjTempP14P60NI.NICode1 = ""
            End If
            ' First of the 14 parameters in block 1, at position 5. Each block has the same
            ' layout: the NI code string, ten summed amounts, the seven-character code, its
            ' one-character suffix and the integer selection. That makes 4 + 4 × 14 = 60
            ' parameters after block 4.
            .Parameters.Append(.CreateParameter("strNICode1:", adVarChar, adParamInput, _
            35, vobjTempP14P60NI.NICode1))

            ' The ten adDouble sums run in this order: four earnings bands, then NIEE and NIER,
            ' then the employee and employer rebates, then the employee and employer refunds.
            ' Blocks 2 to 4 repeat the order exactly.
            .Parameters.Append(.CreateParameter("dblSumOfdblUP2LELEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUP2LELEarn1))

            .Parameters.Append(.CreateParameter("dblSumOfdblLEL2ETEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblLEL2ETEarn1))

            .Parameters.Append(.CreateParameter("dblSumOfdblET2UAPEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblET2UAPEarn1))

            .Parameters.Append(.CreateParameter("dblSumOfdblUAP2UELEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUAP2UELEarn1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEE1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEE1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIER1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIER1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRebate1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRebate1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRebate1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRebate1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRefund1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRefund1))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRefund1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRefund1))

            ' This string is declared with size 7 and the suffix below with size 1. These sizes
            ' and the 35 used for the NI codes are the declared maximum lengths the parameters are
            ' created with.
            If vobjTempP14P60NI.SCONCOMP1 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMP1 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMP1:", adVarChar, adParamInput, _
            7, vobjTempP14P60NI.SCONCOMP1))

            If vobjTempP14P60NI.SCONCOMPSuffix1 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMPSuffix1 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMPSuffix1:", adVarChar, adParamInput, _
            1, vobjTempP14P60NI.SCONCOMPSuffix1))

            ' Closes block 1 at position 18 (4 header parameters plus 14).
            .Parameters.Append(.CreateParameter("lngECONSCONSelection1:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.ECONSCONSelection1))

            ' Block 2 starts at position 19 (4 + 14 + 1). Moving a parameter inside one block
            ' without moving it in the others, or in the command that reads them, misaligns every
            ' value that follows.
            If vobjTempP14P60NI.NICode2 Is Nothing = True Then
                vobjTempP14P60NI.NICode2 = ""
            End If
            .Parameters.Append(.CreateParameter("strNICode2:", adVarChar, adParamInput, _
            35, vobjTempP14P60NI.NICode2))

            .Parameters.Append(.CreateParameter("dblSumOfdblUP2LELEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUP2LELEarn2))

            .Parameters.Append(.CreateParameter("dblSumOfdblLEL2ETEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblLEL2ETEarn2))

            .Parameters.Append(.CreateParameter("dblSumOfdblET2UAPEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblET2UAPEarn2))

            .Parameters.Append(.CreateParameter("dblSumOfdblUAP2UELEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUAP2UELEarn2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEE2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEE2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIER2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIER2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRebate2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRebate2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRebate2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRebate2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRefund2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRefund2))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRefund2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRefund2))

            If vobjTempP14P60NI.SCONCOMP2 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMP2 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMP2:", adVarChar, adParamInput, _
            7, vobjTempP14P60NI.SCONCOMP2))

            If vobjTempP14P60NI.SCONCOMPSuffix2 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMPSuffix2 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMPSuffix2:", adVarChar, adParamInput, _
            1, vobjTempP14P60NI.SCONCOMPSuffix2))

            .Parameters.Append(.CreateParameter("lngECONSCONSelection2:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.ECONSCONSelection2))

            ' Block 3 starts at position 33 (4 + 2 × 14 + 1), with the same guard-then-append
            ' layout as blocks 1 and 2.
            If vobjTempP14P60NI.NICode3 Is Nothing = True Then
                vobjTempP14P60NI.NICode3 = ""
            End If
            .Parameters.Append(.CreateParameter("strNICode3:", adVarChar, adParamInput, _
            35, vobjTempP14P60NI.NICode3))

            .Parameters.Append(.CreateParameter("dblSumOfdblUP2LELEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUP2LELEarn3))

            .Parameters.Append(.CreateParameter("dblSumOfdblLEL2ETEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblLEL2ETEarn3))

            .Parameters.Append(.CreateParameter("dblSumOfdblET2UAPEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblET2UAPEarn3))

            .Parameters.Append(.CreateParameter("dblSumOfdblUAP2UELEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUAP2UELEarn3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEE3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEE3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIER3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIER3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRebate3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRebate3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRebate3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRebate3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRefund3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRefund3))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRefund3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRefund3))

            If vobjTempP14P60NI.SCONCOMP3 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMP3 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMP3:", adVarChar, adParamInput, _
            7, vobjTempP14P60NI.SCONCOMP3))

            If vobjTempP14P60NI.SCONCOMPSuffix3 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMPSuffix3 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMPSuffix3:", adVarChar, adParamInput, _
            1, vobjTempP14P60NI.SCONCOMPSuffix3))

            .Parameters.Append(.CreateParameter("lngECONSCONSelection3:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.ECONSCONSelection3))

            ' Block 4 starts at position 47 (4 + 3 × 14 + 1). Its last parameter, the selection
            ' below, lands at position 60.
            If vobjTempP14P60NI.NICode4 Is Nothing = True Then
                vobjTempP14P60NI.NICode4 = ""
            End If
            .Parameters.Append(.CreateParameter("strNICode4:", adVarChar, adParamInput, _
            35, vobjTempP14P60NI.NICode4))

            .Parameters.Append(.CreateParameter("dblSumOfdblUP2LELEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUP2LELEarn4))

            .Parameters.Append(.CreateParameter("dblSumOfdblLEL2ETEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblLEL2ETEarn4))

            .Parameters.Append(.CreateParameter("dblSumOfdblET2UAPEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblET2UAPEarn4))

            .Parameters.Append(.CreateParameter("dblSumOfdblUAP2UELEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblUAP2UELEarn4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEE4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEE4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIER4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIER4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRebate4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRebate4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRebate4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRebate4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIEeRefund4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIEeRefund4))

            .Parameters.Append(.CreateParameter("dblSumOfdblNIErRefund4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SumOfdblNIErRefund4))

            If vobjTempP14P60NI.SCONCOMP4 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMP4 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMP4:", adVarChar, adParamInput, _
            7, vobjTempP14P60NI.SCONCOMP4))

            If vobjTempP14P60NI.SCONCOMPSuffix4 Is Nothing = True Then
                vobjTempP14P60NI.SCONCOMPSuffix4 = ""
            End If
            .Parameters.Append(.CreateParameter("strSCONCOMPSuffix4:", adVarChar, adParamInput, _
            1, vobjTempP14P60NI.SCONCOMPSuffix4))

            .Parameters.Append(.CreateParameter("lngECONSCONSelection4:", adInteger, adParamInput, _
            0, vobjTempP14P60NI.ECONSCONSelection4))

            ' Positions 61 to 72 hold three earnings figures per suffix: LEL to SecT, SecT to
            ' PriT, then PriT to UAP. They are grouped by suffix (1, 1, 1, 2, 2, 2 and so on), not
            ' by figure, unlike the summed blocks above.
            .Parameters.Append(.CreateParameter("dblLELtoSecTearn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoSecTearn1))

            .Parameters.Append(.CreateParameter("dblSecTtoPriTEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoPriTEarn1))

            .Parameters.Append(.CreateParameter("dblPriTtoUAPEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoUAPEarn1))

            .Parameters.Append(.CreateParameter("dblLELtoSecTearn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoSecTearn2))

            .Parameters.Append(.CreateParameter("dblSecTtoPriTEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoPriTEarn2))

            .Parameters.Append(.CreateParameter("dblPriTtoUAPEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoUAPEarn2))

            .Parameters.Append(.CreateParameter("dblLELtoSecTearn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoSecTearn3))

            .Parameters.Append(.CreateParameter("dblSecTtoPriTEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoPriTEarn3))

            .Parameters.Append(.CreateParameter("dblPriTtoUAPEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoUAPEarn3))

            .Parameters.Append(.CreateParameter("dblLELtoSecTearn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoSecTearn4))

            .Parameters.Append(.CreateParameter("dblSecTtoPriTEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoPriTEarn4))

            .Parameters.Append(.CreateParameter("dblPriTtoUAPEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoUAPEarn4))

            ' Positions 73 to 84 repeat the same three-per-suffix grouping in the other threshold
            ' order: LEL to PriT, PriT to SecT, then SecT to UAP. For example, the suffix-3 LEL to
            ' PriT figure sits at 73 + 2 × 3 = 79.
            .Parameters.Append(.CreateParameter("dblLELtoPriTearn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoPriTearn1))

            .Parameters.Append(.CreateParameter("dblPriTtoSecTEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoSecTEarn1))

            .Parameters.Append(.CreateParameter("dblSecTtoUAPEarn1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoUAPEarn1))

            .Parameters.Append(.CreateParameter("dblLELtoPriTearn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoPriTearn2))

            .Parameters.Append(.CreateParameter("dblPriTtoSecTEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoSecTEarn2))

            .Parameters.Append(.CreateParameter("dblSecTtoUAPEarn2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoUAPEarn2))

            .Parameters.Append(.CreateParameter("dblLELtoPriTearn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoPriTearn3))

            .Parameters.Append(.CreateParameter("dblPriTtoSecTEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoSecTEarn3))

            .Parameters.Append(.CreateParameter("dblSecTtoUAPEarn3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoUAPEarn3))

            .Parameters.Append(.CreateParameter("dblLELtoPriTearn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.LELtoPriTearn4))

            .Parameters.Append(.CreateParameter("dblPriTtoSecTEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.PriTtoSecTEarn4))

            .Parameters.Append(.CreateParameter("dblSecTtoUAPEarn4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecTtoUAPEarn4))

            ' The last four parameters, positions 85 to 88, take one SecT2UEL value for each
            ' suffix 1 to 4. This brings the total to 88.
            .Parameters.Append(.CreateParameter("dblSecT2UEL1:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecT2UEL1))

            .Parameters.Append(.CreateParameter("dblSecT2UEL2:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecT2UEL2))

            .Parameters.Append(.CreateParameter("dblSecT2UEL3:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecT2UEL3))

            .Parameters.Append(.CreateParameter("dblSecT2UEL4:", adDouble, adParamInput, _
            0, vobjTempP14P60NI.SecT2UEL4))

        End With

        ' Only reached when every Append succeeded. The function has no path that returns False,
        ' because the handler raises the error instead.
        AppendTempP14P60NIQueryParams = True

        ' Keeps the normal path from falling through into the handler.
        Exit Function

ErrorHandler:

        ' The error is re-raised to the caller rather than swallowed. The caller therefore sees
        ' either True or an exception, and a half-built parameter collection is never reported as
        ' a success.
        With Err
            ' When the error's Source is this application's own assembly name, it is replaced with
            ' the class-and-method name so the caller can see where it came from. Errors whose
            ' Source is anything else, such as a provider name, keep their original source.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempP14P60NIQueryParams"
            End If
            ' Re-raises with the original number and description, so the caller can still test
            ' Err.Number exactly as if the error had not passed through here.
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function

    End Function

End Class
