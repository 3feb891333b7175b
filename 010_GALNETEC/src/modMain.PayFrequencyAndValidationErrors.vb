Option Strict Off
Option Explicit On

Imports CYRITO
Imports CYRITO.clsQTACBL
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.IO

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module modMain

Public Function ReturnPayFrequency(ByVal vlngPKEmployee As Integer, Optional ByRef rstrPayFreq As String = "") As qgPayFrequencyEnum

''********************************************************************************
''* Description: Returns the current employee's pay freq as a PayFrequencyEnum
''*              value. The Pay Freq description is returned in the byRef String.
''*
''* Parameters:  vlngPKEmployee - ID of the employee.
''*
''* Returns:     PayFrequencyEnum value or qgPayFrequencyNone.
''********************************************************************************

  Const cstrMONTHLY = "Monthly"
  Const cstrWEEKLY = "Weekly"
  Const cstr2WEEKLY = "2-Weekly"
  Const cstr4WEEKLY = "4-Weekly"
  Const cstrQUARTERLY = "Quarterly"
  Const cstrHALFYEARLY = "Half-Yearly"
  Const cstrANNUAL = "Annual"
  
  Dim rcolPayFreq   As CYRITO.clsLUPayFrequencys
  Dim rstrPayFreq2  As String
  Dim rcolEmployee  As CYRITO.clsEmployees
  Dim vblnSuccess As Boolean

  Dim f As qgPayFrequencyEnum
  f = qgPayFrequencyEnum.qgPayFrequencyNone
  
  rcolEmployee = New clsEmployees
  vblnSuccess = gobjCYRITO.TorteTecSelectEntity _
          ("Employee", vlngPKEmployee, rcolEmployee)
  If vblnSuccess Then

    rcolPayFreq = New clsLUPayFrequencys
    vblnSuccess = gobjCYRITO.TorteTecSelectEntity _
            ("LUPayFrequency", rcolEmployee.Item(1).FKLUPayFrequency, rcolPayFreq)

    If vblnSuccess Then
  
      'Set passed in field to current record Pay Freq.
      rstrPayFreq = rcolPayFreq.Item(1).PayFrequency
      rstrPayFreq2 = UCase(rstrPayFreq)

      Select Case rstrPayFreq2
        'Set return variable according to the pay freq.
        Case UCase(cstrMONTHLY):      f = qgPayFrequencyEnum.qgPayFrequencyMonthly
        Case UCase(cstrWEEKLY):       f = qgPayFrequencyEnum.qgPayFrequencyWeekly
        Case UCase(cstr2WEEKLY):      f = qgPayFrequencyEnum.qgPayFrequency2Weekly
        Case UCase(cstr4WEEKLY):      f = qgPayFrequencyEnum.qgPayFrequency4Weekly
        Case UCase(cstrQUARTERLY):    f = qgPayFrequencyEnum.qgPayFrequencyQuarterly
        Case UCase(cstrHALFYEARLY):   f = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
        Case UCase(cstrANNUAL):       f = qgPayFrequencyEnum.qgPayFrequencyAnnually
        'Value NOT recognised.
        Case Else
          f = qgPayFrequencyEnum.qgPayFrequencyNone
      End Select

    Else
      'NO records were selected, so  set arguments and return value no value
      'no LookUp records exist.
    End If
  Else
    'NO records were selected, so  set arguments and return value no value
    'no Employee records exist.
  End If
  
  rcolPayFreq = Nothing
  
  'Returns PayFrequencyEnum
  'value if successful or qgPayFrequencyNone.
  ReturnPayFrequency = f
  
End Function

Public Function ReturnPayFrequencyFKForDescription( _
          ByVal vstrPayFrequencyDescription As String) As Integer

  Dim rcolLUPayFrequencys As CYRITO.clsLUPayFrequencys
  Dim robjLUPayFrequency As CYRITO.clsLUPayFrequency
  Dim f As Integer
  
  rcolLUPayFrequencys = New CYRITO.clsLUPayFrequencys
  
  If SelectLUPayFrequencyRecords(rcolLUPayFrequencys) Then
    For Each robjLUPayFrequency In rcolLUPayFrequencys.CollectionObj
      If Trim(robjLUPayFrequency.PayFrequency) = _
              vstrPayFrequencyDescription Then
        f = robjLUPayFrequency.PKLUPayFrequency
      End If
    Next robjLUPayFrequency
  Else
    f = -1
  End If
  
  ReturnPayFrequencyFKForDescription = f
  
