' Moves employee SMP and SPP records between ADO recordsets and CYRITO collection objects, and
' fills ADO command parameters from SPP and end-of-year AEO objects, as part of the partial class
' clsQTACBL. The two copy functions walk a recordset from its first row, add one collection item
' per row, replace each database NULL with a fixed default, and hand the new collection back
' through the ByRef argument. The two append functions add one input parameter per object field to
' a Command the caller supplies. Each routine re-raises errors after tagging Source with its own
' name, except the field errors the copy routines resume past.
Option Strict Off
Option Explicit On

Imports System.Math
Imports GalneRen
Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when rows were read and False when the cursor starts before the first row, as
    ''' with an empty recordset. In both cases rcol receives the new collection, because the
    ''' assignment after End With runs either way. For example, 3 rows give True and a 3-item
    ''' collection, and 0 rows give False and an empty one.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeSMP(ByRef rst As ADODB.Recordset, ByRef rcol As CYRITO.clsEmployeeSMPs) As Boolean
        On Error GoTo PROC_ERR
        Dim objEmployeeSMPs As CYRITO.clsEmployeeSMPs

        objEmployeeSMPs = New CYRITO.clsEmployeeSMPs
        Dim objEmployeeSMP As CYRITO.clsEmployeeSMP
        ' This instance is never filled: Add replaces it on each row, so every row's values land
        ' in the object that the collection itself holds.
        objEmployeeSMP = New CYRITO.clsEmployeeSMP

        With rst
            If Not .BOF Then
                ' Rewinding first means every row is copied even if the caller left the cursor
                ' partway through the recordset.
                .MoveFirst()
                Do While Not .EOF
                    objEmployeeSMP = objEmployeeSMPs.Add()
                    ' NULL columns become sentinels rather than empty values. Keys and integer
                    ' fields become -1, dates become #1/1/1800#, flags become False, and amounts
                    ' become 0. Code reading these objects must treat those values as "not set",
                    ' since a NULL ExpectedDate reads back as 1 January 1800.
                    If IsDBNull(.Fields("lngPKEmployeeSMP").Value) Then
                        objEmployeeSMP.PKEmployeeSMP = -1
                    Else
                        ' With Option Strict Off, the Object in Fields().Value is converted to the
                        ' property's type at run time. A value that cannot convert raises an error
                        ' that is handled at PROC_ERR.
                        objEmployeeSMP.PKEmployeeSMP = .Fields("lngPKEmployeeSMP").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objEmployeeSMP.FKEmployee = -1
                    Else
                        objEmployeeSMP.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    If IsDBNull(.Fields("dtmExpectedDate").Value) Then
                        objEmployeeSMP.ExpectedDate = #1/1/1800#
                    Else
                        objEmployeeSMP.ExpectedDate = .Fields("dtmExpectedDate").Value
                    End If
                    If IsDBNull(.Fields("dtmActualDate").Value) Then
                        objEmployeeSMP.ActualDate = #1/1/1800#
                    Else
                        objEmployeeSMP.ActualDate = .Fields("dtmActualDate").Value
                    End If
                    If IsDBNull(.Fields("blnStillBirth").Value) Then
                        objEmployeeSMP.StillBirth = False
                    Else
                        objEmployeeSMP.StillBirth = .Fields("blnStillBirth").Value
                    End If
                    If IsDBNull(.Fields("dtmPRIstart").Value) Then
                        objEmployeeSMP.PRIstart = #1/1/1800#
                    Else
                        objEmployeeSMP.PRIstart = .Fields("dtmPRIstart").Value
                    End If
                    If IsDBNull(.Fields("dtmNotifiedLeaveStart").Value) Then
                        objEmployeeSMP.NotifiedLeaveStart = #1/1/1800#
                    Else
                        objEmployeeSMP.NotifiedLeaveStart = .Fields("dtmNotifiedLeaveStart").Value
                    End If
                    If IsDBNull(.Fields("dtmSMPStop").Value) Then
                        objEmployeeSMP.SMPStop = #1/1/1800#
                    Else
                        objEmployeeSMP.SMPStop = .Fields("dtmSMPStop").Value
                    End If
                    If IsDBNull(.Fields("dblMAPaid").Value) Then
                        objEmployeeSMP.MAPaid = 0
                    Else
                        objEmployeeSMP.MAPaid = .Fields("dblMAPaid").Value
                    End If
                    ' A NULL BasicAdjustment becomes -1, not 0 as the amount fields do, so a
                    ' stored -1 and a NULL cannot be told apart afterwards.
                    If IsDBNull(.Fields("lngBasicAdjustment").Value) Then
                        objEmployeeSMP.BasicAdjustment = -1
                    Else
                        objEmployeeSMP.BasicAdjustment = .Fields("lngBasicAdjustment").Value
                    End If
                    If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) Then
                        objEmployeeSMP.AverageWeeklyEarnings = 0
                    Else
                        objEmployeeSMP.AverageWeeklyEarnings = .Fields("dblAverageWeeklyEarnings").Value
                    End If
                    If IsDBNull(.Fields("blnMATB1Provided").Value) Then
                        objEmployeeSMP.MATB1Provided = False
                    Else
                        objEmployeeSMP.MATB1Provided = .Fields("blnMATB1Provided").Value
                    End If
                    If IsDBNull(.Fields("dblLEL").Value) Then
                        objEmployeeSMP.LEL = 0
                    Else
                        objEmployeeSMP.LEL = .Fields("dblLEL").Value
                    End If
                    If IsDBNull(.Fields("lngLatestWeekNo").Value) Then
                        objEmployeeSMP.LatestWeekNo = -1
                    Else
                        objEmployeeSMP.LatestWeekNo = .Fields("lngLatestWeekNo").Value
                    End If
                    If IsDBNull(.Fields("dtmNotifiedLeaveEnd").Value) Then
                        objEmployeeSMP.NotifiedLeaveEnd = #1/1/1800#
                    Else
                        objEmployeeSMP.NotifiedLeaveEnd = .Fields("dtmNotifiedLeaveEnd").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployeeSMPPreviousYear").Value) Then
                        objEmployeeSMP.FKEmployeeSMPPreviousYear = -1
                    Else
                        objEmployeeSMP.FKEmployeeSMPPreviousYear = .Fields("lngFKEmployeeSMPPreviousYear").Value
                    End If
                    ' Advancing before the EOF test is what ends the loop. Without it, the same
                    ' row would be added again and again.
                    .MoveNext()
                Loop
                objEmployeeSMP = Nothing
                CopyRstToCollForEmployeeSMP = True
            Else
                CopyRstToCollForEmployeeSMP = False
            End If
        End With
        ' Runs after both the rows and no-rows branches, so the caller always gets a collection
        ' object, never the value it passed in.
        rcol = objEmployeeSMPs
        objEmployeeSMP = Nothing
        objEmployeeSMPs = Nothing
PROC_EXIT:
        Exit Function
PROC_ERR:
        ' For error 3265, Resume Next continues at the statement after the one that failed. The
        ' affected property keeps its earlier value and the copy goes on, instead of the whole
        ' collection being lost.
        If Err.Number = 3265 Then
            Resume Next
        End If
        With Err
            ' Source is renamed only when it matches the application title, compared without
            ' regard to case, so errors raised inside other components keep their own origin.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForEmployeeSMP"
            End If
            ' Raising here sends the error to the caller, so on failure this function never
            ' returns False; it only leaves by raising.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Appends 14 input parameters, one for each SPP field except the primary key. The function
    ''' returns True or raises, never False. Values are sent exactly as held on the object, so
    ''' sentinels set by CopyRstToCollForEmployeeSPP, such as -1 or #1/1/1800#, are written back as
    ''' those values rather than as NULL.
    ''' </summary>
    Private Function AppendEmployeeSPPQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjEmployeeSPP As CYRITO.clsEmployeeSPP) As Boolean
        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' Each Append adds to the end of the Parameters collection, so moving a line changes
            ' the position of that value in the command. No size argument is given, so the
            ' fixed-size types used here depend on their defaults.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.FKEmployee))
            .Parameters.Append(.CreateParameter("blnAdoption:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.Adoption))
            .Parameters.Append(.CreateParameter("dtmMatchNotified:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.MatchNotified))
            .Parameters.Append(.CreateParameter("dtmExpectedDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.ExpectedDate))
            .Parameters.Append(.CreateParameter("dtmActualDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.ActualDate))
            .Parameters.Append(.CreateParameter("blnStillBirth:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.StillBirth))
            .Parameters.Append(.CreateParameter("dtmNotifiedLeaveStart:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.NotifiedLeaveStart))
            .Parameters.Append(.CreateParameter("dtmSPPStop:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.SPPStop))
            .Parameters.Append(.CreateParameter("lngBasicAdjustment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.BasicAdjustment))
            .Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.AverageWeeklyEarnings))
            .Parameters.Append(.CreateParameter("blnSC3Provided:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.SC3Provided))
            .Parameters.Append(.CreateParameter("dblLEL:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.LEL))
            .Parameters.Append(.CreateParameter("dtmNotifiedLeaveEnd:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.NotifiedLeaveEnd))
            .Parameters.Append(.CreateParameter("lngFKEmployeeSPPPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEmployeeSPP.FKEmployeeSPPPreviousYear))

        End With
        AppendEmployeeSPPQueryParams = True
PROC_EXIT:
        Exit Function
PROC_ERR:
        With Err
            ' Unlike the copy routines, this compares Source to the assembly name, not the title,
            ' and does so case-sensitively. A different casing leaves Source unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEmployeeSPPQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Mirrors CopyRstToCollForEmployeeSMP with the same return rules and NULL defaults. It reads
    ''' the Adoption, MatchNotified and SC3Provided columns instead of the SMP-only PRIstart,
    ''' MAPaid, MATB1Provided and LatestWeekNo columns.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeSPP(ByRef rst As ADODB.Recordset, ByRef rcol As CYRITO.clsEmployeeSPPs) As Boolean
        On Error GoTo PROC_ERR
        Dim objEmployeeSPPs As CYRITO.clsEmployeeSPPs

        objEmployeeSPPs = New CYRITO.clsEmployeeSPPs
        Dim objEmployeeSPP As CYRITO.clsEmployeeSPP
        ' As in the SMP copy, this object is replaced by the item Add returns before any field is
        ' set.
        objEmployeeSPP = New CYRITO.clsEmployeeSPP

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' Add both creates the item and places it in the collection, so the field
                    ' assignments below fill the stored item directly.
                    objEmployeeSPP = objEmployeeSPPs.Add()
                    If IsDBNull(.Fields("lngPKEmployeeSPP").Value) Then
                        objEmployeeSPP.PKEmployeeSPP = -1
                    Else
                        objEmployeeSPP.PKEmployeeSPP = .Fields("lngPKEmployeeSPP").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objEmployeeSPP.FKEmployee = -1
                    Else
                        objEmployeeSPP.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    ' A NULL Adoption reads as False, the same as a stored False, so the two cases
                    ' look alike once copied.
                    If IsDBNull(.Fields("blnAdoption").Value) Then
                        objEmployeeSPP.Adoption = False
                    Else
                        objEmployeeSPP.Adoption = .Fields("blnAdoption").Value
                    End If
                    If IsDBNull(.Fields("dtmMatchNotified").Value) Then
                        objEmployeeSPP.MatchNotified = #1/1/1800#
                    Else
                        objEmployeeSPP.MatchNotified = .Fields("dtmMatchNotified").Value
                    End If
                    If IsDBNull(.Fields("dtmExpectedDate").Value) Then
                        objEmployeeSPP.ExpectedDate = #1/1/1800#
                    Else
                        objEmployeeSPP.ExpectedDate = .Fields("dtmExpectedDate").Value
                    End If
                    If IsDBNull(.Fields("dtmActualDate").Value) Then
                        objEmployeeSPP.ActualDate = #1/1/1800#
                    Else
                        objEmployeeSPP.ActualDate = .Fields("dtmActualDate").Value
                    End If
                    If IsDBNull(.Fields("blnStillBirth").Value) Then
                        objEmployeeSPP.StillBirth = False
                    Else
                        objEmployeeSPP.StillBirth = .Fields("blnStillBirth").Value
                    End If
                    If IsDBNull(.Fields("dtmNotifiedLeaveStart").Value) Then
                        objEmployeeSPP.NotifiedLeaveStart = #1/1/1800#
                    Else
                        objEmployeeSPP.NotifiedLeaveStart = .Fields("dtmNotifiedLeaveStart").Value
                    End If
                    If IsDBNull(.Fields("dtmSPPStop").Value) Then
                        objEmployeeSPP.SPPStop = #1/1/1800#
                    Else
                        objEmployeeSPP.SPPStop = .Fields("dtmSPPStop").Value
                    End If
                    ' As in the SMP copy, a NULL BasicAdjustment becomes -1 while the amount
                    ' fields around it default to 0.
                    If IsDBNull(.Fields("lngBasicAdjustment").Value) Then
                        objEmployeeSPP.BasicAdjustment = -1
                    Else
                        objEmployeeSPP.BasicAdjustment = .Fields("lngBasicAdjustment").Value
                    End If
                    If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) Then
                        objEmployeeSPP.AverageWeeklyEarnings = 0
                    Else
                        objEmployeeSPP.AverageWeeklyEarnings = .Fields("dblAverageWeeklyEarnings").Value
                    End If
                    If IsDBNull(.Fields("blnSC3Provided").Value) Then
                        objEmployeeSPP.SC3Provided = False
                    Else
                        objEmployeeSPP.SC3Provided = .Fields("blnSC3Provided").Value
                    End If
                    If IsDBNull(.Fields("dblLEL").Value) Then
                        objEmployeeSPP.LEL = 0
                    Else
                        objEmployeeSPP.LEL = .Fields("dblLEL").Value
                    End If
                    If IsDBNull(.Fields("dtmNotifiedLeaveEnd").Value) Then
                        objEmployeeSPP.NotifiedLeaveEnd = #1/1/1800#
                    Else
                        objEmployeeSPP.NotifiedLeaveEnd = .Fields("dtmNotifiedLeaveEnd").Value
                    End If
                    ' The previous-year link defaults to -1 when NULL. The matching parameter in
                    ' AppendEmployeeSPPQueryParams would then send -1 rather than NULL.
                    If IsDBNull(.Fields("lngFKEmployeeSPPPreviousYear").Value) Then
                        objEmployeeSPP.FKEmployeeSPPPreviousYear = -1
                    Else
                        objEmployeeSPP.FKEmployeeSPPPreviousYear = .Fields("lngFKEmployeeSPPPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objEmployeeSPP = Nothing
                CopyRstToCollForEmployeeSPP = True
            Else
                CopyRstToCollForEmployeeSPP = False
            End If
        End With
        ' The collection is handed over even when the recordset had no rows, so callers should
        ' check the Boolean result rather than test rcol for Nothing.
        rcol = objEmployeeSPPs
        objEmployeeSPP = Nothing
        objEmployeeSPPs = Nothing
PROC_EXIT:
        Exit Function
PROC_ERR:
        ' The same resume rule as in the SMP copy: for this error number, the failing field keeps
        ' its earlier value and the remaining fields and rows are still read.
        If Err.Number = 3265 Then
            Resume Next
        End If
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForEmployeeSPP"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Appends six input parameters from an end-of-year AEO object, starting with its employee link
    ''' and ending with its previous-year link. As with the SPP parameters, no primary key is sent,
    ''' and the function either returns True or raises.
    ''' </summary>
    Private Function AppendEndOfYearPayAEOQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjEndOfYearPayAEO As CYRITO.clsEndOfYearPayAEO) As Boolean
        On Error GoTo PROC_ERR

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKEmployeeAEO:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.FKEmployeeAEO))
            ' Amounts are passed as adDouble and link fields as adInteger, matching the dbl and
            ' lng prefixes used in the parameter names.
            .Parameters.Append(.CreateParameter("dblBFLoanAmount:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.BFLoanAmount))
            .Parameters.Append(.CreateParameter("dblBFLoanDeduction:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.BFLoanDeduction))
            .Parameters.Append(.CreateParameter("dblCFDeficitAmount:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.CFDeficitAmount))
            .Parameters.Append(.CreateParameter("dblCFPERAmount:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.CFPERAmount))
            ' A -1 held here is sent as -1; nothing in this routine converts it to NULL.
            .Parameters.Append(.CreateParameter("lngFKEndOfYearPayAEOPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjEndOfYearPayAEO.FKEndOfYearPayAEOPreviousYear))

        End With
        AppendEndOfYearPayAEOQueryParams = True
PROC_EXIT:
        Exit Function
PROC_ERR:
        With Err
            ' The same exact, case-sensitive comparison with the assembly name as in
            ' AppendEmployeeSPPQueryParams decides whether Source is renamed.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEndOfYearPayAEOQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
