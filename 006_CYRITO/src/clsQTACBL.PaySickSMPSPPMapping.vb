' Copies pay sick, SMP and SPP rows between ADO and the program's collection objects. Each
' CopyRstToColl function moves to the first row, walks to EOF, and fills one new collection item
' per row from named fields, putting fixed placeholder values in place of database nulls. The SMP
' and SPP Append functions go the other way, adding typed input parameters from one object to a
' command in a fixed order. Each function traps errors with On Error GoTo, relabels the error
' source when it names this application, and raises the error again to its caller.
Imports System.Math
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset has rows and False when BOF is already set, as for an empty
    ''' recordset. In both cases rcol is replaced by a newly built collection, so an empty recordset
    ''' gives an empty collection rather than Nothing. Whatever rcol held before is dropped. For
    ''' example, three rows give a three-item collection and True.
    ''' </summary>
    Private Function CopyRstToCollForPaySick(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaySicks) As Boolean
        'copy the contents of the specified recordset to the clsPaySicks collection specified

        On Error GoTo CopyRstToCollForPaySick_Error

        Dim blnAns As Boolean
        Dim colItems As New clsPaySicks
        Dim objItem As New clsPaySick

        With rst
            If .BOF = False Then
                ' MoveFirst makes the copy start at the first row even if the caller left the
                ' cursor partway through the recordset.
                .MoveFirst()

                Do While .EOF = False

                    ' A new item is taken from colItems.Add with an empty string for each row, and
                    ' the rest of the loop body fills in that returned item.
                    objItem = colItems.Add("")

                    ' Nulls are turned into placeholders so every property gets a typed value: -1
                    ' for keys and counts, 1/1/1800 for dates, 0 for amounts and weeks, False for
                    ' flags and "" for text. Code that reads these items must treat those values
                    ' as meaning no value. For example, a null lngPKPaySick gives PKPaySick = -1.
                    If IsDBNull(.Fields("lngPKPaySick").Value) = True Then
                        objItem.PKPaySick = -1
                    Else
                        objItem.PKPaySick = CLng(.Fields("lngPKPaySick").Value)
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) = True Then
                        objItem.FKPay = -1
                    Else
                        objItem.FKPay = CLng(.Fields("lngFKPay").Value)
                    End If

                    ' A null sick start date becomes 1/1/1800. That date cannot be told apart from
                    ' a real stored 1/1/1800, so comparisons against it treat both as missing.
                    If IsDBNull(.Fields("dtmSickStartDate").Value) = True Then
                        objItem.SickStartDate = #1/1/1800#
                    Else
                        objItem.SickStartDate = CDate(.Fields("dtmSickStartDate").Value)
                    End If

                    If IsDBNull(.Fields("dtmSickEndDate").Value) = True Then
                        objItem.SickEndDate = #1/1/1800#
                    Else
                        objItem.SickEndDate = CDate(.Fields("dtmSickEndDate").Value)
                    End If

                    If IsDBNull(.Fields("lngSickHours").Value) = True Then
                        objItem.SickHours = -1
                    Else
                        objItem.SickHours = CLng(.Fields("lngSickHours").Value)
                    End If

                    If IsDBNull(.Fields("dtmStartPIW").Value) = True Then
                        objItem.StartPIW = #1/1/1800#
                    Else
                        objItem.StartPIW = CDate(.Fields("dtmStartPIW").Value)
                    End If

                    If IsDBNull(.Fields("dtmEndPIW").Value) = True Then
                        objItem.EndPIW = #1/1/1800#
                    Else
                        objItem.EndPIW = CDate(.Fields("dtmEndPIW").Value)
                    End If

                    ' A null amount becomes 0, the same value as a stored zero. Afterwards the
                    ' item alone cannot show whether SSP due was null or really nothing.
                    If IsDBNull(.Fields("dblSSPDue").Value) = True Then
                        objItem.SSPDue = 0
                    Else
                        objItem.SSPDue = CDbl(.Fields("dblSSPDue").Value)
                    End If

                    If IsDBNull(.Fields("blnSSPNotDue").Value) = True Then
                        objItem.SSPNotDue = False
                    Else
                        objItem.SSPNotDue = CBool(.Fields("blnSSPNotDue").Value)
                    End If

                    If IsDBNull(.Fields("strSSPNotDueReason").Value) = True Then
                        objItem.SSPNotDueReason = ""
                    Else
                        objItem.SSPNotDueReason = CStr(.Fields("strSSPNotDueReason").Value)
                    End If

                    ' Qualifying, waiting and total waiting days all use -1 for null. A stored 0
                    ' therefore stays distinct from a missing value, unlike the amount fields.
                    If IsDBNull(.Fields("lngQualifyingDays").Value) = True Then
                        objItem.QualifyingDays = -1
                    Else
                        objItem.QualifyingDays = CLng(.Fields("lngQualifyingDays").Value)
                    End If

                    If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) = True Then
                        objItem.AverageWeeklyEarnings = 0
                    Else
                        objItem.AverageWeeklyEarnings = CDbl(.Fields("dblAverageWeeklyEarnings").Value)
                    End If

                    If IsDBNull(.Fields("dblTotalNumberOfWeeks").Value) = True Then
                        objItem.TotalNumberOfWeeks = 0
                    Else
                        objItem.TotalNumberOfWeeks = CDbl(.Fields("dblTotalNumberOfWeeks").Value)
                    End If

                    If IsDBNull(.Fields("lngWaitingDays").Value) = True Then
                        objItem.WaitingDays = -1
                    Else
                        objItem.WaitingDays = CLng(.Fields("lngWaitingDays").Value)
                    End If

                    If IsDBNull(.Fields("lngTotalWaitingDays").Value) = True Then
                        objItem.TotalWaitingDays = -1
                    Else
                        objItem.TotalWaitingDays = CLng(.Fields("lngTotalWaitingDays").Value)
                    End If

                    If IsDBNull(.Fields("strID").Value) = True Then
                        objItem.ID = ""
                    Else
                        objItem.ID = CStr(.Fields("strID").Value)
                    End If

                    ' Without MoveNext the loop would re-read the same row forever, because EOF is
                    ' the only exit test.
                    .MoveNext()
                Loop
                objItem = Nothing
                blnAns = True
            Else
                blnAns = False
            End If
        End With

        'set passed collection
        rcol = colItems

        'and tidy up
        objItem = Nothing
        ' Releasing colItems here only clears the local variable. The caller keeps the collection
        ' through rcol, which was assigned just before.
        colItems = Nothing
        CopyRstToCollForPaySick = blnAns

        Exit Function

