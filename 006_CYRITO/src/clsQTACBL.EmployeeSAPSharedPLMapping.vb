Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

  ''' <summary>
  ''' Copies every row of rst into a new clsEmployeeSAPs and hands it back through rcol, filling
  ''' sentinels for NULL columns. rcol is replaced even when there are no rows. The return value
  ''' only says whether any row was present; failures other than missing columns are raised, not
  ''' returned.
  ''' </summary>
  Private Function CopyRstToCollForEmployeeSAP(ByRef rst As ADODB.Recordset, ByRef rcol As clsEmployeeSAPs) As Boolean

    On Error GoTo ERROR_LABEL

    'UPGRADE_NOTE: Object rcol may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Dim objEmployeeSAPs As New clsEmployeeSAPs
    'UPGRADE_NOTE: Object objEmployeeSAP may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Dim objEmployeeSAP As New clsEmployeeSAP
    Dim rstTemp As ADODB.Recordset

    'UPGRADE_WARNING: Couldn't resolve default property of object rstTemp. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    rstTemp = rst
    ' rstTemp refers to the caller's recordset, so every move below also moves the caller's
    ' cursor. When the function returns, that recordset is left at EOF.
    With rstTemp

      ' An empty recordset reports BOF, and so does one whose cursor was moved before the first
      ' row. Both take the False branch even though rcol is still assigned below. For example, 3
      ' rows give 3 items and True, while 0 rows give an empty collection and False.
      If .BOF = False Then
        ' Rows are copied from the first row, wherever the caller left the cursor.
        .MoveFirst()
        Do While .EOF = False
          ' A new item is taken from the collection for each row before any field is read. A row
          ' whose fields all hit error 3265 still adds an item to the result.
          objEmployeeSAP = objEmployeeSAPs.Add("")
          ' A NULL becomes a sentinel because the properties cannot hold NULL: -1 for keys and
          ' whole numbers, #1/1/1800# for dates, 0 for doubles. Once copied, a stored value equal
          ' to its sentinel looks the same as NULL; for example, AverageWeeklyEarnings of 0 reads
          ' the same either way.
          If IsDBNull(.Fields("lngPKEmployeeSAP").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.PKEmployeeSAP = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.PKEmployeeSAP = .Fields("lngPKEmployeeSAP").Value
          End If
          If IsDBNull(.Fields("lngFKEmployee").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.FKEmployee = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.FKEmployee = .Fields("lngFKEmployee").Value
          End If
          If IsDBNull(.Fields("dtmMatchNotified").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.MatchNotified = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.MatchNotified = .Fields("dtmMatchNotified").Value
          End If
          If IsDBNull(.Fields("dtmExpectedDate").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.ExpectedDate = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.ExpectedDate = .Fields("dtmExpectedDate").Value
          End If
          If IsDBNull(.Fields("dtmActualDate").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.ActualDate = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.ActualDate = .Fields("dtmActualDate").Value
          End If
          If IsDBNull(.Fields("dtmNotifiedLeaveStart").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.NotifiedLeaveStart = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.NotifiedLeaveStart = .Fields("dtmNotifiedLeaveStart").Value
          End If
          If IsDBNull(.Fields("dtmSAPStop").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.SAPStop = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.SAPStop = .Fields("dtmSAPStop").Value
          End If
          ' This whole-number field defaults to -1, while the doubles below default to 0. Code
          ' that tests for "no value" has to use the sentinel that belongs to each field.
          If IsDBNull(.Fields("lngBasicAdjustment").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.BasicAdjustment = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.BasicAdjustment = .Fields("lngBasicAdjustment").Value
          End If
          If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.AverageWeeklyEarnings = 0
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.AverageWeeklyEarnings = .Fields("dblAverageWeeklyEarnings").Value
          End If
          If IsDBNull(.Fields("dblLEL").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.LEL = 0
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.LEL = .Fields("dblLEL").Value
          End If
          If IsDBNull(.Fields("lngLatestWeekNo").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.LatestWeekNo = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.LatestWeekNo = .Fields("lngLatestWeekNo").Value
          End If
          If IsDBNull(.Fields("dtmNotifiedLeaveEnd").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.NotifiedLeaveEnd = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.NotifiedLeaveEnd = .Fields("dtmNotifiedLeaveEnd").Value
          End If
          If IsDBNull(.Fields("lngFKEmployeeSAPPreviousYear").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.FKEmployeeSAPPreviousYear = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSAP.FKEmployeeSAPPreviousYear = .Fields("lngFKEmployeeSAPPreviousYear").Value
          End If
          ' Without this step the loop would never reach EOF.
          .MoveNext()
        Loop
        'UPGRADE_NOTE: Object objEmployeeSAP may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objEmployeeSAP = Nothing
        CopyRstToCollForEmployeeSAP = True
      Else
        CopyRstToCollForEmployeeSAP = False
      End If

    End With
    'UPGRADE_NOTE: Object rstTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    rstTemp = Nothing
    'UPGRADE_WARNING: Couldn't resolve default property of object rcol. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    rcol = objEmployeeSAPs
    'UPGRADE_NOTE: Object objEmployeeSAP may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    objEmployeeSAP = Nothing
    'UPGRADE_NOTE: Object objEmployeeSAPs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    objEmployeeSAPs = Nothing

    ' This keeps the normal path out of the error handler below.
    Exit Function

ERROR_LABEL:
    ' Error 3265 is the ADO error for a name that is not in a collection, raised here when a field
    ' named in the code is not a column of the recordset. Resume Next skips the failing statement
    ' and carries on, so a missing column does not stop the copy. Any other error leaves the
    ' function.
    If Err.Number = 3265 Then
      Resume Next

    Else
      ' Only errors whose source is this application are relabelled with the method name. Errors
      ' from ADO or other components keep their own source. The comparison ignores case.
      If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
        Err.Source = "clsQTACBL.CopyRstToCollForEmployeeSAP"
      End If
      Err.Raise(Err.Number, Err.Source, Err.Description)

    End If

  End Function


  ''' <summary>
  ''' Appends the fields of one clsEmployeeSharedPL to rcmdTorteTec as typed input parameters. It
  ''' returns True on success and raises on any failure.
  ''' </summary>
  Private Function AppendEmployeeSharedPLQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjEmployeeSharedPL As clsEmployeeSharedPL) As Boolean

    On Error GoTo ERROR_LABEL

    Dim cmdTemp As ADODB.Command

    'UPGRADE_WARNING: Couldn't resolve default property of object rcmdTorteTec. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    cmdTemp = rcmdTorteTec
    With cmdTemp
      ' ADO binds these parameters by position unless the command turns on named parameters, so
      ' this order must stay in step with the query text. Fifteen parameters are added. They go
      ' after any the command already has, so calling this twice on one command gives thirty.
      .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjEmployeeSharedPL.FKEmployee))
      .Parameters.Append(.CreateParameter("lngFKPartnerDetails:", adInteger, adParamInput, 0, vobjEmployeeSharedPL.FKPartnerDetails))
      ' Values are passed exactly as the record holds them. A sentinel filled in by
      ' CopyRstToCollForEmployeeSharedPL, such as -1 for a key or #1/1/1800# for a date, is sent
      ' back as that value and not as NULL.
      .Parameters.Append(.CreateParameter("dtmDOBorAdoptionCertIssued:", adDate, adParamInput, 0, vobjEmployeeSharedPL.DOBorAdoptionCertIssued))
      .Parameters.Append(.CreateParameter("blnAdoption:", adBoolean, adParamInput, 0, vobjEmployeeSharedPL.Adoption))
      .Parameters.Append(.CreateParameter("dtmExpectedDateofBirthOrAdoption:", adDate, adParamInput, 0, vobjEmployeeSharedPL.ExpectedDateofBirthOrAdoption))
      .Parameters.Append(.CreateParameter("dtmActualDateofBirthOrAdoption:", adDate, adParamInput, 0, vobjEmployeeSharedPL.ActualDateofBirthOrAdoption))
      .Parameters.Append(.CreateParameter("dtmLeaveStartDate:", adDate, adParamInput, 0, vobjEmployeeSharedPL.LeaveStartDate))
      .Parameters.Append(.CreateParameter("dtmLeaveStopDate:", adDate, adParamInput, 0, vobjEmployeeSharedPL.LeaveStopDate))
      .Parameters.Append(.CreateParameter("blnDeclarationProvided:", adBoolean, adParamInput, 0, vobjEmployeeSharedPL.DeclarationProvided))
      .Parameters.Append(.CreateParameter("lngBasicPayAdjustmentType:", adInteger, adParamInput, 0, vobjEmployeeSharedPL.BasicPayAdjustmentType))
      .Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", adDouble, adParamInput, 0, vobjEmployeeSharedPL.AverageWeeklyEarnings))
      .Parameters.Append(.CreateParameter("dblLELOfCurrentTaxYear:", adDouble, adParamInput, 0, vobjEmployeeSharedPL.LELOfCurrentTaxYear))
      .Parameters.Append(.CreateParameter("lngFKRTILog:", adInteger, adParamInput, 0, vobjEmployeeSharedPL.FKRTILog))
      ' This writes "" back to the caller's object, not only to the parameter. After the call,
      ' FPSStatus is "" on the record that was passed in, where before it was Nothing.
      If vobjEmployeeSharedPL.FPSStatus Is Nothing Then
        vobjEmployeeSharedPL.FPSStatus = ""
      End If
      ' FPSStatus is bound as a varchar of size 1, so it is meant to hold at most one character.
      ' This is the only parameter here with a non-zero size; the others have fixed-length types.
      .Parameters.Append(.CreateParameter("strFPSStatus:", adVarChar, adParamInput, 1, vobjEmployeeSharedPL.FPSStatus))
      .Parameters.Append(.CreateParameter("lngFKEmployeeSharedPLPreviousYear:", adInteger, adParamInput, 0, vobjEmployeeSharedPL.FKEmployeeSharedPLPreviousYear))
    End With
    ' This drops only the local reference. The parameters stay on the caller's command.
    cmdTemp = Nothing

    AppendEmployeeSharedPLQueryParams = True

    Exit Function

ERROR_LABEL:
    ' Only errors whose source equals the assembly name are relabelled; this comparison is
    ' case-sensitive. The error is then raised again, so this function never returns False.
    If Err.Source = My.Application.Info.AssemblyName Then
      Err.Source = "clsQTACBL.AppendEmployeeSharedPLQueryParams"
    End If
    Err.Raise(Err.Number, Err.Source, Err.Description)

  End Function

  ''' <summary>
  ''' Copies every row of rst into a new clsEmployeeSharedPLs and hands it back through rcol,
  ''' filling sentinels for NULL columns. rcol is replaced even when there are no rows. The return
  ''' value only says whether any row was present; failures other than missing columns are raised,
  ''' not returned.
  ''' </summary>
  Private Function CopyRstToCollForEmployeeSharedPL(ByRef rst As ADODB.Recordset, ByRef rcol As clsEmployeeSharedPLs) As Boolean

    On Error GoTo ERROR_LABEL

    Dim objEmployeeSharedPLs As New clsEmployeeSharedPLs
    Dim objEmployeeSharedPL As New clsEmployeeSharedPL
    Dim rstTemp As ADODB.Recordset

    'UPGRADE_WARNING: Couldn't resolve default property of object rstTemp. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    rstTemp = rst
    ' rstTemp refers to the caller's recordset, so every move below also moves the caller's
    ' cursor. When the function returns, that recordset is left at EOF.
    With rstTemp

      ' An empty recordset reports BOF, and so does one whose cursor was moved before the first
      ' row. Both take the False branch even though rcol is still assigned below. For example, 3
      ' rows give 3 items and True, while 0 rows give an empty collection and False.
      If .BOF = False Then
        ' Rows are copied from the first row, wherever the caller left the cursor.
        .MoveFirst()
        Do While .EOF = False
          ' A new item is taken from the collection for each row before any field is read. A row
          ' whose fields all hit error 3265 still adds an item to the result.
          objEmployeeSharedPL = objEmployeeSharedPLs.Add("")
          ' A NULL becomes a sentinel because the properties cannot hold NULL: -1 for keys and
          ' whole numbers, #1/1/1800# for dates, 0 for doubles, False for flags and "" for text.
          ' Once copied, a stored value equal to its sentinel looks the same as NULL. For example,
          ' blnAdoption stored as False reads the same as a NULL.
          If IsDBNull(.Fields("lngPKEmployeeSharedPL").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.PKEmployeeSharedPL = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.PKEmployeeSharedPL = .Fields("lngPKEmployeeSharedPL").Value
          End If
          If IsDBNull(.Fields("lngFKEmployee").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKEmployee = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKEmployee = .Fields("lngFKEmployee").Value
          End If
          If IsDBNull(.Fields("lngFKPartnerDetails").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKPartnerDetails = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKPartnerDetails = .Fields("lngFKPartnerDetails").Value
          End If
          If IsDBNull(.Fields("dtmDOBorAdoptionCertIssued").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.DOBorAdoptionCertIssued = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.DOBorAdoptionCertIssued = .Fields("dtmDOBorAdoptionCertIssued").Value
          End If
          If IsDBNull(.Fields("blnAdoption").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.Adoption = False
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.Adoption = .Fields("blnAdoption").Value
          End If
          If IsDBNull(.Fields("dtmExpectedDateofBirthOrAdoption").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.ExpectedDateofBirthOrAdoption = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.ExpectedDateofBirthOrAdoption = .Fields("dtmExpectedDateofBirthOrAdoption").Value
          End If
          If IsDBNull(.Fields("dtmActualDateofBirthOrAdoption").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.ActualDateofBirthOrAdoption = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.ActualDateofBirthOrAdoption = .Fields("dtmActualDateofBirthOrAdoption").Value
          End If
          If IsDBNull(.Fields("dtmLeaveStartDate").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LeaveStartDate = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LeaveStartDate = .Fields("dtmLeaveStartDate").Value
          End If
          If IsDBNull(.Fields("dtmLeaveStopDate").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LeaveStopDate = #1/1/1800#
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LeaveStopDate = .Fields("dtmLeaveStopDate").Value
          End If
          If IsDBNull(.Fields("blnDeclarationProvided").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.DeclarationProvided = False
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.DeclarationProvided = .Fields("blnDeclarationProvided").Value
          End If
          ' This whole-number field defaults to -1, while the doubles below default to 0. Code
          ' that tests for "no value" has to use the sentinel that belongs to each field.
          If IsDBNull(.Fields("lngBasicPayAdjustmentType").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.BasicPayAdjustmentType = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.BasicPayAdjustmentType = .Fields("lngBasicPayAdjustmentType").Value
          End If
          If IsDBNull(.Fields("dblAverageWeeklyEarnings").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.AverageWeeklyEarnings = 0
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.AverageWeeklyEarnings = .Fields("dblAverageWeeklyEarnings").Value
          End If
          If IsDBNull(.Fields("dblLELOfCurrentTaxYear").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LELOfCurrentTaxYear = 0
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.LELOfCurrentTaxYear = .Fields("dblLELOfCurrentTaxYear").Value
          End If
          If IsDBNull(.Fields("lngFKRTILog").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKRTILog = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKRTILog = .Fields("lngFKRTILog").Value
          End If
          If IsDBNull(.Fields("strFPSStatus").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FPSStatus = ""
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FPSStatus = .Fields("strFPSStatus").Value
          End If
          If IsDBNull(.Fields("lngFKEmployeeSharedPLPreviousYear").Value) Then
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKEmployeeSharedPLPreviousYear = -1
          Else
            'UPGRADE_WARNING: Couldn't resolve default property of object objEmployeeSharedPL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            objEmployeeSharedPL.FKEmployeeSharedPLPreviousYear = .Fields("lngFKEmployeeSharedPLPreviousYear").Value
          End If
          ' Without this step the loop would never reach EOF.
          .MoveNext()
        Loop
        'UPGRADE_NOTE: Object objEmployeeSharedPL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objEmployeeSharedPL = Nothing
        CopyRstToCollForEmployeeSharedPL = True
      Else
        CopyRstToCollForEmployeeSharedPL = False
      End If

    End With
    'UPGRADE_NOTE: Object rstTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    rstTemp = Nothing
    'UPGRADE_WARNING: Couldn't resolve default property of object rcol. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    rcol = objEmployeeSharedPLs
    'UPGRADE_NOTE: Object objEmployeeSharedPL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    objEmployeeSharedPL = Nothing
    'UPGRADE_NOTE: Object objEmployeeSharedPLs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    objEmployeeSharedPLs = Nothing

    ' This keeps the normal path out of the error handler below.
    Exit Function

ERROR_LABEL:
    ' Error 3265 is the ADO error for a name that is not in a collection, raised here when a field
    ' named in the code is not a column of the recordset. Resume Next skips the failing statement
    ' and carries on, so a missing column does not stop the copy. Any other error leaves the
    ' function.
    If Err.Number = 3265 Then
      Resume Next

    Else
      ' Only errors whose source is this application are relabelled with the method name. Errors
      ' from ADO or other components keep their own source. The comparison ignores case.
      If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
        Err.Source = "clsQTACBL.CopyRstToCollForEmployeeSharedPL"
      End If
      Err.Raise(Err.Number, Err.Source, Err.Description)

    End If

  End Function

  ''' <summary>
  ''' Appends the fields of one clsEmployeeSMP to rcmdTorteTec as typed input parameters. It returns
  ''' True on success and raises on any failure.
  ''' </summary>
  Private Function AppendEmployeeSMPQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjEmployeeSMP As clsEmployeeSMP) As Boolean

    On Error GoTo ERROR_LABEL

    Dim cmdTemp As ADODB.Command

    'UPGRADE_WARNING: Couldn't resolve default property of object rcmdTorteTec. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    cmdTemp = rcmdTorteTec
    With cmdTemp
      ' ADO binds these parameters by position unless the command turns on named parameters, so
      ' this order must stay in step with the query text. Fifteen parameters are added. They go
      ' after any the command already has, so calling this twice on one command gives thirty.
      .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjEmployeeSMP.FKEmployee))
      .Parameters.Append(.CreateParameter("dtmExpectedDate:", adDate, adParamInput, 0, vobjEmployeeSMP.ExpectedDate))
      .Parameters.Append(.CreateParameter("dtmActualDate:", adDate, adParamInput, 0, vobjEmployeeSMP.ActualDate))
      .Parameters.Append(.CreateParameter("blnStillBirth:", adBoolean, adParamInput, 0, vobjEmployeeSMP.StillBirth))
      .Parameters.Append(.CreateParameter("dtmPRIstart:", adDate, adParamInput, 0, vobjEmployeeSMP.PRIstart))
      .Parameters.Append(.CreateParameter("dtmNotifiedLeaveStart:", adDate, adParamInput, 0, vobjEmployeeSMP.NotifiedLeaveStart))
      .Parameters.Append(.CreateParameter("dtmSMPStop:", adDate, adParamInput, 0, vobjEmployeeSMP.SMPStop))
      .Parameters.Append(.CreateParameter("dblMAPaid:", adDouble, adParamInput, 0, vobjEmployeeSMP.MAPaid))
      .Parameters.Append(.CreateParameter("lngBasicAdjustment:", adInteger, adParamInput, 0, vobjEmployeeSMP.BasicAdjustment))
      .Parameters.Append(.CreateParameter("dblAverageWeeklyEarnings:", adDouble, adParamInput, 0, vobjEmployeeSMP.AverageWeeklyEarnings))
      .Parameters.Append(.CreateParameter("blnMATB1Provided:", adBoolean, adParamInput, 0, vobjEmployeeSMP.MATB1Provided))
      .Parameters.Append(.CreateParameter("dblLEL:", adDouble, adParamInput, 0, vobjEmployeeSMP.LEL))
      .Parameters.Append(.CreateParameter("lngLatestWeekNo:", adInteger, adParamInput, 0, vobjEmployeeSMP.LatestWeekNo))
      .Parameters.Append(.CreateParameter("dtmNotifiedLeaveEnd:", adDate, adParamInput, 0, vobjEmployeeSMP.NotifiedLeaveEnd))
      .Parameters.Append(.CreateParameter("lngFKEmployeeSMPPreviousYear:", adInteger, adParamInput, 0, vobjEmployeeSMP.FKEmployeeSMPPreviousYear))
    End With
    ' This drops only the local reference. The parameters stay on the caller's command.
    cmdTemp = Nothing

    AppendEmployeeSMPQueryParams = True

    Exit Function

ERROR_LABEL:
    ' Only errors whose source equals the assembly name are relabelled; this comparison is
    ' case-sensitive. The error is then raised again, so this function never returns False.
    If Err.Source = My.Application.Info.AssemblyName Then
      Err.Source = "clsQTACBL.AppendEmployeeSMPQueryParams"
    End If
    Err.Raise(Err.Number, Err.Source, Err.Description)

  End Function

End Class