End Function
Public Function ReturnCompanyPayFrequency(ByVal vlngPKCompany As Integer) As qgPayFrequencyEnum

''********************************************************************************
''* Description: Returns the selected companies pay freq as a PayFrequencyEnum
''*              value.  NB: Function DOES NOT read Company into GlobalData.
''*
''* Parameters:  vlngPKCompany - ID of the company selected for pay freq.
''*
''* Returns:     PayFrequencyEnum value or qgPayFrequencyNone.
''********************************************************************************

  Const cstrMONTHLY     As String = "Monthly"
  Const cstrWEEKLY      As String = "Weekly"
  Const cstr2WEEKLY     As String = "2-Weekly"
  Const cstr4WEEKLY     As String = "4-Weekly"
  Const cstrQUARTERLY   As String = "Quarterly"
  Const cstrHALFYEARLY  As String = "Half-Yearly"
  Const cstrANNUAL      As String = "Annual"
  
  Dim rcolPayFreq   As clsLUPayFrequencys
  Dim rcolCompany   As clsCompanys
  Dim rstrPayFreq   As String
  Dim vblnSuccess As Boolean
  
  Dim f As qgPayFrequencyEnum
  f = qgPayFrequencyEnum.qgPayFrequencyNone
  
  rcolCompany = New clsCompanys
  vblnSuccess = gobjCYRITO.TorteTecSelectEntity _
          ("Company", vlngPKCompany, rcolCompany)
  If vblnSuccess Then
  
    rcolPayFreq = New clsLUPayFrequencys
    vblnSuccess = gobjCYRITO.TorteTecSelectEntity _
            ("LUPayFrequency", rcolCompany.Item(1).FKLUPayFrequency, rcolPayFreq)
    If vblnSuccess Then
  
      'Set passed in field to current record Pay Freq.
      rstrPayFreq = UCase(rcolPayFreq.Item(1).PayFrequency)

      Select Case rstrPayFreq
        'Set return variable according to the pay freq.
        Case UCase(cstrMONTHLY)
          f = qgPayFrequencyEnum.qgPayFrequencyMonthly
        Case UCase(cstrWEEKLY)
          f = qgPayFrequencyEnum.qgPayFrequencyWeekly
        Case UCase(cstr2WEEKLY)
          f = qgPayFrequencyEnum.qgPayFrequency2Weekly
        Case UCase(cstr4WEEKLY)
          f = qgPayFrequencyEnum.qgPayFrequency4Weekly
        Case UCase(cstrQUARTERLY)
          f = qgPayFrequencyEnum.qgPayFrequencyQuarterly
        Case UCase(cstrHALFYEARLY)
          f = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
        Case UCase(cstrANNUAL)
          f = qgPayFrequencyEnum.qgPayFrequencyAnnually
      'Value NOT recognised.
        Case Else
          f = qgPayFrequencyEnum.qgPayFrequencyNone
      End Select

    Else
      'NO records were selected, so  set arguments and return value no value
      'no LookUp records exist.
    End If
  Else
    'NO records were selected, so  set arguments and return value no value
    'no Company records exist.
  End If
  
  rcolCompany = Nothing
  rcolPayFreq = Nothing
  
  'Returns PayFrequencyEnum value if successful or qgPayFrequencyNone.
  ReturnCompanyPayFrequency = f
  
End Function

Public Function DisplayTorteTec2ValidationErrors _
    (ByVal vcolErrors As clsQTACErrors, _
     ByVal vstrAction As String, _
     ByRef rblnAcceptData As Boolean, _
     Optional ByVal vblnAskWarningQuestion As Boolean = False, _
     Optional ByVal vblnSuppressWarnings As Boolean = False) As Boolean

