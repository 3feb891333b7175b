' Turns ADO recordset rows into typed clsPaySAP and clsPaySharedPL collections, and loads
' clsPaySharedPL and clsPaySick values into ADO command input parameters. Each reader walks the
' recordset from its first row and replaces database NULLs with fixed sentinel values. Each
' parameter builder appends its values in a fixed order and fills in empty strings where the
' object holds Nothing. All four methods share one error pattern: they tag the error with their
' own name, then re-raise it to the caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Builds a fresh clsPaySAPs and hands it back through rcol, even when there are no rows, so
    ''' the caller's collection is always replaced. Returns True if the recordset was not at BOF, so
    ''' at least one row was read, and False otherwise. For example, three rows give a three-item
    ''' collection and True, while an empty recordset gives an empty collection and False.
    ''' </summary>
    Private Function CopyRstToCollForPaySAP(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaySAPs) As Boolean

        On Error GoTo ErrLabel

        Dim colLocal1 As New clsPaySAPs
        Dim objLocal As New clsPaySAP

        With rst
            ' An empty recordset reports BOF, so MoveFirst is only called when there is a row to
            ' move to. This avoids the error MoveFirst would raise on an empty recordset.
            If Not (.BOF) Then
                .MoveFirst()
                Do While Not (.EOF)
                    ' Add("") creates the item inside the collection and returns it. The field
                    ' assignments that follow therefore fill the stored object directly, and no
                    ' separate insert is needed.
                    objLocal = colLocal1.Add("")
                    ' NULLs map to sentinels rather than Nothing: -1 for keys and WeekNo,
                    ' #1/1/1800# for dates, 0 for doubles, False for flags and "" for strings.
                    ' Code reading these objects must test for those values, not for missing data.
                    If IsDBNull(.Fields("lngPKPaySAP").Value) Then
                        objLocal.PKPaySAP = -1
                    Else
                        objLocal.PKPaySAP = .Fields("lngPKPaySAP").Value
                    End If
                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objLocal.FKPay = -1
                    Else
                        objLocal.FKPay = .Fields("lngFKPay").Value
                    End If
                    If IsDBNull(.Fields("dtmSAPStartDate").Value) Then
                        objLocal.SAPStartDate = #1/1/1800#
                    Else
                        objLocal.SAPStartDate = .Fields("dtmSAPStartDate").Value
                    End If
                    If IsDBNull(.Fields("dtmSAPEndDate").Value) Then
                        objLocal.SAPEndDate = #1/1/1800#
                    Else
                        objLocal.SAPEndDate = .Fields("dtmSAPEndDate").Value
                    End If
                    If IsDBNull(.Fields("dblSAPAmount").Value) Then
                        objLocal.SAPAmount = 0
                    Else
                        ' CDbl converts whatever numeric type the provider returns into a Double.
                        ' For example, a stored 12.5 becomes SAPAmount 12.5, and a NULL amount
                        ' becomes 0.
                        objLocal.SAPAmount = CDbl(.Fields("dblSAPAmount").Value)
                    End If
                    If IsDBNull(.Fields("blnSAPNotDue").Value) Then
                        objLocal.SAPNotDue = False
                    Else
                        objLocal.SAPNotDue = .Fields("blnSAPNotDue").Value
                    End If
                    If IsDBNull(.Fields("strSAPNotDueReason").Value) Then
                        objLocal.SAPNotDueReason = ""
                    Else
                        objLocal.SAPNotDueReason = .Fields("strSAPNotDueReason").Value
                    End If
                    If IsDBNull(.Fields("dblBFKITDays").Value) Then
                        objLocal.BFKITDays = 0
                    Else
                        objLocal.BFKITDays = CDbl(.Fields("dblBFKITDays").Value)
                    End If
                    If IsDBNull(.Fields("dblKITDays").Value) Then
                        objLocal.KITDays = 0
                    Else
                        objLocal.KITDays = CDbl(.Fields("dblKITDays").Value)
                    End If
                    If IsDBNull(.Fields("lngWeekNo").Value) Then
                        objLocal.WeekNo = -1
                    Else
                        objLocal.WeekNo = .Fields("lngWeekNo").Value
                    End If
                    If IsDBNull(.Fields("blnFirstSixWeeks").Value) Then
                        objLocal.FirstSixWeeks = False
                    Else
                        objLocal.FirstSixWeeks = .Fields("blnFirstSixWeeks").Value
                    End If
                    If IsDBNull(.Fields("strID").Value) Then
                        objLocal.ID = ""
                    Else
                        objLocal.ID = .Fields("strID").Value
                    End If
                    ' Without this MoveNext the loop would never reach EOF and would re-read the
                    ' same row forever.
                    .MoveNext()
                Loop
                objLocal = Nothing
                CopyRstToCollForPaySAP = True
            Else
                CopyRstToCollForPaySAP = False
            End If
        End With

        ' Assigned after the With block, so rcol receives the collection on both the True and the
        ' False path.
        rcol = colLocal1
        objLocal = Nothing
        colLocal1 = Nothing
        Exit Function