CopyRstToCollForPaySick_Error:

        Dim objError As ErrObject

        objError = Err

        ' 3265 is the ADO error for a name not found in a collection, as happens when a requested
        ' field is missing from the recordset. Resume Next carries on past the failing statement,
        ' so one absent column does not abort the whole copy.
        If Err.Number = 3265 Then 'item not found in collection
            Resume Next
        End If


        'Trap for specific errors here
        'for all other errors raise warnings as we need to know why all processing
        'has halted

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.CopyRstToCollForPaySick"
        End If
        ' Raising again passes the error up with its original number and description. The caller
        ' sees the failure rather than a False result.
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing
        CopyRstToCollForPaySick = False

        Exit Function


    End Function

    ''' <summary>
    ''' Adds eleven input parameters built from vobjPaySMP to the command. The primary key is not
    ''' among them. Existing parameters are not cleared, so calling this twice on one command
    ''' appends a second set. Returns True once every parameter is added. On failure the error is
    ''' raised again to the caller.
    ''' </summary>
    Private Function AppendPaySMPQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPaySMP As clsPaySMP) As Boolean
        'append parameters used to store PaySMP objects to passed command object 

        On Error GoTo AppendPaySMPQueryParams_Error

        ' Parameters are appended in a fixed order, with each name matching its field's name plus
        ' a colon. The command that uses them receives them in this order, so adding or moving a
        ' line changes what each position carries.
        With rcmdTorteTec
            'lngFKPay:
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.FKPay))
            'dtmSMPStartDate:
            .Parameters.Append(.CreateParameter("dtmSMPStartDate:", ADODB.DataTypeEnum.adDate, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.SMPStartDate))
            'dtmSMPEndDate:
            .Parameters.Append(.CreateParameter("dtmSMPEndDate:", ADODB.DataTypeEnum.adDate, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.SMPEndDate))
            'dblSMPAmount:
            .Parameters.Append(.CreateParameter("dblSMPAmount:", ADODB.DataTypeEnum.adDouble, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.SMPAmount))
            'blnSMPNotDue:
            .Parameters.Append(.CreateParameter("blnSMPNotDue:", ADODB.DataTypeEnum.adBoolean, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.SMPNotDue))
            'strSMPNotDueReason:
            If (vobjPaySMP.SMPNotDueReason) Is Nothing Then vobjPaySMP.SMPNotDueReason = ""
            ' The Nothing check just above writes "" back into the caller's object, so the object
            ' itself changes as a side effect of building parameters. The reason is declared as a
            ' varchar of size 60.
            .Parameters.Append(.CreateParameter("strSMPNotDueReason:", ADODB.DataTypeEnum.adVarChar, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, 60, vobjPaySMP.SMPNotDueReason))
            'blnFirstSixWeeks:
            .Parameters.Append(.CreateParameter("blnFirstSixWeeks:", ADODB.DataTypeEnum.adBoolean, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.FirstSixWeeks))
            'dblBFKITDays:
            .Parameters.Append(.CreateParameter("dblBFKITDays:", ADODB.DataTypeEnum.adDouble, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.BFKITDays))
            'dblKITDays:
            .Parameters.Append(.CreateParameter("dblKITDays:", ADODB.DataTypeEnum.adDouble, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.KITDays))
            'lngWeekNo:
            .Parameters.Append(.CreateParameter("lngWeekNo:", ADODB.DataTypeEnum.adInteger, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySMP.WeekNo))
            'strID:
            If (vobjPaySMP.ID) Is Nothing Then vobjPaySMP.ID = ""
            ' ID is declared as a varchar of size 36. As with the reason, a Nothing ID has already
            ' been replaced by "" on the passed object.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, 36, vobjPaySMP.ID))
        End With

        ' True is only reached when every Append succeeded. Any failure jumps to the handler,
        ' which raises instead of returning.
        AppendPaySMPQueryParams = True

        Exit Function