''********************************************************************************
''* Description: Composes error message from a collection of errors, displays it
''*              and ask the use to decide what to do: if the action should be
''*              continued (e.g. Updating a record) or not.
''*
''* Parameters:  vcolErrors       - An error collection.
''*              vstrAction       - Action to be displayed (Adding, Updating etc.)
''*              rblnAcceptData   - Does the user want to continue or cancel?
''*              vblnAskWarningQuestion - Whether we ask a yes/no question
''*                              regarding a non-critical warning, or we just
''*                              say it's OK to update the record.
''*              vblnSuppressWarnings - If set, does not display the warning,
''*                                     but sets rblnAcceptData
''*
''* Returns:     TRUE if a function succeeds, FALSE if it fails.
''********************************************************************************

  Const cstrCRITICAL_ERROR      As String = "- "
  Const cstrNON_CRITICAL_ERROR  As String = "- "

  Const cstrCRITICAL_ERRORS     As String = "Critical validation error"
  Const cstrNON_CRITICAL_ERRORS As String = "WARNING"

  Const cLINE_BREAK             As String = vbCrLf
  Const cTAX_CODE_PREFIX        As String = "- Emergency Tax Code is "

  Dim mlngCritErrors As Integer
  Dim mlngNonCritErrors As Integer
    
  Dim vstrErrorText As String
  Dim vstrWarningText As String
  
  Dim vintAnswer As Integer
  
  Dim vlngCriticals As Integer
  
  On Error GoTo DisplayTorteTec2ValidationErrors_Error

  DisplayTorteTec2ValidationErrors = True

  Const cNONE = 0
  mlngCritErrors = cNONE
  mlngNonCritErrors = cNONE
  vstrErrorText = ""
  vstrWarningText = ""

  'Check whether we have critical and non-critical errors.
  With vcolErrors
    For vlngCriticals = 1 To .Count
      'Deal first with critical errors.
      If .Item(vlngCriticals).ErrorImportance = _
              clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
        'DO NOT localise these literals as they are stored and can't be changed.
        'Building up error string.
        vstrErrorText = vstrErrorText & cstrCRITICAL_ERROR & _
                .Item(vlngCriticals).ErrorDescription & cLINE_BREAK
        If .Item(vlngCriticals).ErrorPropertyName = "CurTaxCode" Then
          vstrErrorText = vstrErrorText & cTAX_CODE_PREFIX & _
                  GetTaxCode(frmMDI.cboTaxYear.Text)
        End If
        mlngCritErrors = mlngCritErrors + 1

      Else
        vstrWarningText = vstrWarningText & cstrNON_CRITICAL_ERROR & _
                .Item(vlngCriticals).ErrorDescription & cLINE_BREAK
        mlngNonCritErrors = mlngNonCritErrors + 1
      End If
    Next vlngCriticals
    
  End With

  'Adding a prefix to each warning and error if needed.
  Select Case True
      Case mlngCritErrors = 1
        vstrErrorText = cstrCRITICAL_ERRORS & ":" & cLINE_BREAK & _
                        cLINE_BREAK & vstrErrorText
      Case mlngCritErrors > 1
        vstrErrorText = cstrCRITICAL_ERRORS & "s:" & cLINE_BREAK & _
                        cLINE_BREAK & vstrErrorText

      Case mlngNonCritErrors >= 1
        vstrWarningText = cstrNON_CRITICAL_ERRORS & ":" & cLINE_BREAK & _
                          cLINE_BREAK & vstrWarningText
  End Select

  'Only critical errors - data cannot be accepted.
  If mlngCritErrors >= 1 Then
    MsgBox(vstrErrorText, vbExclamation, gobjGlobalData.CurrentVariant.ApplicationTitle)
    rblnAcceptData = False
    Exit Function
  End If

  'Only warnings - ask user if the data should or should not be accepted.
  If mlngNonCritErrors >= 1 Then
    If vblnAskWarningQuestion Then
  
      vstrWarningText = vstrWarningText & cLINE_BREAK & vstrAction & " record?"
      
      vintAnswer = MsgBox(vstrWarningText, vbQuestion Or vbYesNo, _
                        My.Application.Info.Title)
      If vintAnswer = vbYes Then
        rblnAcceptData = True
      Else
        rblnAcceptData = False
      End If
    Else
      If (vblnSuppressWarnings = False) Then
        MsgBox(vstrWarningText, vbInformation, gobjGlobalData.CurrentVariant.ApplicationTitle)
      End If
      rblnAcceptData = True
    End If
  End If
  
  DisplayTorteTec2ValidationErrors_Exit:

      On Error GoTo 0
      Exit Function
      
  DisplayTorteTec2ValidationErrors_Error:
  
  With Err
  
      If UCase(.Source) = "GALNETEC" Then
        .Source = "modMain.DisplayTorteTec2ValidationErrors"
      End If
      .Raise(Err.Number, .Source, Err.Description)
  
  End With
  
