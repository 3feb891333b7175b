' Copies every row of an ADO recordset of temporary payslip additions into a new
' clsTempPayslipAdditionss collection, one item per row, and returns that collection through a
' ByRef parameter. Each column is read by name and written to the property of the same name. A
' database NULL becomes a fixed default by column type: -1 for the lng columns, 0 for the dbl
' columns and "" for the str columns. The recordset is rewound before copying and is left at EOF
' afterwards. The Boolean result only says whether rows were found. Errors other than number 3265
' are raised again to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' On a normal exit rcol is replaced by a newly built collection, even when that collection is
    ''' empty. Whatever collection the caller passed in is never read or added to. If an error is
    ''' raised again from PROC_ERR, rcol keeps its old value, because the handler raises before the
    ''' assignment is reached.
    ''' </summary>
    Private Function CopyRstToCollForTempPayslipAdditions(ByRef rst As ADODB.Recordset, ByRef rcol As clsTempPayslipAdditionss) As Boolean

        ' Every runtime error jumps to PROC_ERR. There, error 3265 resumes and every other error
        ' is raised again, so a failure never shows up as a False result.
        On Error GoTo PROC_ERR

        ' The collection is built locally and only handed to rcol after the loop. An error raised
        ' again partway through therefore never gives the caller a half-filled collection.
        Dim cColl As New clsTempPayslipAdditionss
        Dim objTempPayslipAdditions As New clsTempPayslipAdditions

        With rst

            ' An empty recordset has BOF set, so the loop is skipped and the method returns False.
            ' The caller still receives an empty collection.
            If Not (.BOF) Then
                ' Rewinding means rows before the caller's current position are copied too. The
                ' caller's position is not restored: the recordset is left at EOF.
                .MoveFirst()
                Do Until .EOF
                    ' Add is called once per row with an empty string, and the object it returns
                    ' is the one the following assignments fill.
                    objTempPayslipAdditions = cColl.Add("")
                    ' A NULL lng column becomes -1 rather than 0, so code that reads these
                    ' properties sees -1 for a missing value.
                    If IsDBNull(.Fields("lngPKTempPayslipAdditions").Value) Then
                        objTempPayslipAdditions.PKTempPayslipAdditions = -1
                    Else
                        ' With Option Strict Off, the Object from Field.Value is converted to the
                        ' property's type at run time. A value that cannot be converted raises an
                        ' error that goes to PROC_ERR and is raised again.
                        objTempPayslipAdditions.PKTempPayslipAdditions = .Fields("lngPKTempPayslipAdditions").Value
                    End If


                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objTempPayslipAdditions.FKUser = -1
                    Else
                        objTempPayslipAdditions.FKUser = .Fields("lngFKUser").Value
                    End If


                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objTempPayslipAdditions.FKPay = -1
                    Else
                        objTempPayslipAdditions.FKPay = .Fields("lngFKPay").Value
                    End If


                    ' The lngPayWM column takes the -1 NULL default like the other lng columns,
                    ' not the 0 used for dbl columns.
                    If IsDBNull(.Fields("lngPayWM").Value) Then
                        objTempPayslipAdditions.PayWM = -1
                    Else
                        objTempPayslipAdditions.PayWM = .Fields("lngPayWM").Value
                    End If


                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objTempPayslipAdditions.FKEmployee = -1
                    Else
                        objTempPayslipAdditions.FKEmployee = .Fields("lngFKEmployee").Value
                    End If


                    ' dbl columns default to 0, so arithmetic on these properties never meets a
                    ' NULL.
                    If IsDBNull(.Fields("dblRemainingAdditions").Value) Then
                        objTempPayslipAdditions.RemainingAdditions = 0
                    Else
                        objTempPayslipAdditions.RemainingAdditions = .Fields("dblRemainingAdditions").Value
                    End If


                    ' Fifteen groups follow, numbered 1 to 15. Each group has a Description,
                    ' NoHours, Rate and Amount column with that number as a suffix. All sixty
                    ' columns must exist under these exact names in the recordset.
                    If IsDBNull(.Fields("strDescription1").Value) Then
                        objTempPayslipAdditions.Description1 = ""
                    Else
                        objTempPayslipAdditions.Description1 = .Fields("strDescription1").Value
                    End If


                    ' Example: a row with dblNoHours1 = 7.5, dblRate1 NULL and dblAmount1 = 90
                    ' gives NoHours1 7.5, Rate1 0 and Amount1 90.
                    If IsDBNull(.Fields("dblNoHours1").Value) Then
                        objTempPayslipAdditions.NoHours1 = 0
                    Else
                        objTempPayslipAdditions.NoHours1 = .Fields("dblNoHours1").Value
                    End If


                    If IsDBNull(.Fields("dblRate1").Value) Then
                        objTempPayslipAdditions.Rate1 = 0
                    Else
                        objTempPayslipAdditions.Rate1 = .Fields("dblRate1").Value
                    End If


                    ' Amount1 is copied as stored. Nothing here works it out from NoHours1 and
                    ' Rate1, so the three keep whatever relation the table holds.
                    If IsDBNull(.Fields("dblAmount1").Value) Then
                        objTempPayslipAdditions.Amount1 = 0
                    Else
                        objTempPayslipAdditions.Amount1 = .Fields("dblAmount1").Value
                    End If


                    ' Each column's NULL test is separate. A NULL strDescription2 next to a
                    ' non-NULL dblAmount2 gives Description2 "" while keeping the amount.
                    If IsDBNull(.Fields("strDescription2").Value) Then
                        objTempPayslipAdditions.Description2 = ""
                    Else
                        objTempPayslipAdditions.Description2 = .Fields("strDescription2").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours2").Value) Then
                        objTempPayslipAdditions.NoHours2 = 0
                    Else
                        objTempPayslipAdditions.NoHours2 = .Fields("dblNoHours2").Value
                    End If


                    If IsDBNull(.Fields("dblRate2").Value) Then
                        objTempPayslipAdditions.Rate2 = 0
                    Else
                        objTempPayslipAdditions.Rate2 = .Fields("dblRate2").Value
                    End If


                    If IsDBNull(.Fields("dblAmount2").Value) Then
                        objTempPayslipAdditions.Amount2 = 0
                    Else
                        objTempPayslipAdditions.Amount2 = .Fields("dblAmount2").Value
                    End If


                    ' Nothing loops over the group number. Each group is spelled out in full, so a
                    ' change to one group's column or property name must be made in its own block.
                    If IsDBNull(.Fields("strDescription3").Value) Then
                        objTempPayslipAdditions.Description3 = ""
                    Else
                        objTempPayslipAdditions.Description3 = .Fields("strDescription3").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours3").Value) Then
                        objTempPayslipAdditions.NoHours3 = 0
                    Else
                        objTempPayslipAdditions.NoHours3 = .Fields("dblNoHours3").Value
                    End If


                    If IsDBNull(.Fields("dblRate3").Value) Then
                        objTempPayslipAdditions.Rate3 = 0
                    Else
                        objTempPayslipAdditions.Rate3 = .Fields("dblRate3").Value
                    End If


                    If IsDBNull(.Fields("dblAmount3").Value) Then
                        objTempPayslipAdditions.Amount3 = 0
                    Else
                        objTempPayslipAdditions.Amount3 = .Fields("dblAmount3").Value
                    End If


                    ' Adding a sixteenth group needs a matching column in the query, a matching
                    ' property on clsTempPayslipAdditions and another four blocks here.
                    If IsDBNull(.Fields("strDescription4").Value) Then
                        objTempPayslipAdditions.Description4 = ""
                    Else
                        objTempPayslipAdditions.Description4 = .Fields("strDescription4").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours4").Value) Then
                        objTempPayslipAdditions.NoHours4 = 0
                    Else
                        objTempPayslipAdditions.NoHours4 = .Fields("dblNoHours4").Value
                    End If


                    If IsDBNull(.Fields("dblRate4").Value) Then
                        objTempPayslipAdditions.Rate4 = 0
                    Else
                        objTempPayslipAdditions.Rate4 = .Fields("dblRate4").Value
                    End If


                    If IsDBNull(.Fields("dblAmount4").Value) Then
                        objTempPayslipAdditions.Amount4 = 0
                    Else
                        objTempPayslipAdditions.Amount4 = .Fields("dblAmount4").Value
                    End If


                    If IsDBNull(.Fields("strDescription5").Value) Then
                        objTempPayslipAdditions.Description5 = ""
                    Else
                        objTempPayslipAdditions.Description5 = .Fields("strDescription5").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours5").Value) Then
                        objTempPayslipAdditions.NoHours5 = 0
                    Else
                        objTempPayslipAdditions.NoHours5 = .Fields("dblNoHours5").Value
                    End If


                    If IsDBNull(.Fields("dblRate5").Value) Then
                        objTempPayslipAdditions.Rate5 = 0
                    Else
                        objTempPayslipAdditions.Rate5 = .Fields("dblRate5").Value
                    End If


                    If IsDBNull(.Fields("dblAmount5").Value) Then
                        objTempPayslipAdditions.Amount5 = 0
                    Else
                        objTempPayslipAdditions.Amount5 = .Fields("dblAmount5").Value
                    End If


                    If IsDBNull(.Fields("strDescription6").Value) Then
                        objTempPayslipAdditions.Description6 = ""
                    Else
                        objTempPayslipAdditions.Description6 = .Fields("strDescription6").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours6").Value) Then
                        objTempPayslipAdditions.NoHours6 = 0
                    Else
                        objTempPayslipAdditions.NoHours6 = .Fields("dblNoHours6").Value
                    End If


                    If IsDBNull(.Fields("dblRate6").Value) Then
                        objTempPayslipAdditions.Rate6 = 0
                    Else
                        objTempPayslipAdditions.Rate6 = .Fields("dblRate6").Value
                    End If


                    If IsDBNull(.Fields("dblAmount6").Value) Then
                        objTempPayslipAdditions.Amount6 = 0
                    Else
                        objTempPayslipAdditions.Amount6 = .Fields("dblAmount6").Value
                    End If


                    ' Each non-NULL column is looked up by name twice, once for the IsDBNull test
                    ' and once for the read.
                    If IsDBNull(.Fields("strDescription7").Value) Then
                        objTempPayslipAdditions.Description7 = ""
                    Else
                        objTempPayslipAdditions.Description7 = .Fields("strDescription7").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours7").Value) Then
                        objTempPayslipAdditions.NoHours7 = 0
                    Else
                        objTempPayslipAdditions.NoHours7 = .Fields("dblNoHours7").Value
                    End If


                    If IsDBNull(.Fields("dblRate7").Value) Then
                        objTempPayslipAdditions.Rate7 = 0
                    Else
                        objTempPayslipAdditions.Rate7 = .Fields("dblRate7").Value
                    End If


                    If IsDBNull(.Fields("dblAmount7").Value) Then
                        objTempPayslipAdditions.Amount7 = 0
                    Else
                        objTempPayslipAdditions.Amount7 = .Fields("dblAmount7").Value
                    End If


                    If IsDBNull(.Fields("strDescription8").Value) Then
                        objTempPayslipAdditions.Description8 = ""
                    Else
                        objTempPayslipAdditions.Description8 = .Fields("strDescription8").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours8").Value) Then
                        objTempPayslipAdditions.NoHours8 = 0
                    Else
                        objTempPayslipAdditions.NoHours8 = .Fields("dblNoHours8").Value
                    End If


                    If IsDBNull(.Fields("dblRate8").Value) Then
                        objTempPayslipAdditions.Rate8 = 0
                    Else
                        objTempPayslipAdditions.Rate8 = .Fields("dblRate8").Value
                    End If


                    If IsDBNull(.Fields("dblAmount8").Value) Then
                        objTempPayslipAdditions.Amount8 = 0
                    Else
                        objTempPayslipAdditions.Amount8 = .Fields("dblAmount8").Value
                    End If


                    If IsDBNull(.Fields("strDescription9").Value) Then
                        objTempPayslipAdditions.Description9 = ""
                    Else
                        objTempPayslipAdditions.Description9 = .Fields("strDescription9").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours9").Value) Then
                        objTempPayslipAdditions.NoHours9 = 0
                    Else
                        objTempPayslipAdditions.NoHours9 = .Fields("dblNoHours9").Value
                    End If


                    If IsDBNull(.Fields("dblRate9").Value) Then
                        objTempPayslipAdditions.Rate9 = 0
                    Else
                        objTempPayslipAdditions.Rate9 = .Fields("dblRate9").Value
                    End If


                    If IsDBNull(.Fields("dblAmount9").Value) Then
                        objTempPayslipAdditions.Amount9 = 0
                    Else
                        objTempPayslipAdditions.Amount9 = .Fields("dblAmount9").Value
                    End If


                    ' A NULL strDescription10 still gives the empty string, never Nothing, so
                    ' string operations on the property do not meet a null reference from this
                    ' path.
                    If IsDBNull(.Fields("strDescription10").Value) Then
                        objTempPayslipAdditions.Description10 = ""
                    Else
                        objTempPayslipAdditions.Description10 = .Fields("strDescription10").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours10").Value) Then
                        objTempPayslipAdditions.NoHours10 = 0
                    Else
                        objTempPayslipAdditions.NoHours10 = .Fields("dblNoHours10").Value
                    End If


                    If IsDBNull(.Fields("dblRate10").Value) Then
                        objTempPayslipAdditions.Rate10 = 0
                    Else
                        objTempPayslipAdditions.Rate10 = .Fields("dblRate10").Value
                    End If


                    If IsDBNull(.Fields("dblAmount10").Value) Then
                        objTempPayslipAdditions.Amount10 = 0
                    Else
                        objTempPayslipAdditions.Amount10 = .Fields("dblAmount10").Value
                    End If


                    If IsDBNull(.Fields("strDescription11").Value) Then
                        objTempPayslipAdditions.Description11 = ""
                    Else
                        objTempPayslipAdditions.Description11 = .Fields("strDescription11").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours11").Value) Then
                        objTempPayslipAdditions.NoHours11 = 0
                    Else
                        objTempPayslipAdditions.NoHours11 = .Fields("dblNoHours11").Value
                    End If


                    If IsDBNull(.Fields("dblRate11").Value) Then
                        objTempPayslipAdditions.Rate11 = 0
                    Else
                        objTempPayslipAdditions.Rate11 = .Fields("dblRate11").Value
                    End If


                    If IsDBNull(.Fields("dblAmount11").Value) Then
                        objTempPayslipAdditions.Amount11 = 0
                    Else
                        objTempPayslipAdditions.Amount11 = .Fields("dblAmount11").Value
                    End If


                    If IsDBNull(.Fields("strDescription12").Value) Then
                        objTempPayslipAdditions.Description12 = ""
                    Else
                        objTempPayslipAdditions.Description12 = .Fields("strDescription12").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours12").Value) Then
                        objTempPayslipAdditions.NoHours12 = 0
                    Else
                        objTempPayslipAdditions.NoHours12 = .Fields("dblNoHours12").Value
                    End If


                    If IsDBNull(.Fields("dblRate12").Value) Then
                        objTempPayslipAdditions.Rate12 = 0
                    Else
                        objTempPayslipAdditions.Rate12 = .Fields("dblRate12").Value
                    End If


                    If IsDBNull(.Fields("dblAmount12").Value) Then
                        objTempPayslipAdditions.Amount12 = 0
                    Else
                        objTempPayslipAdditions.Amount12 = .Fields("dblAmount12").Value
                    End If


                    ' The type default depends only on the column prefix: str gives "" and dbl
                    ' gives 0, the same as in groups 1 to 12.
                    If IsDBNull(.Fields("strDescription13").Value) Then
                        objTempPayslipAdditions.Description13 = ""
                    Else
                        objTempPayslipAdditions.Description13 = .Fields("strDescription13").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours13").Value) Then
                        objTempPayslipAdditions.NoHours13 = 0
                    Else
                        objTempPayslipAdditions.NoHours13 = .Fields("dblNoHours13").Value
                    End If


                    If IsDBNull(.Fields("dblRate13").Value) Then
                        objTempPayslipAdditions.Rate13 = 0
                    Else
                        objTempPayslipAdditions.Rate13 = .Fields("dblRate13").Value
                    End If


                    If IsDBNull(.Fields("dblAmount13").Value) Then
                        objTempPayslipAdditions.Amount13 = 0
                    Else
                        objTempPayslipAdditions.Amount13 = .Fields("dblAmount13").Value
                    End If


                    If IsDBNull(.Fields("strDescription14").Value) Then
                        objTempPayslipAdditions.Description14 = ""
                    Else
                        objTempPayslipAdditions.Description14 = .Fields("strDescription14").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours14").Value) Then
                        objTempPayslipAdditions.NoHours14 = 0
                    Else
                        objTempPayslipAdditions.NoHours14 = .Fields("dblNoHours14").Value
                    End If


                    If IsDBNull(.Fields("dblRate14").Value) Then
                        objTempPayslipAdditions.Rate14 = 0
                    Else
                        objTempPayslipAdditions.Rate14 = .Fields("dblRate14").Value
                    End If


                    If IsDBNull(.Fields("dblAmount14").Value) Then
                        objTempPayslipAdditions.Amount14 = 0
                    Else
                        objTempPayslipAdditions.Amount14 = .Fields("dblAmount14").Value
                    End If


                    ' Group 15 is the last numbered group. The columns after it are single values,
                    ' not groups.
                    If IsDBNull(.Fields("strDescription15").Value) Then
                        objTempPayslipAdditions.Description15 = ""
                    Else
                        objTempPayslipAdditions.Description15 = .Fields("strDescription15").Value
                    End If


                    If IsDBNull(.Fields("dblNoHours15").Value) Then
                        objTempPayslipAdditions.NoHours15 = 0
                    Else
                        objTempPayslipAdditions.NoHours15 = .Fields("dblNoHours15").Value
                    End If


                    If IsDBNull(.Fields("dblRate15").Value) Then
                        objTempPayslipAdditions.Rate15 = 0
                    Else
                        objTempPayslipAdditions.Rate15 = .Fields("dblRate15").Value
                    End If


                    If IsDBNull(.Fields("dblAmount15").Value) Then
                        objTempPayslipAdditions.Amount15 = 0
                    Else
                        objTempPayslipAdditions.Amount15 = .Fields("dblAmount15").Value
                    End If


                    ' Expenses and NonTaxableAdditions take the 0 default and
                    ' NonTaxableAdditionName takes the "" default, the same as the numbered
                    ' groups.
                    If IsDBNull(.Fields("dblExpenses").Value) Then
                        objTempPayslipAdditions.Expenses = 0
                    Else
                        objTempPayslipAdditions.Expenses = .Fields("dblExpenses").Value
                    End If


                    If IsDBNull(.Fields("dblNonTaxableAdditions").Value) Then
                        objTempPayslipAdditions.NonTaxableAdditions = 0
                    Else
                        objTempPayslipAdditions.NonTaxableAdditions = .Fields("dblNonTaxableAdditions").Value
                    End If


                    If IsDBNull(.Fields("strNonTaxableAdditionName").Value) Then
                        objTempPayslipAdditions.NonTaxableAdditionName = ""
                    Else
                        objTempPayslipAdditions.NonTaxableAdditionName = .Fields("strNonTaxableAdditionName").Value
                    End If
                    ' MoveNext must stay the last step of the loop body. Without it EOF is never
                    ' reached, and Add would be called again and again for the same row.
                    .MoveNext()
                Loop
                ' Clearing this variable only drops the local reference; the last filled item
                ' stays in cColl.
                objTempPayslipAdditions = Nothing
                ' True means rows were present. It does not mean every column was found, because
                ' error 3265 is skipped by the handler.
                CopyRstToCollForTempPayslipAdditions = True
            Else
                CopyRstToCollForTempPayslipAdditions = False
            End If

        End With
        ' Both branches reach this point after End With, so the empty-recordset path also hands
        ' back a collection.
        rcol = cColl
        objTempPayslipAdditions = Nothing
        ' Setting cColl to Nothing only clears the local variable. rcol still refers to the same
        ' collection.
        cColl = Nothing

PROC_EXIT:
        ' Leaving here on the normal path stops control from falling through into the handler
        ' below.
        Exit Function

PROC_ERR:
        ' For error 3265, Resume Next carries on with the statement after the one that failed, so
        ' the copy continues instead of stopping.
        If Err.Number = 3265 Then
            Resume Next
        End If

        ' The source is compared without regard to case. Errors raised under the application's own
        ' title are relabelled with this method's qualified name, while a source such as the data
        ' provider's is kept.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForTempPayslipAdditions"
        End If
        ' The error is raised again with its original number and description. The caller gets the
        ' exception rather than a return value, and rcol is unchanged unless the assignment above
        ' had already run.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Class