AppendPaySMPQueryParams_Error:

        Dim objError As ErrObject

        objError = Err

        'Trap for specific errors here

        'for all other errors set up to raise function specific message

        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsQTACBL.AppendPaySMPQueryParams"
        End If
        ' The error is raised again with its original number and description, so the caller sees
        ' the failing parameter's error.
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing

        'exit on error to ensure that processing stops with first problem encountered
        Exit Function


    End Function

    ''' <summary>
    ''' Works like the pay sick copy but for SMP rows. Returns True with a filled collection when
    ''' rows exist, and False with an empty collection otherwise. rcol is always replaced by the
    ''' newly built collection.
    ''' </summary>
    Private Function CopyRstToCollForPaySMP(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaySMPs) As Boolean
        'copy the contents of the specified recordset to the clsPaySMPs collection specified

        On Error GoTo CopyRstToCollForPaySMP_Error

        Dim blnAns As Boolean
        Dim colItems As New clsPaySMPs
        Dim objItem As New clsPaySMP

        With rst
            If .BOF = False Then
                ' Rewinds so that a recordset passed in partway through is still copied from its
                ' first row.
                .MoveFirst()

                Do While .EOF = False

                    ' Each row adds a fresh item to colItems through Add(""), and the field reads
                    ' below write into that returned item.
                    objItem = colItems.Add("")

                    ' Missing key and foreign key values become -1, so a row read with null
                    ' lngPKPaySMP shows PKPaySMP = -1.
                    If IsDBNull(.Fields("lngPKPaySMP").Value) = True Then
                        objItem.PKPaySMP = -1
                    Else
                        objItem.PKPaySMP = CLng(.Fields("lngPKPaySMP").Value)
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) = True Then
                        objItem.FKPay = -1
                    Else
                        objItem.FKPay = CLng(.Fields("lngFKPay").Value)
                    End If

                    If IsDBNull(.Fields("dtmSMPStartDate").Value) = True Then
                        objItem.SMPStartDate = #1/1/1800#
                    Else
                        objItem.SMPStartDate = CDate(.Fields("dtmSMPStartDate").Value)
                    End If

                    If IsDBNull(.Fields("dtmSMPEndDate").Value) = True Then
                        objItem.SMPEndDate = #1/1/1800#
                    Else
                        objItem.SMPEndDate = CDate(.Fields("dtmSMPEndDate").Value)
                    End If

                    ' SMP amount, BF KIT days and KIT days use 0 for null, which matches a stored
                    ' zero. Only the integer fields keep a separate -1 placeholder.
                    If IsDBNull(.Fields("dblSMPAmount").Value) = True Then
                        objItem.SMPAmount = 0
                    Else
                        objItem.SMPAmount = CDbl(.Fields("dblSMPAmount").Value)
                    End If

                    If IsDBNull(.Fields("blnSMPNotDue").Value) = True Then
                        objItem.SMPNotDue = False
                    Else
                        objItem.SMPNotDue = CBool(.Fields("blnSMPNotDue").Value)
                    End If

                    If IsDBNull(.Fields("strSMPNotDueReason").Value) = True Then
                        objItem.SMPNotDueReason = ""
                    Else
                        objItem.SMPNotDueReason = CStr(.Fields("strSMPNotDueReason").Value)
                    End If

                    ' A null first-six-weeks flag reads as False, the same as a stored False.
                    If IsDBNull(.Fields("blnFirstSixWeeks").Value) = True Then
                        objItem.FirstSixWeeks = False
                    Else
                        objItem.FirstSixWeeks = CBool(.Fields("blnFirstSixWeeks").Value)
                    End If

                    If IsDBNull(.Fields("dblBFKITDays").Value) = True Then
                        objItem.BFKITDays = 0
                    Else
                        objItem.BFKITDays = CDbl(.Fields("dblBFKITDays").Value)
                    End If

                    If IsDBNull(.Fields("dblKITDays").Value) = True Then
                        objItem.KITDays = 0
                    Else
                        objItem.KITDays = CDbl(.Fields("dblKITDays").Value)
                    End If

                    ' A null week number becomes -1, so code that uses WeekNo as a count or index
                    ' must exclude that value.
                    If IsDBNull(.Fields("lngWeekNo").Value) = True Then
                        objItem.WeekNo = -1
                    Else
                        objItem.WeekNo = CLng(.Fields("lngWeekNo").Value)
                    End If


                    If IsDBNull(.Fields("strID").Value) = True Then
                        objItem.ID = ""
                    Else
                        objItem.ID = CStr(.Fields("strID").Value)
                    End If

                    ' Advancing the cursor is what lets the loop reach EOF and end.
                    .MoveNext()
                Loop
                objItem = Nothing
                blnAns = True
            Else
                blnAns = False
            End If
        End With

        'set passed collection
        rcol = colItems

        'and tidy up
        objItem = Nothing
        colItems = Nothing
        CopyRstToCollForPaySMP = blnAns

        Exit Function

CopyRstToCollForPaySMP_Error:

        Dim objError As ErrObject

        objError = Err

        ' Error 3265 from a missing field name resumes at the next statement, so the copy carries
        ' on instead of stopping at the first missing column.
        If Err.Number = 3265 Then 'item not found in collection
            Resume Next
        End If


        'Trap for specific errors here
        'for all other errors raise warnings as we need to know why all processing
        'has halted

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.CopyRstToCollForPaySMP"
        End If
        ' The error is raised again with its number and description unchanged, so the caller
        ' decides how to handle it.
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing
        CopyRstToCollForPaySMP = False

        Exit Function


    End Function

    ''' <summary>
    ''' Adds seven input parameters from vobjPaySPP to the command, in the same pattern as the SMP
    ''' version minus the KIT, first-six-weeks and week fields. Returns True on success. Any failure
    ''' is raised again to the caller.
    ''' </summary>
    Private Function AppendPaySPPQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjPaySPP As clsPaySPP) As Boolean
        'append parameters used to store PaySPP objects to passed command object 

        On Error GoTo AppendPaySPPQueryParams_Error

        ' Append order sets the position of each parameter on the command, so changing the order
        ' here changes which value each position receives.
        With rcmdTorteTec
            'lngFKPay:
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySPP.FKPay))
            'dtmSPPStartDate:
            .Parameters.Append(.CreateParameter("dtmSPPStartDate:", ADODB.DataTypeEnum.adDate, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySPP.SPPStartDate))
            'dtmSPPEndDate:
            .Parameters.Append(.CreateParameter("dtmSPPEndDate:", ADODB.DataTypeEnum.adDate, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySPP.SPPEndDate))
            'dblSPPAmount:
            .Parameters.Append(.CreateParameter("dblSPPAmount:", ADODB.DataTypeEnum.adDouble, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySPP.SPPAmount))
            'blnSPPNotDue:
            .Parameters.Append(.CreateParameter("blnSPPNotDue:", ADODB.DataTypeEnum.adBoolean, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, _
                                                   , vobjPaySPP.SPPNotDue))
            'strSPPNotDueReason:
            If (vobjPaySPP.SPPNotDueReason) Is Nothing Then vobjPaySPP.SPPNotDueReason = ""
            ' The reason is sent as a varchar of size 60. The line above has already turned a
            ' Nothing reason into "" on the passed object.
            .Parameters.Append(.CreateParameter("strSPPNotDueReason:", ADODB.DataTypeEnum.adVarChar, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, 60, vobjPaySPP.SPPNotDueReason))
            'strID:
            If (vobjPaySPP.ID) Is Nothing Then vobjPaySPP.ID = ""
            ' ID is sent as a varchar of size 36, after a Nothing ID has been replaced by "" on
            ' the object.
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, _
                                                   ADODB.ParameterDirectionEnum.adParamInput, 36, vobjPaySPP.ID))
        End With

        AppendPaySPPQueryParams = True

        Exit Function