End Function

Public Function DisplayValidationErrors _
    (ByVal vcolErrors As Collection, _
     ByVal vcolComments As Collection, _
     ByVal vstrAction As String, _
     ByRef rblnAcceptData As Boolean) As Boolean

  On Error GoTo DisplayValidationErrors_Error

  Dim mlngLoop       As Integer
  Dim vintReturn     As Integer
  Dim vstrErrorText  As String

  'Display validation errors.
  Select Case True
    Case vcolErrors.Count > 0
      
      vstrErrorText = "Critical validation error"
      If vcolErrors.Count = 1 Then
        vstrErrorText = vstrErrorText & ":"
      Else
        vstrErrorText = vstrErrorText & "s:"
      End If
      vstrErrorText = vstrErrorText & vbCrLf & vbCrLf
      For mlngLoop = 1 To vcolErrors.Count
        vstrErrorText = vstrErrorText & "- " & vcolErrors.Item(mlngLoop) & vbCrLf
      Next mlngLoop
      
      vcolErrors = Nothing
      MsgBox(vstrErrorText, vbExclamation, My.Application.Info.Title)
      rblnAcceptData = False
      
    Case vcolComments.Count > 0
      vstrErrorText = "Non-critical validation comment"
      If vcolComments.Count = 1 Then
        vstrErrorText = vstrErrorText & ":"
      Else
        vstrErrorText = vstrErrorText & "s:"
      End If
      vstrErrorText = vstrErrorText & vbCrLf & vbCrLf
      
      For mlngLoop = 1 To vcolComments.Count
        vstrErrorText = vstrErrorText & "- " & vcolComments.Item(mlngLoop) & vbCrLf
      Next mlngLoop
      
      vcolComments = Nothing
      
      vstrErrorText = vstrErrorText & vbCrLf & vstrAction & " record?"
      
      vintReturn = MsgBox(vstrErrorText, vbQuestion Or vbYesNo, _
                          My.Application.Info.Title)
      If vintReturn = vbYes Then
        rblnAcceptData = True
      Else
        rblnAcceptData = False
      End If
      
  End Select

  DisplayValidationErrors = True
  
  DisplayValidationErrors_Exit:

      On Error GoTo 0
      Exit Function

  DisplayValidationErrors_Error:
  
      With Err
          If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.DisplayValidationErrors"
          End If
          .Raise(Err.Number, .Source, Err.Description)
      End With
  
End Function

Public Function DisplayFormIcon(ByRef rfrmCurrent As Form) As Boolean
  
  Select Case gobjGlobalData.CurrentVariant.VariantType
    Case 0
      'Set icon to TALMEVIK16ICO
      rfrmCurrent.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\" & "TALMEVIK.ico")
    Case 1
      rfrmCurrent.Icon = frmSplashDD.Icon
    Case 2
      rfrmCurrent.Icon = frmSplashGalralia.Icon
    Case 3
      rfrmCurrent.Icon = frmSplashPastel.Icon
    Case Else
  End Select

  DisplayFormIcon = True
  
End Function

Public Function CreateNINumber(ByVal vdtmDOB As Date, ByVal vblnMale As Boolean) As String

  Const cstrUNIQUE_TEMPLATE = "TN"
  
  Dim mstrGender As String
  Dim mstrDOB As String
  Dim mstrNINumber As String
  Dim vstrtmp As String
  
  On Error GoTo CreateNINumber_Error
  
  If vblnMale Then
    mstrGender = "M"
  Else
    mstrGender = "F"
  End If
  
  vstrtmp = vdtmDOB
  
  mstrDOB = VB.Left(vstrtmp, 2) & Mid(vstrtmp, 4, 2) & Right(vstrtmp, 2)
  
  mstrNINumber = cstrUNIQUE_TEMPLATE & mstrDOB & mstrGender
  CreateNINumber = mstrNINumber
  
  CreateNINumber_Exit:

      On Error GoTo 0
      Exit Function
      
  CreateNINumber_Error:
  
      With Err
          If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.CreateNINumber"
          End If
          .Raise(Err.Number, .Source, Err.Description)
      End With


