' Copies every field of a pension fund object into a caller-supplied ADODB command as typed input
' parameters, so the command can save that record. The single method appends the parameters in a
' fixed sequence, which becomes their order in the command's Parameters collection. It also
' changes the object it is given: any string field that is Nothing is set to an empty string, and
' a record with no key and no ID gets a new GUID as its ID. Failures are not returned as False but
' re-raised to the caller, with the error source relabelled when the error came from this
' assembly.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

#Region " private helper routines "

#Region " AppendPensionFundQueryParams "

  ''' <summary>
  ''' Appends one input parameter per pension fund field to rcmdTorteTec, ending with strID. Each
  ''' call appends a full new set, so the command should not already hold these parameters. The
  ''' method either returns True or raises an error, so a caller never sees False from it. Any
  ''' Nothing string fields on vobjPensionFund are replaced with empty strings, and its ID may be
  ''' filled in, so the caller's object is changed as well as the command.
  ''' </summary>
  Private Function AppendPensionFundQueryParams(ByRef rcmdTorteTec As ADODB.Command,
                                                vobjPensionFund As clsPensionFund) As Boolean

    ' Procedure name that ErrTrap writes into Err.Source, so an error raised here shows which
    ' routine failed.
    Const cstrvbPensionFund As String = "clsQTACBL.AppendPensionFundQueryParams"
    ' Never assigned; it is only used to reach the shared Guid.NewGuid method when a new ID is
    ' needed.
    Dim vobjGuid As Guid

    ' Any failure while building parameters jumps to ErrTrap, which re-raises it to the caller
    ' instead of letting the method return normally.
    On Error GoTo ErrTrap

    With rcmdTorteTec
      ' Fixed-width types such as adInteger, adBoolean, adDouble and adDate are given size 0; only
      ' the adVarChar parameters declare a length.
      .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKCompany))
      .Parameters.Append(.CreateParameter("lngFKGeneralLedger:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKGeneralLedger))
      ' Each string field is checked for Nothing just before its parameter is built, so the
      ' parameter gets an empty string. The empty string is also written back onto the caller's
      ' object.
      If vobjPensionFund.PensionFundName Is Nothing Then vobjPensionFund.PensionFundName = ""
      ' The size argument is the declared varchar length, 40 here. The other strings use 25, 7, 1,
      ' 15 and 10 in the same way.
      .Parameters.Append(.CreateParameter("strPensionFundName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 40, vobjPensionFund.PensionFundName))
      If vobjPensionFund.SchemeRef Is Nothing Then vobjPensionFund.SchemeRef = ""
      .Parameters.Append(.CreateParameter("strSchemeRef:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 25, vobjPensionFund.SchemeRef))
      If vobjPensionFund.SCONCOMP Is Nothing Then vobjPensionFund.SCONCOMP = ""
      ' The SCONCOMP and SCONCOSR groups each pass a 7-character code, a 1-character suffix and an
      ' integer scheme type, in matching order.
      .Parameters.Append(.CreateParameter("strSCONCOMP:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 7, vobjPensionFund.SCONCOMP))
      If vobjPensionFund.SCONCOMPSuffix Is Nothing Then vobjPensionFund.SCONCOMPSuffix = ""
      .Parameters.Append(.CreateParameter("strSCONCOMPSuffix:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjPensionFund.SCONCOMPSuffix))
      .Parameters.Append(.CreateParameter("lngSCONCOMPSchemeType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.SCONCOMPSchemeType))
      If vobjPensionFund.SCONCOSR Is Nothing Then vobjPensionFund.SCONCOSR = ""
      .Parameters.Append(.CreateParameter("strSCONCOSR:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 7, vobjPensionFund.SCONCOSR))
      If vobjPensionFund.SCONCOSRSuffix Is Nothing Then vobjPensionFund.SCONCOSRSuffix = ""
      .Parameters.Append(.CreateParameter("strSCONCOSRSuffix:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjPensionFund.SCONCOSRSuffix))
      .Parameters.Append(.CreateParameter("lngSCONCOSRSchemeType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.SCONCOSRSchemeType))
      .Parameters.Append(.CreateParameter("blnIRAPP:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.IRAPP))
      .Parameters.Append(.CreateParameter("lngECONSCONSelection:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ECONSCONSelection))
      .Parameters.Append(.CreateParameter("blnGrossLessBasicRateTax:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.GrossLessBasicRateTax))
      .Parameters.Append(.CreateParameter("blnHoliday:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.Holiday))
      ' Date fields are passed straight from the object as adDate values, with no conversion or
      ' empty-value handling here.
      .Parameters.Append(.CreateParameter("dtmLockedDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.LockedDate))
      If vobjPensionFund.LockedBy Is Nothing Then vobjPensionFund.LockedBy = ""
      .Parameters.Append(.CreateParameter("strLockedBy:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 15, vobjPensionFund.LockedBy))
      .Parameters.Append(.CreateParameter("dtmCreationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.CreationDate))
      .Parameters.Append(.CreateParameter("dtmModificationDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ModificationDate))
      ' The Ee and Er flags come in pairs that are always appended employee first, then employer.
      ' Anything that reads these parameters by position depends on that pairing.
      .Parameters.Append(.CreateParameter("blnEeGrossLessBasicRateTax:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EeGrossLessBasicRateTax))
      .Parameters.Append(.CreateParameter("blnErGrossLessBasicRateTax:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErGrossLessBasicRateTax))
      .Parameters.Append(.CreateParameter("blnEeCalcBetweenLELandUAP:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EeCalcBetweenLELandUAP))
      .Parameters.Append(.CreateParameter("blnErCalcBetweenLELandUAP:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErCalcBetweenLELandUAP))
      .Parameters.Append(.CreateParameter("blnEeCalcBetweenLELandUEL:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EeCalcBetweenLELandUEL))
      .Parameters.Append(.CreateParameter("blnErCalcBetweenLELandUEL:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErCalcBetweenLELandUEL))
      .Parameters.Append(.CreateParameter("blnErPaysEeNIRebate:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErPaysEeNIRebate))
      ' Percentages and contribution amounts are passed as adDouble, so the values go through as
      ' floating-point numbers without rounding in this method.
      .Parameters.Append(.CreateParameter("dblEePercentage:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EePercentage))
      .Parameters.Append(.CreateParameter("dblErPercentage:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErPercentage))
      .Parameters.Append(.CreateParameter("blnEeAboveUEL:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EeAboveUEL))
      .Parameters.Append(.CreateParameter("blnErAboveUEL:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErAboveUEL))
      .Parameters.Append(.CreateParameter("blnQualifyingScheme:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.QualifyingScheme))
      .Parameters.Append(.CreateParameter("dblMaximumContribution:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.MaximumContribution))
      .Parameters.Append(.CreateParameter("blnNetPayArrangement:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.NetPayArrangement))
      .Parameters.Append(.CreateParameter("blnMaxContribution:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.MaxContribution))
      .Parameters.Append(.CreateParameter("blnEmployeeCalcBetweenAELowerAndUpper:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.EmployeeCalcBetweenAELowerAndUpper))
      .Parameters.Append(.CreateParameter("blnErCalcBetweenAELowerAndUpper:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErCalcBetweenAELowerAndUpper))
      .Parameters.Append(.CreateParameter("dblMinEEContribution:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.MinEEContribution))
      .Parameters.Append(.CreateParameter("dblMinTotalContribution:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.MinTotalContribution))
      .Parameters.Append(.CreateParameter("lngFKBeneficiary:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKBeneficiary))
      .Parameters.Append(.CreateParameter("blnDefaultAEPension:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.DefaultAEPension))
      .Parameters.Append(.CreateParameter("lngAEPensionType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.AEPensionType))
      .Parameters.Append(.CreateParameter("blnSelfCertified:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.SelfCertified))
      .Parameters.Append(.CreateParameter("blnSalaryExchange:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.SalaryExchange))
      .Parameters.Append(.CreateParameter("dblErNICReinvestment:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ErNICReinvestment))
      If vobjPensionFund.NOWPayCode Is Nothing Then vobjPensionFund.NOWPayCode = ""
      .Parameters.Append(.CreateParameter("strNOWPayCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjPensionFund.NOWPayCode))
      If vobjPensionFund.NOWERCode Is Nothing Then vobjPensionFund.NOWERCode = ""
      .Parameters.Append(.CreateParameter("strNOWERCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjPensionFund.NOWERCode))
      If vobjPensionFund.NOWSchemeCode Is Nothing Then vobjPensionFund.NOWSchemeCode = ""
      .Parameters.Append(.CreateParameter("strNOWSchemeCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjPensionFund.NOWSchemeCode))
      .Parameters.Append(.CreateParameter("blnPapdisFormat:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.PapdisFormat))
      .Parameters.Append(.CreateParameter("lngFKAEGroup:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKAEGroup))
      .Parameters.Append(.CreateParameter("lngFKPaymentSource:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKPaymentSource))
      .Parameters.Append(.CreateParameter("blnUseQEDefinitionForPensionablePay:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.UseQEDefinitionForPensionablePay))
      ' WPKPensionFund is sent as an integer alongside the other key fields, just before the
      ' portal submission group that follows.
      .Parameters.Append(.CreateParameter("lngWPKPensionFund:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.WPKPensionFund))
      '### 20110304 / Bug 5230 - Pension Submissions
      .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.enmPortalRowStatus))
      ' This and the next parameters carry submission state from the object: the sent date, the
      ' acknowledgement id, the sync and API flags, the submission key, and the enum statuses as
      ' integers.
      .Parameters.Append(.CreateParameter("dtmSchemeSetupSubmissionSent:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.SchemeSetupSubmissionSent))
      .Parameters.Append(.CreateParameter("lngAcknowledgementId:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.AcknowledgementId))
      .Parameters.Append(.CreateParameter("blnPensionSyncScopeSubmitted:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.PensionSyncScopeSubmitted))
      .Parameters.Append(.CreateParameter("blnUsePensionProviderAPI:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.UsePensionProviderAPI))
      .Parameters.Append(.CreateParameter("lngFKSchemeSetupSubmissionID:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKSchemeSetupSubmissionID))
      .Parameters.Append(.CreateParameter("lngenmPensionSchemeStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.enmPensionSchemeStatus))
      .Parameters.Append(.CreateParameter("lngenmEmployeeReferenceTypeForComms:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.enmEmployeeReferenceTypeForComms))
      If vobjPensionFund.PensionSchemeRegistryNumber Is Nothing Then vobjPensionFund.PensionSchemeRegistryNumber = ""
      ' The registry number is limited to a 10-character varchar, the same as the three NOW code
      ' strings above.
      .Parameters.Append(.CreateParameter("strPensionSchemeRegistryNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjPensionFund.PensionSchemeRegistryNumber))
      .Parameters.Append(.CreateParameter("lngFKPensionFundPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.FKPensionFundPreviousYear))
      ' This is the last field parameter; strID is always appended after it, once the ID has been
      ' settled.
      .Parameters.Append(.CreateParameter("blnReinvestAllEmployeeSavings:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPensionFund.ReinvestAllEmployeeSavings))

      'get a new GUID if the ID is not set
      If (vobjPensionFund.PKPensionFund < 1) And ((vobjPensionFund.ID Is Nothing) Or (vobjPensionFund.ID = "")) Then
        ' A new ID is generated only when PKPensionFund is below 1 and ID is Nothing or empty. For
        ' example, key 0 with ID "" gets a fresh GUID, while key 7 with ID "" keeps "". A record
        ' with a key never gets a new ID here. VB's And/Or evaluate both sides, which is harmless
        ' because VB string comparison treats Nothing as equal to "".
        vobjPensionFund.ID = vobjGuid.NewGuid.ToString
      End If

      ' The length of 36 fits a GUID in its default ToString form: 32 hex digits plus 4 hyphens.
      .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjPensionFund.ID))
    End With

    ' Leaves the function before the labels below, so the ErrTrap block runs only when an error
    ' jumps to it.
    Return True

ProcExit:
    ' Nothing in this method jumps to this label. Control leaves through Return, or through the
    ' Raise in ErrTrap.
    Exit Function

ErrTrap:
    With Err
      ' Only errors whose source is this assembly are relabelled with the method name. Errors
      ' raised by ADODB or other components keep their own source.
      If .Source = My.Application.Info.AssemblyName Then .Source = cstrvbPensionFund
      ' Re-raises the same error number and description, so the caller's own error handling
      ' receives the original failure from this method.
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

#End Region 'AppendPensionFundQueryParams 

#End Region 'private helper routines 

End Class