ErrLabel:
        Dim ErrLLocal As ErrObject = Err

        ' ADO error 3265 means a field name was not found in the recordset. Resume Next continues
        ' with the statement after the failing one, so a query that lacks a column does not abort
        ' the whole copy.
        If Err.Number = 3265 Then
            Resume Next
        End If

        ' The source is replaced with this method's name only when it is still the application's
        ' own title, compared without regard to case. Errors that came from ADO or another
        ' component keep their original source.
        If UCase(ErrLLocal.Source) = UCase(My.Application.Info.Title) Then
            ErrLLocal.Source = "clsQTACBL.CopyRstToCollForPaySAP"
        End If
        ErrLLocal.Raise(Err.Number, ErrLLocal.Source, Err.Description)
        ErrLLocal = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Appends eleven input parameters to rcmdTorteTec, in an order that must stay in step with the
    ''' placeholders of the command text. PKPaySharedPL is not among them. Parameters already on the
    ''' command are kept, so calling this twice on the same command appends a second set. Returns
    ''' True on success; any failure is raised to the caller instead of returning False.
    ''' </summary>
    Private Function AppendPaySharedPLQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPaySharedPL As clsPaySharedPL) As Boolean

        On Error GoTo ErrLabel

        With rcmdTorteTec
            ' A size of 0 is used for fixed-length types such as integers, dates, doubles and
            ' booleans, where ADO takes the size from the type. Only the adVarChar parameters
            ' state a length.
            .Parameters.Append(.CreateParameter("lngFKPay:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.FKPay))
            .Parameters.Append(.CreateParameter("lngFKPartnerDetails:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.FKPartnerDetails))
            .Parameters.Append(.CreateParameter("dtmSharedPLThisPeriodStartDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.SharedPLThisPeriodStartDate))
            .Parameters.Append(.CreateParameter("dtmSharedPLThisPeriodEndDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.SharedPLThisPeriodEndDate))
            .Parameters.Append(.CreateParameter("dblSharedPLThisPeriodAmount:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.SharedPLThisPeriodAmount))
            .Parameters.Append(.CreateParameter("blnSharedPLNotDue:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.SharedPLNotDue))
            ' A Nothing string is replaced with "" on the caller's object itself, not on a copy.
            ' This means the parameter is never built from Nothing, and the object keeps the empty
            ' string afterwards.
            If vobjPaySharedPL.SharedPLNotDueReason Is Nothing Then vobjPaySharedPL.SharedPLNotDueReason = ""
            ' Declared with a length of 50 characters. A longer reason can fail when the parameter
            ' is appended or when the command runs, and that error is re-raised from here.
            .Parameters.Append(.CreateParameter("strSharedPLNotDueReason:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjPaySharedPL.SharedPLNotDueReason))
            .Parameters.Append(.CreateParameter("dblBFSplitDaysTaken:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.BFSplitDaysTaken))
            .Parameters.Append(.CreateParameter("dblSplitDaysTakenThisPeriod:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.SplitDaysTakenThisPeriod))
            .Parameters.Append(.CreateParameter("lngWeekNo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySharedPL.WeekNo))
            If vobjPaySharedPL.ID Is Nothing Then vobjPaySharedPL.ID = ""
            ' ID is declared with 36 characters. The same 36-character adVarChar declaration is
            ' used for strID in the sick parameters below.
            .Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjPaySharedPL.ID))
        End With

        AppendPaySharedPLQueryParams = True

        Exit Function

ErrLabel:
        Dim ErrLLocal As ErrObject = Err
        ' Unlike the readers, this check compares against the assembly name rather than the
        ' application title, and it is case-sensitive. A source is rewritten only when it matches
        ' that name exactly.
        If ErrLLocal.Source = My.Application.Info.AssemblyName Then ErrLLocal.Source = "clsQTACBL.AppendPaySharedPLQueryParams"
        ErrLLocal.Raise(Err.Number, ErrLLocal.Source, Err.Description)
        ErrLLocal = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Mirrors AppendPaySharedPLQueryParams. It reads back the same columns plus lngPKPaySharedPL,
    ''' using the same NULL sentinels as the SAP reader above. It returns True for a non-empty
    ''' recordset and False for an empty one, and rcol always receives the new collection.
    ''' </summary>
    Private Function CopyRstToCollForPaySharedPL(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaySharedPLs) As Boolean

        On Error GoTo ErrLabel

        Dim colLocal1 As New clsPaySharedPLs
        Dim objLocal As New clsPaySharedPL

        With rst
            If Not (.BOF) Then
                .MoveFirst()
                Do While Not (.EOF)
                    objLocal = colLocal1.Add("")
                    If IsDBNull(.Fields("lngPKPaySharedPL").Value) Then
                        objLocal.PKPaySharedPL = -1
                    Else
                        objLocal.PKPaySharedPL = .Fields("lngPKPaySharedPL").Value
                    End If
                    If IsDBNull(.Fields("lngFKPay").Value) Then
                        objLocal.FKPay = -1
                    Else
                        objLocal.FKPay = .Fields("lngFKPay").Value
                    End If
                    ' FKPartnerDetails uses the same -1 sentinel as the other keys. A NULL partner
                    ' therefore cannot be told apart from a stored value of -1.
                    If IsDBNull(.Fields("lngFKPartnerDetails").Value) Then
                        objLocal.FKPartnerDetails = -1
                    Else
                        objLocal.FKPartnerDetails = .Fields("lngFKPartnerDetails").Value
                    End If
                    ' A NULL date becomes #1/1/1800#. Date comparisons made on these objects will
                    ' treat such a row as lying far in the past.
                    If IsDBNull(.Fields("dtmSharedPLThisPeriodStartDate").Value) Then
                        objLocal.SharedPLThisPeriodStartDate = #1/1/1800#
                    Else
                        objLocal.SharedPLThisPeriodStartDate = .Fields("dtmSharedPLThisPeriodStartDate").Value
                    End If
                    If IsDBNull(.Fields("dtmSharedPLThisPeriodEndDate").Value) Then
                        objLocal.SharedPLThisPeriodEndDate = #1/1/1800#
                    Else
                        objLocal.SharedPLThisPeriodEndDate = .Fields("dtmSharedPLThisPeriodEndDate").Value
                    End If
                    If IsDBNull(.Fields("dblSharedPLThisPeriodAmount").Value) Then
                        objLocal.SharedPLThisPeriodAmount = 0
                    Else
                        objLocal.SharedPLThisPeriodAmount = CDbl(.Fields("dblSharedPLThisPeriodAmount").Value)
                    End If
                    If IsDBNull(.Fields("blnSharedPLNotDue").Value) Then
                        objLocal.SharedPLNotDue = False
                    Else
                        objLocal.SharedPLNotDue = .Fields("blnSharedPLNotDue").Value
                    End If
                    If IsDBNull(.Fields("strSharedPLNotDueReason").Value) Then
                        objLocal.SharedPLNotDueReason = ""
                    Else
                        objLocal.SharedPLNotDueReason = .Fields("strSharedPLNotDueReason").Value
                    End If
                    If IsDBNull(.Fields("dblBFSplitDaysTaken").Value) Then
                        objLocal.BFSplitDaysTaken = 0
                    Else
                        objLocal.BFSplitDaysTaken = CDbl(.Fields("dblBFSplitDaysTaken").Value)
                    End If
                    If IsDBNull(.Fields("dblSplitDaysTakenThisPeriod").Value) Then
                        objLocal.SplitDaysTakenThisPeriod = 0
                    Else
                        objLocal.SplitDaysTakenThisPeriod = CDbl(.Fields("dblSplitDaysTakenThisPeriod").Value)
                    End If
                    If IsDBNull(.Fields("lngWeekNo").Value) Then
                        objLocal.WeekNo = -1
                    Else
                        objLocal.WeekNo = .Fields("lngWeekNo").Value
                    End If
                    If IsDBNull(.Fields("strID").Value) Then
                        objLocal.ID = ""
                    Else
                        objLocal.ID = .Fields("strID").Value
                    End If
                    ' Moves to the next row; this step is what eventually ends the loop at EOF.
                    .MoveNext()
                Loop
                objLocal = Nothing
                CopyRstToCollForPaySharedPL = True
            Else
                CopyRstToCollForPaySharedPL = False
            End If
        End With

        rcol = colLocal1
        objLocal = Nothing
        colLocal1 = Nothing
        Exit Function

ErrLabel:
        Dim ErrLLocal As ErrObject = Err

        ' A column missing from this recordset raises error 3265 and is skipped in the same way as
        ' in CopyRstToCollForPaySAP.
        If Err.Number = 3265 Then
            Resume Next
        End If

        If UCase(ErrLLocal.Source) = UCase(My.Application.Info.Title) Then
            ErrLLocal.Source = "clsQTACBL.CopyRstToCollForPaySharedPL"
        End If
        ErrLLocal.Raise(Err.Number, ErrLLocal.Source, Err.Description)
        ErrLLocal = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Appends fifteen input parameters built from vobjPaySick, which the command text must expect
    ''' in exactly this order. As with the shared PL builder, the parameters add to any already on
    ''' the command, and errors are re-raised rather than reported through the return value.
    ''' </summary>
    Private Function AppendPaySickQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPaySick As clsPaySick) As Boolean

        On Error GoTo ErrLabel

        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKPay:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.FKPay))
            .Parameters.Append(.CreateParameter("dtmSickStartDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.SickStartDate))
            .Parameters.Append(.CreateParameter("dtmSickEndDate:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.SickEndDate))
            ' SickHours, QualifyingDays, WaitingDays and TotalWaitingDays are sent as adInteger.
            ' The average weekly earnings, SSP amount and week total go as adDouble, so those
            ' three can carry fractions.
            .Parameters.Append(.CreateParameter("lngSickHours:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.SickHours))
            .Parameters.Append(.CreateParameter("dtmStartPIW:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.StartPIW))
            .Parameters.Append(.CreateParameter("dtmEndPIW:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.EndPIW))
            .Parameters.Append(.CreateParameter("dblSSPDue:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.SSPDue))
            .Parameters.Append(.CreateParameter("blnSSPNotDue:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.SSPNotDue))
            ' The not-due reason is set to "" on the caller's object when it is Nothing. Its
            ' declared length here is 60, compared with 50 for the shared PL reason.
            If vobjPaySick.SSPNotDueReason Is Nothing Then vobjPaySick.SSPNotDueReason = ""
            .Parameters.Append(.CreateParameter("strSSPNotDueReason:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 60, vobjPaySick.SSPNotDueReason))
            .Parameters.Append(.CreateParameter("lngQualifyingDays:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.QualifyingDays))
            .Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.AverageWeeklyEarnings))
            .Parameters.Append(.CreateParameter("dblTotalNumberOfWeeks:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.TotalNumberOfWeeks))
            .Parameters.Append(.CreateParameter("lngWaitingDays:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.WaitingDays))
            .Parameters.Append(.CreateParameter("lngTotalWaitingDays:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjPaySick.TotalWaitingDays))
            If vobjPaySick.ID Is Nothing Then vobjPaySick.ID = ""
            .Parameters.Append(.CreateParameter("strID:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 36, vobjPaySick.ID))
        End With

        AppendPaySickQueryParams = True

        Exit Function

ErrLabel:
        Dim ErrLLocal As ErrObject = Err
        ' Uses the same exact assembly-name check as AppendPaySharedPLQueryParams before
        ' re-raising the error with its original number and description.
        If ErrLLocal.Source = My.Application.Info.AssemblyName Then ErrLLocal.Source = "clsQTACBL.AppendPaySickQueryParams"
        ErrLLocal.Raise(Err.Number, ErrLLocal.Source, Err.Description)
        ErrLLocal = Nothing
        Exit Function
    End Function

End Class