End Function

Public Function SetUserToLoggedIn(ByVal vobjUser As CYRITO.clsUser) As Boolean

  'Method used to set current User as Logged On.
  Dim mfrmSignon As frmSignon
  Dim mstrPassword As String
    
  On Error GoTo SetUserToLoggedIn_Error

  'Get instance of the logon form.
  mfrmSignon = CType(Application.OpenForms.Item("frmSignon"), frmSignon)

  If gobjGlobalData.RegistrationDetails Is Nothing Then
    mstrPassword = "SVR"
  Else
    mstrPassword = _
      RightString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup1, 1) & _
      LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup2, 2) & _
      LeftString(TimeOfDay, 2) & Mid(TimeOfDay, 4, 1)
  End If
  
  Dim robjConfig As New clsConfigurations
  
  If gobjCYRITO.TorteTecSelectEntities _
          ("Configuration", TorteTecFieldSelectionEnum.qgFieldsAll, robjConfig, Nothing, TorteTecSortOrderEnum.qgAscending) = True Then
    If robjConfig.Count > 0 Then
      If Directory.Exists("C:\TALMEVIK Developer") Then
        robjConfig.Item(1).DisableLoginCount = True
      End If
      If robjConfig.Item(1).DisableLoginCount = False Then
        If Not mfrmSignon Is Nothing Then
          If Not mfrmSignon.txtPassword.Text = mstrPassword Then
            If vobjUser.LastLoggedIn <> Today Then
              vobjUser.LoginCount = 0
            End If
            If vobjUser.LoginCount = 2 Then
              DisplayInformationMessage _
                      ("The maximum number of supervisor logins have been used.")
              End
            Else
              vobjUser.LoginCount = vobjUser.LoginCount + 1
              vobjUser.LastLoggedIn = Today
            End If
          End If
        End If
      End If
    End If
  End If

  SetUserToLoggedIn = True

  vobjUser.LoggedOn = True
  gobjGlobalData.CurrentUser = vobjUser
  
  Call gobjCYRITO.TorteTecUpdateEntity("User", vobjUser)
  
  SetUserToLoggedIn_Exit:

      On Error GoTo 0
      Exit Function

  SetUserToLoggedIn_Error:

      With Err
          If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.SetUserToLoggedIn"
          End If
          .Raise(Err.Number, .Source, Err.Description)
      End With

End Function

