' Copies each row of an ADO recordset of pay NI records, from the first row to EOF, into a new
' clsPayNIs collection, with one clsPayNI item per row, as part of the partial class clsQTACBL.
' Each column is read by name and checked with IsDBNull before it is assigned, so database nulls
' become fixed defaults: -1 for the three long key columns, 0.0 for the double amounts and an
' empty string for the two text columns. The filled collection goes back to the caller through the
' ByRef parameter. The Boolean result only reports whether the recordset had rows. Errors go to a
' single handler, which skips one error number and re-raises every other error to the caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math
Imports GalneRen
Imports GALNETECDA
Partial Public Class clsQTACBL



#Region "Private Function CopyRstToCollForPayNI() As Boolean"

    ''' <summary>
    ''' rst is only read, but its cursor is moved. rcol is replaced, not appended to: whatever
    ''' collection the caller passed in is overwritten with one built here, on both the True and the
    ''' False path.
    ''' </summary>
    Private Function CopyRstToCollForPayNI(ByRef rst As ADODB.Recordset, _
                                        ByRef rcol As clsPayNIs) As Boolean
        ' Any runtime error below jumps to Err_Handler. Because rcol is only assigned after the
        ' loop, an error that is re-raised leaves the caller's rcol as it was.
        On Error GoTo Err_Handler

        Dim rstLocal As ADODB.Recordset
        Dim colLocal As clsPayNIs
        Dim objLocal As clsPayNI

        ' A fresh collection is built on every call, so items from an earlier call never mix with
        ' this result.
        colLocal = New clsPayNIs
        objLocal = New clsPayNI

        ' rstLocal refers to the same recordset object as rst and is not a copy. MoveFirst and
        ' MoveNext below therefore move the caller's cursor too, and after a successful copy the
        ' caller's recordset is left at EOF.
        rstLocal = rst
        With rstLocal
            ' BOF serves as the emptiness test: a recordset with no rows has BOF and EOF both set,
            ' which leads to False below. A non-empty recordset whose cursor was left at EOF by
            ' earlier use still passes, because BOF is False there. A cursor left before the first
            ' row also reports BOF, and then nothing is copied.
            If Not .BOF Then
                ' Rewinding first means the copy always starts at the first row, whatever the
                ' cursor position on entry.
                .MoveFirst()

                Do Until .EOF
                    ' Each pass asks the collection for a new item and fills in the object that
                    ' Add returns. The empty string argument is the same for every row.
                    objLocal = colLocal.Add("")
                    ' Key columns default to -1 when null, which keeps a missing key apart from
                    ' any zero or positive key. For example, a row with a null lngFKPay yields
                    ' FKPay = -1.
                    If IsDBNull(rstLocal.Fields("lngPKPayNI").Value) Then
                        objLocal.PKPayNI = -1
                    Else
                        ' Field.Value is an Object. With Option Strict Off it converts to the
                        ' property's type at runtime, so a column value that cannot convert raises
                        ' an error here, and that error goes to the handler.
                        objLocal.PKPayNI = rstLocal.Fields("lngPKPayNI").Value
                    End If
                    If IsDBNull(rstLocal.Fields("lngFKPay").Value) Then
                        objLocal.FKPay = -1
                    Else
                        objLocal.FKPay = rstLocal.Fields("lngFKPay").Value
                    End If
                    If IsDBNull(rstLocal.Fields("lngFKLUNICode").Value) Then
                        objLocal.FKLUNICode = -1
                    Else
                        objLocal.FKLUNICode = rstLocal.Fields("lngFKLUNICode").Value
                    End If
                    ' Every double column from here on uses 0.0 as its null default, so a null
                    ' amount and a stored zero look the same once copied. For example, a null
                    ' dblNIErRefund gives NIErRefund = 0.0, while a stored 12.5 is copied as 12.5.
                    If IsDBNull(rstLocal.Fields("dblNIErRefund").Value) Then
                        objLocal.NIErRefund = 0.0#
                    Else
                        objLocal.NIErRefund = rstLocal.Fields("dblNIErRefund").Value
                    End If
                    ' Most columns come in pairs, one with a BF prefix and one without, and each
                    ' is mapped one-for-one to the property of the same name without the type
                    ' prefix. A new column needs its own IsDBNull block, because nothing maps
                    ' columns automatically.
                    If IsDBNull(rstLocal.Fields("dblBFNIEarnings").Value) Then
                        objLocal.BFNIEarnings = 0.0#
                    Else
                        objLocal.BFNIEarnings = rstLocal.Fields("dblBFNIEarnings").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIGrs").Value) Then
                        objLocal.BFNIGrs = 0.0#
                    Else
                        objLocal.BFNIGrs = rstLocal.Fields("dblBFNIGrs").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFUP2LELEarn").Value) Then
                        objLocal.BFUP2LELEarn = 0.0#
                    Else
                        objLocal.BFUP2LELEarn = rstLocal.Fields("dblBFUP2LELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFLEL2ETEarn").Value) Then
                        objLocal.BFLEL2ETEarn = 0.0#
                    Else
                        objLocal.BFLEL2ETEarn = rstLocal.Fields("dblBFLEL2ETEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFLEL2EeTEarn").Value) Then
                        objLocal.BFLEL2EeTEarn = 0.0#
                    Else
                        objLocal.BFLEL2EeTEarn = rstLocal.Fields("dblBFLEL2EeTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFEeT2ErTEarn").Value) Then
                        objLocal.BFEeT2ErTEarn = 0.0#
                    Else
                        objLocal.BFEeT2ErTEarn = rstLocal.Fields("dblBFEeT2ErTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFErT2UELEarn").Value) Then
                        objLocal.BFErT2UELEarn = 0.0#
                    Else
                        objLocal.BFErT2UELEarn = rstLocal.Fields("dblBFErT2UELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFET2UELEarn").Value) Then
                        objLocal.BFET2UELEarn = 0.0#
                    Else
                        objLocal.BFET2UELEarn = rstLocal.Fields("dblBFET2UELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFAboveUELEarn").Value) Then
                        objLocal.BFAboveUELEarn = 0.0#
                    Else
                        objLocal.BFAboveUELEarn = rstLocal.Fields("dblBFAboveUELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIEE").Value) Then
                        objLocal.BFNIEE = 0.0#
                    Else
                        objLocal.BFNIEE = rstLocal.Fields("dblBFNIEE").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIER").Value) Then
                        objLocal.BFNIER = 0.0#
                    Else
                        objLocal.BFNIER = rstLocal.Fields("dblBFNIER").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNITotal").Value) Then
                        objLocal.BFNITotal = 0.0#
                    Else
                        objLocal.BFNITotal = rstLocal.Fields("dblBFNITotal").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIEeRebate").Value) Then
                        objLocal.BFNIEeRebate = 0.0#
                    Else
                        objLocal.BFNIEeRebate = rstLocal.Fields("dblBFNIEeRebate").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIErRebate").Value) Then
                        objLocal.BFNIErRebate = 0.0#
                    Else
                        objLocal.BFNIErRebate = rstLocal.Fields("dblBFNIErRebate").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFCOutEarn").Value) Then
                        objLocal.BFCOutEarn = 0.0#
                    Else
                        objLocal.BFCOutEarn = rstLocal.Fields("dblBFCOutEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFCOutContributions").Value) Then
                        objLocal.BFCOutContributions = 0.0#
                    Else
                        objLocal.BFCOutContributions = rstLocal.Fields("dblBFCOutContributions").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIEarnings").Value) Then
                        objLocal.NIEarnings = 0.0#
                    Else
                        objLocal.NIEarnings = rstLocal.Fields("dblNIEarnings").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIGrs").Value) Then
                        objLocal.NIGrs = 0.0#
                    Else
                        objLocal.NIGrs = rstLocal.Fields("dblNIGrs").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblUP2LELEarn").Value) Then
                        objLocal.UP2LELEarn = 0.0#
                    Else
                        objLocal.UP2LELEarn = rstLocal.Fields("dblUP2LELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblLEL2ETEarn").Value) Then
                        objLocal.LEL2ETEarn = 0.0#
                    Else
                        objLocal.LEL2ETEarn = rstLocal.Fields("dblLEL2ETEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblLEL2EeTEarn").Value) Then
                        objLocal.LEL2EeTEarn = 0.0#
                    Else
                        objLocal.LEL2EeTEarn = rstLocal.Fields("dblLEL2EeTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblEeT2ErTEarn").Value) Then
                        objLocal.EeT2ErTEarn = 0.0#
                    Else
                        objLocal.EeT2ErTEarn = rstLocal.Fields("dblEeT2ErTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblErT2UELEarn").Value) Then
                        objLocal.ErT2UELEarn = 0.0#
                    Else
                        objLocal.ErT2UELEarn = rstLocal.Fields("dblErT2UELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblET2UELEarn").Value) Then
                        objLocal.ET2UELEarn = 0.0#
                    Else
                        objLocal.ET2UELEarn = rstLocal.Fields("dblET2UELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblAboveUELEarn").Value) Then
                        objLocal.AboveUELEarn = 0.0#
                    Else
                        objLocal.AboveUELEarn = rstLocal.Fields("dblAboveUELEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIEE").Value) Then
                        objLocal.NIEE = 0.0#
                    Else
                        objLocal.NIEE = rstLocal.Fields("dblNIEE").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIER").Value) Then
                        objLocal.NIER = 0.0#
                    Else
                        objLocal.NIER = rstLocal.Fields("dblNIER").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNITotal").Value) Then
                        objLocal.NITotal = 0.0#
                    Else
                        objLocal.NITotal = rstLocal.Fields("dblNITotal").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIEeRebate").Value) Then
                        objLocal.NIEeRebate = 0.0#
                    Else
                        objLocal.NIEeRebate = rstLocal.Fields("dblNIEeRebate").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIErRebate").Value) Then
                        objLocal.NIErRebate = 0.0#
                    Else
                        objLocal.NIErRebate = rstLocal.Fields("dblNIErRebate").Value
                    End If
                    ' dblNIHolAmt has no BF counterpart among the columns read here, unlike most
                    ' of its neighbours.
                    If IsDBNull(rstLocal.Fields("dblNIHolAmt").Value) Then
                        objLocal.NIHolAmt = 0.0#
                    Else
                        objLocal.NIHolAmt = rstLocal.Fields("dblNIHolAmt").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblCOutEarn").Value) Then
                        objLocal.COutEarn = 0.0#
                    Else
                        objLocal.COutEarn = rstLocal.Fields("dblCOutEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblCOutContributions").Value) Then
                        objLocal.COutContributions = 0.0#
                    Else
                        objLocal.COutContributions = rstLocal.Fields("dblCOutContributions").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblNIEeRefund").Value) Then
                        objLocal.NIEeRefund = 0.0#
                    Else
                        objLocal.NIEeRefund = rstLocal.Fields("dblNIEeRefund").Value
                    End If
                    ' Text columns default to an empty string instead of a number when null.
                    If IsDBNull(rstLocal.Fields("strNIRefundNICode").Value) Then
                        objLocal.NIRefundNICode = ""
                    Else
                        objLocal.NIRefundNICode = rstLocal.Fields("strNIRefundNICode").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIErRefund").Value) Then
                        objLocal.BFNIErRefund = 0.0#
                    Else
                        objLocal.BFNIErRefund = rstLocal.Fields("dblBFNIErRefund").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFNIEeRefund").Value) Then
                        objLocal.BFNIEeRefund = 0.0#
                    Else
                        objLocal.BFNIEeRefund = rstLocal.Fields("dblBFNIEeRefund").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFET2UAP").Value) Then
                        objLocal.BFET2UAP = 0.0#
                    Else
                        objLocal.BFET2UAP = rstLocal.Fields("dblBFET2UAP").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFUAP2UEL").Value) Then
                        objLocal.BFUAP2UEL = 0.0#
                    Else
                        objLocal.BFUAP2UEL = rstLocal.Fields("dblBFUAP2UEL").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblET2UAP").Value) Then
                        objLocal.ET2UAP = 0.0#
                    Else
                        objLocal.ET2UAP = rstLocal.Fields("dblET2UAP").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblUAP2UEL").Value) Then
                        objLocal.UAP2UEL = 0.0#
                    Else
                        objLocal.UAP2UEL = rstLocal.Fields("dblUAP2UEL").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblLELToSecTEarn").Value) Then
                        objLocal.LELToSecTEarn = 0.0#
                    Else
                        objLocal.LELToSecTEarn = rstLocal.Fields("dblLELToSecTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblSecTToPriTEarn").Value) Then
                        objLocal.SecTToPriTEarn = 0.0#
                    Else
                        objLocal.SecTToPriTEarn = rstLocal.Fields("dblSecTToPriTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblPriTToUAPEarn").Value) Then
                        objLocal.PriTToUAPEarn = 0.0#
                    Else
                        objLocal.PriTToUAPEarn = rstLocal.Fields("dblPriTToUAPEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFLELToSecTEarn").Value) Then
                        objLocal.BFLELToSecTEarn = 0.0#
                    Else
                        objLocal.BFLELToSecTEarn = rstLocal.Fields("dblBFLELToSecTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFSecTToPriTEarn").Value) Then
                        objLocal.BFSecTToPriTEarn = 0.0#
                    Else
                        objLocal.BFSecTToPriTEarn = rstLocal.Fields("dblBFSecTToPriTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFPriTToUAPEarn").Value) Then
                        objLocal.BFPriTToUAPEarn = 0.0#
                    Else
                        objLocal.BFPriTToUAPEarn = rstLocal.Fields("dblBFPriTToUAPEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblLELToPriTEarn").Value) Then
                        objLocal.LELToPriTEarn = 0.0#
                    Else
                        objLocal.LELToPriTEarn = rstLocal.Fields("dblLELToPriTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblPriTToSecTEarn").Value) Then
                        objLocal.PriTToSecTEarn = 0.0#
                    Else
                        objLocal.PriTToSecTEarn = rstLocal.Fields("dblPriTToSecTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblSecTToUAPEarn").Value) Then
                        objLocal.SecTToUAPEarn = 0.0#
                    Else
                        objLocal.SecTToUAPEarn = rstLocal.Fields("dblSecTToUAPEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFLELToPriTEarn").Value) Then
                        objLocal.BFLELToPriTEarn = 0.0#
                    Else
                        objLocal.BFLELToPriTEarn = rstLocal.Fields("dblBFLELToPriTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFPriTToSecTEarn").Value) Then
                        objLocal.BFPriTToSecTEarn = 0.0#
                    Else
                        objLocal.BFPriTToSecTEarn = rstLocal.Fields("dblBFPriTToSecTEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFSecTToUAPEarn").Value) Then
                        objLocal.BFSecTToUAPEarn = 0.0#
                    Else
                        objLocal.BFSecTToUAPEarn = rstLocal.Fields("dblBFSecTToUAPEarn").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblSecT2UEL").Value) Then
                        objLocal.SecT2UEL = 0.0#
                    Else
                        objLocal.SecT2UEL = rstLocal.Fields("dblSecT2UEL").Value
                    End If
                    If IsDBNull(rstLocal.Fields("dblBFSecT2UEL").Value) Then
                        objLocal.BFSecT2UEL = 0.0#
                    Else
                        objLocal.BFSecT2UEL = rstLocal.Fields("dblBFSecT2UEL").Value
                    End If
                    ' Column names must match the recordset's field names exactly. A name the
                    ' recordset lacks raises an error, which the handler treats specially.
                    If IsDBNull(rstLocal.Fields("strID").Value) Then
                        objLocal.ID = ""
                    Else
                        objLocal.ID = rstLocal.Fields("strID").Value
                    End If
                    ' Advancing is the last step of each pass. Without it the loop would never
                    ' reach EOF and would keep adding items for the same row.
                    .MoveNext()
                Loop
                ' Clean Up
                objLocal = Nothing

                ' True only signals that the recordset had rows. The collection handed back
                ' through rcol is the real result.
                CopyRstToCollForPayNI = True
            Else
                ' With no rows the method still reaches the assignment of rcol below, so the
                ' caller receives a new empty collection instead of keeping its own.
                CopyRstToCollForPayNI = False
            End If
        End With

        ' Clean Up 
        rstLocal = Nothing
        ' colLocal is handed back before the local is cleared, so the collection stays reachable
        ' through rcol. Setting the locals to Nothing only drops this method's own references.
        rcol = colLocal
        objLocal = Nothing
        colLocal = Nothing

' Normal flow falls through to this label and exits, so it never runs into the error handler
' below.
Exit_Here:
        Exit Function

Err_Handler:
        With Err
            ' Error 3265 is ADO's item-not-found error, raised when Fields is asked for a name the
            ' recordset lacks. Execution resumes at the next statement instead of leaving the
            ' method, so a missing column does not stop the copy of the remaining columns and
            ' rows.
            If Err.Number = 3265 Then
                Resume Next
            End If
            ' An error is relabelled with this method's name only when its source equals the
            ' application title, compared case-insensitively. Errors carrying any other source
            ' keep it, so the caller can still see where they came from.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForPayNI"
            End If
            ' Re-raising passes the original number and description on to the caller. In that case
            ' the caller gets the error instead of a result, and rcol is left unassigned.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

#End Region


End Class