AppendPaySPPQueryParams_Error:

        Dim objError As ErrObject

        objError = Err

        'Trap for specific errors here

        'for all other errors set up to raise function specific message

        If objError.Source = My.Application.Info.AssemblyName Then
            ' Only an error whose source exactly equals the assembly name is relabelled. Errors
            ' raised by ADO keep their own source.
            objError.Source = "clsQTACBL.AppendPaySPPQueryParams"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing

        'exit on error to ensure that processing stops with first problem encountered
        Exit Function


    End Function

    ''' <summary>
    ''' Works like the SMP copy for SPP rows. It reads eight fields per row, returns True when rows
    ''' exist, and always replaces rcol with the new collection.
    ''' </summary>
    Private Function CopyRstToCollForPaySPP(ByRef rst As ADODB.Recordset, ByRef rcol As clsPaySPPs) As Boolean
        'copy the contents of the specified recordset to the clsPaySPPs collection specified

        On Error GoTo CopyRstToCollForPaySPP_Error

        Dim blnAns As Boolean
        Dim colItems As New clsPaySPPs
        Dim objItem As New clsPaySPP

        With rst
            If .BOF = False Then
                ' MoveFirst makes sure every row is copied no matter where the caller left the
                ' cursor.
                .MoveFirst()

                Do While .EOF = False

                    ' The item returned by colItems.Add("") is the one filled for the current row.
                    objItem = colItems.Add("")


                    ' Null keys become -1, null dates 1/1/1800, a null amount 0, a null flag False
                    ' and null text "". Readers of the collection must check for these values
                    ' instead of null.
                    If IsDBNull(.Fields("lngPKPaySPP").Value) = True Then
                        objItem.PKPaySPP = -1
                    Else
                        objItem.PKPaySPP = CLng(.Fields("lngPKPaySPP").Value)
                    End If

                    If IsDBNull(.Fields("lngFKPay").Value) = True Then
                        objItem.FKPay = -1
                    Else
                        objItem.FKPay = CLng(.Fields("lngFKPay").Value)
                    End If

                    If IsDBNull(.Fields("dtmSPPStartDate").Value) = True Then
                        objItem.SPPStartDate = #1/1/1800#
                    Else
                        objItem.SPPStartDate = CDate(.Fields("dtmSPPStartDate").Value)
                    End If

                    If IsDBNull(.Fields("dtmSPPEndDate").Value) = True Then
                        objItem.SPPEndDate = #1/1/1800#
                    Else
                        objItem.SPPEndDate = CDate(.Fields("dtmSPPEndDate").Value)
                    End If

                    If IsDBNull(.Fields("dblSPPAmount").Value) = True Then
                        objItem.SPPAmount = 0
                    Else
                        objItem.SPPAmount = CDbl(.Fields("dblSPPAmount").Value)
                    End If

                    If IsDBNull(.Fields("blnSPPNotDue").Value) = True Then
                        objItem.SPPNotDue = False
                    Else
                        objItem.SPPNotDue = CBool(.Fields("blnSPPNotDue").Value)
                    End If

                    If IsDBNull(.Fields("strSPPNotDueReason").Value) = True Then
                        objItem.SPPNotDueReason = ""
                    Else
                        objItem.SPPNotDueReason = CStr(.Fields("strSPPNotDueReason").Value)
                    End If

                    If IsDBNull(.Fields("strID").Value) = True Then
                        objItem.ID = ""
                    Else
                        objItem.ID = CStr(.Fields("strID").Value)
                    End If

                    ' Moving to the next row is required for EOF to become true and the loop to
                    ' end.
                    .MoveNext()
                Loop
                objItem = Nothing
                blnAns = True
            Else
                blnAns = False
            End If
        End With

        'set passed collection
        rcol = colItems

        'and tidy up
        objItem = Nothing
        colItems = Nothing
        CopyRstToCollForPaySPP = blnAns

        Exit Function

CopyRstToCollForPaySPP_Error:

        Dim objError As ErrObject

        objError = Err

        ' A missing field name, error 3265, does not stop the copy. Execution resumes past the
        ' failing statement.
        If Err.Number = 3265 Then 'item not found in collection
            Resume Next
        End If


        'Trap for specific errors here
        'for all other errors raise warnings as we need to know why all processing
        'has halted

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "clsQTACBL.CopyRstToCollForPaySPP"
        End If
        ' The error is raised again to the caller with its original number and description.
        objError.Raise(Err.Number, objError.Source, Err.Description)

        objError = Nothing
        CopyRstToCollForPaySPP = False

        Exit Function


    End Function

End Class