Public Function PopulateCompanyCombo(ByRef rcboCompany As ComboBox) As Boolean

  '****************************************************************************
  'Description: Loads Company combo box with company that use can update.
  '             Note: The current company is always loaded and is shown as the
  '             selected company.
  '
  'Parameters:
  '      rcboCompany - Company combo to be populated
  '****************************************************************************
    
  Dim rcolCompanys As clsCompanys
  Dim robjCompany As clsCompany
  Dim vblnSuccess As Boolean
  Dim rcsrOldCursor As System.Windows.Forms.Cursor
  Dim rfrmMainForm As frmMain
  Dim strCompRef As String = ""

  On Error GoTo LoadCompanys_Error
  
  'gets the current instance of the main Form
  rfrmMainForm = CType(Application.OpenForms.Item("frmMain"), frmMain)

  rcsrOldCursor = System.Windows.Forms.Cursor.Current
  Cursor.Current = Cursors.WaitCursor

  'Get companies that the use can update.
  rcolCompanys = New clsCompanys
  
  vblnSuccess = ReturnCompaniesUserCanView(rcolCompanys)
  PopulateCompanyCombo = True

  'Clear the combo in order to populate it with the appropriate companys
  With rcboCompany
    
    .Items.Clear()
  
    'Add the Companys to the combo box.
    If rcolCompanys.Count > 0 Then
      For Each robjCompany In rcolCompanys.CollectionObj
         If gobjGlobalData.CurrentConfiguration.CompRefInCompCbo = True Then
          strCompRef = robjCompany.ClientNumber & " " & _
                robjCompany.CompanyName
          strCompRef = strCompRef.Trim()
          .Items.Add(New DataItem(robjCompany.PKCompany, strCompRef))
        Else
          .Items.Add(New DataItem _
                  (robjCompany.PKCompany, robjCompany.CompanyName.Trim()))
        End If
      Next
      
      If .Items.Count > 0 Then
          
        'select the current company from the combo box list.
        If gobjGlobalData.CurrentCompany.PKCompany <> -1 Then
            .SelectedIndex = GetListIndexFromItemDataCbo(rcboCompany, gobjGlobalData.CurrentCompany.PKCompany)
        Else
            .SelectedIndex = 0
        End If
        
        If .SelectedIndex = -1 Then .SelectedIndex = 0
        'Set background colour of combo box depending of parallel run and/or pay periods
        If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode = True Then
          rcboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(255)
        Else
          If gobjGlobalData.CurrentCompany.ParallelRun = True Then
            rcboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(8438015)
          Else
            rcboCompany.BackColor = System.Drawing.SystemColors.Window
          End If
        End If
      End If

    End If
  End With

  Cursor.Current = rcsrOldCursor
  
  'clean up objects
  rfrmMainForm = Nothing
  
  LoadCompanys_Exit:

      On Error GoTo 0
      Exit Function

  LoadCompanys_Error:

  With Err
      If UCase(.Source) = "GALNETEC" Then
        .Source = "modMain.PopulateCompanyCombo"
      End If
      .Raise(Err.Number, .Source, Err.Description)
  End With

End Function

Public Function PopulateCompanyComboFaster(ByRef rcboCompany As ComboBox, ByRef rrstCompanys As Recordset) As Boolean

  '****************************************************************************
  'Description: Loads Company combo box with company that use can update.
  '             Note: The current company is always loaded and is shown as the
  '             selected company.
  '
  'Parameters:
  '      rcboCompany - Company combo to be populated
  '      rrstCompanys - RecordSet of Compamnys
  '****************************************************************************
    
  Dim rcolCompanys As clsCompanys
  Dim vblnSuccess As Boolean
  Dim rcsrOldCursor As System.Windows.Forms.Cursor
  Dim rfrmMainForm As frmMain
  Dim lngPKCompany As Integer
  Dim strCompanyName As String = ""
  Dim strClientNumber As String = ""
  Dim strDisplayValue As String = ""

  On Error GoTo LoadCompanys_Error
  
  'gets the current instance of the main Form
  rfrmMainForm = CType(Application.OpenForms.Item("frmMain"), frmMain)

  rcsrOldCursor = System.Windows.Forms.Cursor.Current
  Cursor.Current = Cursors.WaitCursor

  'Get companies that the use can update.
  rcolCompanys = New clsCompanys
  rrstCompanys = New ADODB.Recordset
  vblnSuccess = ReturnCompaniesUserCanViewFaster(rrstCompanys, False)

  'Clear the combo in order to populate it with the appropriate companys
  With rcboCompany
    
    .Items.Clear()
  
    'Add the Companys to the combo box.
    If Not (rrstCompanys.BOF And rrstCompanys.EOF) Then
      rrstCompanys.MoveFirst()
      While (Not rrstCompanys.EOF)
        lngPKCompany = rrstCompanys.Fields("lngPKCompany").Value
        strCompanyName = rrstCompanys.Fields("strCompanyName").Value
        strClientNumber = rrstCompanys.Fields("strClientNumber").Value

        If gobjGlobalData.CurrentConfiguration.ClientCodeSet = True Then
          strDisplayValue = strClientNumber & " " & strCompanyName
          .Items.Add(New DataItem(lngPKCompany, strDisplayValue.Trim))
        Else
          If gobjGlobalData.CurrentConfiguration.CompRefInCompCbo = True Then
            strDisplayValue = strClientNumber & " " & strCompanyName
            .Items.Add(New DataItem(lngPKCompany, strDisplayValue.Trim))
          Else
            strDisplayValue = strCompanyName & " " & strClientNumber
            .Items.Add(New DataItem(lngPKCompany, strDisplayValue.Trim))
          End If
        End If
        rrstCompanys.MoveNext()
      End While
    End If
      
    If .Items.Count > 0 Then
          
      'select the current company from the combo box list.
      If gobjGlobalData.CurrentCompany.PKCompany <> -1 Then
            .SelectedIndex = GetListIndexFromItemDataCbo(rcboCompany, gobjGlobalData.CurrentCompany.PKCompany)
      Else
            .SelectedIndex = 0
      End If
      
      If .SelectedIndex = -1 Then .SelectedIndex = 0

      'Set background colour of combo box depending of parallel run and/or pay periods
      If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode = True Then
        rcboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(255)
      Else
        If gobjGlobalData.CurrentCompany.ParallelRun = True Then
          rcboCompany.BackColor = System.Drawing.ColorTranslator.FromOle(8438015)
        Else
          rcboCompany.BackColor = System.Drawing.SystemColors.Window
        End If
      End If
    End If
  End With

  Cursor.Current = rcsrOldCursor
  
  'clean up objects
  rfrmMainForm = Nothing
  
  LoadCompanys_Exit:

      On Error GoTo 0
      Exit Function

  LoadCompanys_Error:

    With Err
      If UCase(.Source) = "GALNETEC" Then
        .Source = "modMain.PopulateCompanyComboFaster"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

Public Function CalculateAdditionTotals(ByRef rcolPayAdditions As clsPayAdditionDeductions) As Double

  Dim vblnSuccess As Boolean
  Dim rcolAdditionDeductions As clsAdditionDeductions
  Dim mintLoop As Integer
  Dim vcurGross As Double
  
  On Error GoTo CalculateAdditionTotals_Error

  For mintLoop = 1 To rcolPayAdditions.Count

    rcolAdditionDeductions = New clsAdditionDeductions
    vblnSuccess = gobjCYRITO.TorteTecSelectEntity _
                    ("AdditionDeduction", _
                      rcolPayAdditions.Item(mintLoop).FKAdditionDeduction, _
                      rcolAdditionDeductions)


    If rcolAdditionDeductions.Count > 0 Then
    
      If rcolAdditionDeductions.Item(1).Var = True Then
        If rcolPayAdditions.Item(mintLoop).Amount <> 0 Then
          vcurGross = vcurGross + rcolPayAdditions.Item(mintLoop).Amount
        End If
      Else
        If rcolPayAdditions.Item(mintLoop).Hours = True Then
          If rcolAdditionDeductions.Item(1).Multiplier <> 0 Then
            If rcolAdditionDeductions.Item(1).OptionalRate = 0 Then
              vcurGross = vcurGross + _
                  FormatString _
                      (FormatString _
                          (rcolAdditionDeductions.Item(1).Multiplier _
                            * gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000") _
                        * rcolPayAdditions.Item(mintLoop).NumberOfHours, _
                        "################0.00")
            Else
               vcurGross = vcurGross + _
                  FormatString _
                      (FormatString _
                          (rcolAdditionDeductions.Item(1).Multiplier _
                            * rcolAdditionDeductions.Item(1).OptionalRate, "###################0.0000") _
                        * rcolPayAdditions.Item(mintLoop).NumberOfHours, _
                        "################0.00")
           End If
          End If
        Else
          If rcolPayAdditions.Item(mintLoop).Amount <> 0 Then
            vcurGross = vcurGross + _
                      (rcolPayAdditions.Item(mintLoop).Amount)
          End If
        End If ' .Hours = True
      End If ' .Var = True
     
    End If
  
  Next mintLoop
  
  rcolAdditionDeductions = Nothing
  
  Return vcurGross
  
  CalculateAdditionTotals_Exit:

      On Error GoTo 0
      Exit Function

  CalculateAdditionTotals_Error:

      With Err
          If UCase(.Source) = "GALNETEC" Then
            .Source = "modMain.CalculateAdditionTotals"
          End If
          .Raise(Err.Number, .Source, Err.Description)
      End With

End Function

End Module
