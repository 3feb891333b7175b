' Reads the rows of an ADO recordset of pension fund data into a new clsPensionFunds collection,
' one clsPensionFund per row, and hands the collection back through the ByRef parameter. Each
' column is checked for database NULL and replaced by a fixed placeholder chosen by column type:
' -1 for whole-number keys and codes, an empty string for text, False for flags, 0.0 for amounts
' and percentages, and 1 January 1800 for dates. Option Strict Off lets the untyped field values
' be assigned to the typed properties through implicit conversion. The Boolean result only says
' whether the recordset had rows. Error number 3265 is skipped so loading carries on, and any
' other error is re-raised under this method's name.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports System.Math
Imports ADODB

Partial Public Class clsQTACBL


    ''' <summary>
    ''' Returns True when the recordset is not at BOF, so rows were walked and copied, and False for
    ''' an empty recordset. After a normal run rcol is replaced by a freshly built collection, never
    ''' merged with what it held before, and rst is left at EOF when rows were present.
    ''' </summary>
    Private Function CopyRstToCollForPensionFund(ByRef rst As Recordset, ByRef rcol As clsPensionFunds) As Boolean
        ' From here on every runtime error jumps to the handler at the end, including a field
        ' value that cannot be converted to its property's type.
        On Error GoTo CatchAllError

        ' Built locally and only handed to rcol after the loop, so when an error other than 3265
        ' is re-raised the caller's rcol is left untouched.
        Dim objPensionFunds As New clsPensionFunds
        Dim objPensionFund As New clsPensionFund

        With rst
            ' An empty recordset reports BOF, so this branch is skipped, no cursor movement is
            ' attempted, and the method returns False.
            If Not .BOF Then
                ' Rewinds to the first row so every row is copied even if the caller left the
                ' cursor further along.
                .MoveFirst()
                ' Each pass reads one row and calls Add once, so a recordset of 5 rows produces 5
                ' Add calls.
                Do While Not .EOF
                    objPensionFund = objPensionFunds.Add("")

                    ' Whole-number key columns use -1 for NULL; for example a NULL lngFKCompany
                    ' gives FKCompany = -1, while a stored 42 is copied as 42.
                    If IsDBNull(.Fields("lngPKPensionFund").Value) Then
                        objPensionFund.PKPensionFund = -1
                    Else
                        objPensionFund.PKPensionFund = .Fields("lngPKPensionFund").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objPensionFund.FKCompany = -1
                    Else
                        objPensionFund.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("lngFKGeneralLedger").Value) Then
                        objPensionFund.FKGeneralLedger = -1
                    Else
                        objPensionFund.FKGeneralLedger = .Fields("lngFKGeneralLedger").Value
                    End If

                    ' Text columns fall back to an empty string, so after loading a NULL name and
                    ' a stored empty name look identical.
                    If IsDBNull(.Fields("strPensionFundName").Value) Then
                        objPensionFund.PensionFundName = ""
                    Else
                        objPensionFund.PensionFundName = .Fields("strPensionFundName").Value
                    End If

                    If IsDBNull(.Fields("strSchemeRef").Value) Then
                        objPensionFund.SchemeRef = ""
                    Else
                        objPensionFund.SchemeRef = .Fields("strSchemeRef").Value
                    End If

                    If IsDBNull(.Fields("strSCONCOMP").Value) Then
                        objPensionFund.SCONCOMP = ""
                    Else
                        objPensionFund.SCONCOMP = .Fields("strSCONCOMP").Value
                    End If

                    If IsDBNull(.Fields("strSCONCOMPSuffix").Value) Then
                        objPensionFund.SCONCOMPSuffix = ""
                    Else
                        objPensionFund.SCONCOMPSuffix = .Fields("strSCONCOMPSuffix").Value
                    End If

                    ' Scheme type columns are integer codes copied without any range check, so any
                    ' stored number passes through, and NULL becomes -1.
                    If IsDBNull(.Fields("lngSCONCOMPSchemeType").Value) Then
                        objPensionFund.SCONCOMPSchemeType = -1
                    Else
                        objPensionFund.SCONCOMPSchemeType = .Fields("lngSCONCOMPSchemeType").Value
                    End If

                    If IsDBNull(.Fields("strSCONCOSR").Value) Then
                        objPensionFund.SCONCOSR = ""
                    Else
                        objPensionFund.SCONCOSR = .Fields("strSCONCOSR").Value
                    End If


                    If IsDBNull(.Fields("strSCONCOSRSuffix").Value) Then
                        objPensionFund.SCONCOSRSuffix = ""
                    Else
                        objPensionFund.SCONCOSRSuffix = .Fields("strSCONCOSRSuffix").Value
                    End If


                    If IsDBNull(.Fields("lngSCONCOSRSchemeType").Value) Then
                        objPensionFund.SCONCOSRSchemeType = -1
                    Else
                        objPensionFund.SCONCOSRSchemeType = .Fields("lngSCONCOSRSchemeType").Value
                    End If

                    ' Flag columns map NULL to False, so a NULL flag and a stored False cannot be
                    ' told apart once loaded.
                    If IsDBNull(.Fields("blnIRAPP").Value) Then
                        objPensionFund.IRAPP = False
                    Else
                        objPensionFund.IRAPP = .Fields("blnIRAPP").Value
                    End If

                    If IsDBNull(.Fields("lngECONSCONSelection").Value) Then
                        objPensionFund.ECONSCONSelection = -1
                    Else
                        objPensionFund.ECONSCONSelection = .Fields("lngECONSCONSelection").Value
                    End If

                    If IsDBNull(.Fields("blnGrossLessBasicRateTax").Value) Then
                        objPensionFund.GrossLessBasicRateTax = False
                    Else
                        objPensionFund.GrossLessBasicRateTax = .Fields("blnGrossLessBasicRateTax").Value
                    End If

                    If IsDBNull(.Fields("blnHoliday").Value) Then
                        objPensionFund.Holiday = False
                    Else
                        objPensionFund.Holiday = .Fields("blnHoliday").Value
                    End If

                    ' Dates use 1 January 1800 as their NULL placeholder; code that tests for "no
                    ' date" must compare against exactly this value.
                    If IsDBNull(.Fields("dtmLockedDate").Value) Then
                        objPensionFund.LockedDate = #1/1/1800#
                    Else
                        objPensionFund.LockedDate = .Fields("dtmLockedDate").Value
                    End If

                    If IsDBNull(.Fields("strLockedBy").Value) Then
                        objPensionFund.LockedBy = ""
                    Else
                        objPensionFund.LockedBy = .Fields("strLockedBy").Value
                    End If

                    ' Creation and modification dates share the 1800 placeholder, so a NULL
                    ' modification date compares as earlier than any real creation date.
                    If IsDBNull(.Fields("dtmCreationDate").Value) Then
                        objPensionFund.CreationDate = #1/1/1800#
                    Else
                        objPensionFund.CreationDate = .Fields("dtmCreationDate").Value
                    End If

                    If IsDBNull(.Fields("dtmModificationDate").Value) Then
                        objPensionFund.ModificationDate = #1/1/1800#
                    Else
                        objPensionFund.ModificationDate = .Fields("dtmModificationDate").Value
                    End If

                    ' The Ee and Er flag pairs are read from separate columns, so a NULL in one of
                    ' a pair does not affect the other.
                    If IsDBNull(.Fields("blnEeGrossLessBasicRateTax").Value) Then
                        objPensionFund.EeGrossLessBasicRateTax = False
                    Else
                        objPensionFund.EeGrossLessBasicRateTax = .Fields("blnEeGrossLessBasicRateTax").Value
                    End If

                    If IsDBNull(.Fields("blnErGrossLessBasicRateTax").Value) Then
                        objPensionFund.ErGrossLessBasicRateTax = False
                    Else
                        objPensionFund.ErGrossLessBasicRateTax = .Fields("blnErGrossLessBasicRateTax").Value
                    End If

                    If IsDBNull(.Fields("blnEeCalcBetweenLELandUAP").Value) Then
                        objPensionFund.EeCalcBetweenLELandUAP = False
                    Else
                        objPensionFund.EeCalcBetweenLELandUAP = .Fields("blnEeCalcBetweenLELandUAP").Value
                    End If

                    If IsDBNull(.Fields("blnErCalcBetweenLELandUAP").Value) Then
                        objPensionFund.ErCalcBetweenLELandUAP = False
                    Else
                        objPensionFund.ErCalcBetweenLELandUAP = .Fields("blnErCalcBetweenLELandUAP").Value
                    End If

                    If IsDBNull(.Fields("blnEeCalcBetweenLELandUEL").Value) Then
                        objPensionFund.EeCalcBetweenLELandUEL = False
                    Else
                        objPensionFund.EeCalcBetweenLELandUEL = .Fields("blnEeCalcBetweenLELandUEL").Value
                    End If

                    If IsDBNull(.Fields("blnErCalcBetweenLELandUEL").Value) Then
                        objPensionFund.ErCalcBetweenLELandUEL = False
                    Else
                        objPensionFund.ErCalcBetweenLELandUEL = .Fields("blnErCalcBetweenLELandUEL").Value
                    End If

                    If IsDBNull(.Fields("blnErPaysEeNIRebate").Value) Then
                        objPensionFund.ErPaysEeNIRebate = False
                    Else
                        objPensionFund.ErPaysEeNIRebate = .Fields("blnErPaysEeNIRebate").Value
                    End If

                    ' Percentage and amount columns map NULL to 0.0; a NULL dblEePercentage and a
                    ' stored 0 both give EePercentage = 0.
                    If IsDBNull(.Fields("dblEePercentage").Value) Then
                        objPensionFund.EePercentage = 0.0#
                    Else
                        objPensionFund.EePercentage = .Fields("dblEePercentage").Value
                    End If

                    If IsDBNull(.Fields("dblErPercentage").Value) Then
                        objPensionFund.ErPercentage = 0.0#
                    Else
                        objPensionFund.ErPercentage = .Fields("dblErPercentage").Value
                    End If

                    If IsDBNull(.Fields("blnEeAboveUEL").Value) Then
                        objPensionFund.EeAboveUEL = False
                    Else
                        objPensionFund.EeAboveUEL = .Fields("blnEeAboveUEL").Value
                    End If

                    If IsDBNull(.Fields("blnErAboveUEL").Value) Then
                        objPensionFund.ErAboveUEL = False
                    Else
                        objPensionFund.ErAboveUEL = .Fields("blnErAboveUEL").Value
                    End If

                    If IsDBNull(.Fields("blnQualifyingScheme").Value) Then
                        objPensionFund.QualifyingScheme = False
                    Else
                        objPensionFund.QualifyingScheme = .Fields("blnQualifyingScheme").Value
                    End If

                    ' MaximumContribution here is a number read from dblMaximumContribution,
                    ' separate from the MaxContribution flag read from blnMaxContribution below.
                    If IsDBNull(.Fields("dblMaximumContribution").Value) Then
                        objPensionFund.MaximumContribution = 0.0#
                    Else
                        objPensionFund.MaximumContribution = .Fields("dblMaximumContribution").Value
                    End If
                    If IsDBNull(.Fields("blnNetPayArrangement").Value) Then
                        objPensionFund.NetPayArrangement = False
                    Else
                        objPensionFund.NetPayArrangement = .Fields("blnNetPayArrangement").Value
                    End If
                    If IsDBNull(.Fields("blnMaxContribution").Value) Then
                        objPensionFund.MaxContribution = False
                    Else
                        objPensionFund.MaxContribution = .Fields("blnMaxContribution").Value
                    End If
                    If IsDBNull(.Fields("blnEmployeeCalcBetweenAELowerAndUpper").Value) Then
                        objPensionFund.EmployeeCalcBetweenAELowerAndUpper = False
                    Else
                        objPensionFund.EmployeeCalcBetweenAELowerAndUpper = .Fields("blnEmployeeCalcBetweenAELowerAndUpper").Value
                    End If
                    If IsDBNull(.Fields("blnErCalcBetweenAELowerAndUpper").Value) Then
                        objPensionFund.ErCalcBetweenAELowerAndUpper = False
                    Else
                        objPensionFund.ErCalcBetweenAELowerAndUpper = .Fields("blnErCalcBetweenAELowerAndUpper").Value
                    End If
                    If IsDBNull(.Fields("dblMinEEContribution").Value) Then
                        objPensionFund.MinEEContribution = 0.0#
                    Else
                        objPensionFund.MinEEContribution = .Fields("dblMinEEContribution").Value
                    End If
                    If IsDBNull(.Fields("dblMinTotalContribution").Value) Then
                        objPensionFund.MinTotalContribution = 0.0#
                    Else
                        objPensionFund.MinTotalContribution = .Fields("dblMinTotalContribution").Value
                    End If
                    ' For a row with lngFKBeneficiary NULL and blnDefaultAEPension True, the
                    ' result is FKBeneficiary = -1 and DefaultAEPension = True.
                    If IsDBNull(.Fields("lngFKBeneficiary").Value) Then
                        objPensionFund.FKBeneficiary = -1
                    Else
                        objPensionFund.FKBeneficiary = .Fields("lngFKBeneficiary").Value
                    End If
                    If IsDBNull(.Fields("blnDefaultAEPension").Value) Then
                        objPensionFund.DefaultAEPension = False
                    Else
                        objPensionFund.DefaultAEPension = .Fields("blnDefaultAEPension").Value
                    End If
                    If IsDBNull(.Fields("lngAEPensionType").Value) Then
                        objPensionFund.AEPensionType = -1
                    Else
                        objPensionFund.AEPensionType = .Fields("lngAEPensionType").Value
                    End If
                    If IsDBNull(.Fields("blnSelfCertified").Value) Then
                        objPensionFund.SelfCertified = False
                    Else
                        objPensionFund.SelfCertified = .Fields("blnSelfCertified").Value
                    End If
                    If IsDBNull(.Fields("blnSalaryExchange").Value) Then
                        objPensionFund.SalaryExchange = False
                    Else
                        objPensionFund.SalaryExchange = .Fields("blnSalaryExchange").Value
                    End If
                    If IsDBNull(.Fields("dblErNICReinvestment").Value) Then
                        objPensionFund.ErNICReinvestment = 0.0#
                    Else
                        objPensionFund.ErNICReinvestment = .Fields("dblErNICReinvestment").Value
                    End If
                    If IsDBNull(.Fields("strNOWPayCode").Value) Then
                        objPensionFund.NOWPayCode = ""
                    Else
                        objPensionFund.NOWPayCode = .Fields("strNOWPayCode").Value
                    End If
                    If IsDBNull(.Fields("strNOWERCode").Value) Then
                        objPensionFund.NOWERCode = ""
                    Else
                        objPensionFund.NOWERCode = .Fields("strNOWERCode").Value
                    End If
                    If IsDBNull(.Fields("strNOWSchemeCode").Value) Then
                        objPensionFund.NOWSchemeCode = ""
                    Else
                        objPensionFund.NOWSchemeCode = .Fields("strNOWSchemeCode").Value
                    End If
                    If IsDBNull(.Fields("blnPapdisFormat").Value) Then
                        objPensionFund.PapdisFormat = False
                    Else
                        objPensionFund.PapdisFormat = .Fields("blnPapdisFormat").Value
                    End If
                    ' Group and payment source keys follow the same -1 rule as the other foreign
                    ' keys.
                    If IsDBNull(.Fields("lngFKAEGroup").Value) Then
                        objPensionFund.FKAEGroup = -1
                    Else
                        objPensionFund.FKAEGroup = .Fields("lngFKAEGroup").Value
                    End If
                    If IsDBNull(.Fields("lngFKPaymentSource").Value) Then
                        objPensionFund.FKPaymentSource = -1
                    Else
                        objPensionFund.FKPaymentSource = .Fields("lngFKPaymentSource").Value
                    End If
                    If IsDBNull(.Fields("blnUseQEDefinitionForPensionablePay").Value) Then
                        objPensionFund.UseQEDefinitionForPensionablePay = False
                    Else
                        objPensionFund.UseQEDefinitionForPensionablePay = .Fields("blnUseQEDefinitionForPensionablePay").Value
                    End If
                    If IsDBNull(.Fields("lngWPKPensionFund").Value) Then
                        objPensionFund.WPKPensionFund = -1
                    Else
                        objPensionFund.WPKPensionFund = .Fields("lngWPKPensionFund").Value
                    End If

                    ' The lngenm columns feed properties named with the enm part kept, and NULL
                    ' becomes -1 as for other whole-number columns.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objPensionFund.enmPortalRowStatus = -1
                    Else
                        objPensionFund.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    ' A submission date is only a real date when it differs from the 1 January
                    ' 1800 placeholder.
                    If IsDBNull(.Fields("dtmSchemeSetupSubmissionSent").Value) Then
                        objPensionFund.SchemeSetupSubmissionSent = #1/1/1800#
                    Else
                        objPensionFund.SchemeSetupSubmissionSent = .Fields("dtmSchemeSetupSubmissionSent").Value
                    End If

                    ' A stored -1 and a NULL acknowledgement number load identically, as with
                    ' every other -1 column.
                    If IsDBNull(.Fields("lngAcknowledgementId").Value) Then
                        objPensionFund.AcknowledgementId = -1
                    Else
                        objPensionFund.AcknowledgementId = .Fields("lngAcknowledgementId").Value
                    End If

                    If IsDBNull(.Fields("blnPensionSyncScopeSubmitted").Value) Then
                        objPensionFund.PensionSyncScopeSubmitted = False
                    Else
                        objPensionFund.PensionSyncScopeSubmitted = .Fields("blnPensionSyncScopeSubmitted").Value
                    End If

                    If IsDBNull(.Fields("blnUsePensionProviderAPI").Value) Then
                        objPensionFund.UsePensionProviderAPI = False
                    Else
                        objPensionFund.UsePensionProviderAPI = .Fields("blnUsePensionProviderAPI").Value
                    End If
                    If IsDBNull(.Fields("lngFKSchemeSetupSubmissionID").Value) Then
                        objPensionFund.FKSchemeSetupSubmissionID = -1
                    Else
                        objPensionFund.FKSchemeSetupSubmissionID = .Fields("lngFKSchemeSetupSubmissionID").Value
                    End If
                    If IsDBNull(.Fields("lngenmPensionSchemeStatus").Value) Then
                        objPensionFund.enmPensionSchemeStatus = -1
                    Else
                        objPensionFund.enmPensionSchemeStatus = .Fields("lngenmPensionSchemeStatus").Value
                    End If
                    If IsDBNull(.Fields("lngenmEmployeeReferenceTypeForComms").Value) Then
                        objPensionFund.enmEmployeeReferenceTypeForComms = -1
                    Else
                        objPensionFund.enmEmployeeReferenceTypeForComms = .Fields("lngenmEmployeeReferenceTypeForComms").Value
                    End If
                    If IsDBNull(.Fields("strPensionSchemeRegistryNumber").Value) Then
                        objPensionFund.PensionSchemeRegistryNumber = ""
                    Else
                        objPensionFund.PensionSchemeRegistryNumber = .Fields("strPensionSchemeRegistryNumber").Value
                    End If
                    ' The previous-year link is a key like the others, so a NULL value gives -1.
                    If IsDBNull(.Fields("lngFKPensionFundPreviousYear").Value) Then
                        objPensionFund.FKPensionFundPreviousYear = -1
                    Else
                        objPensionFund.FKPensionFundPreviousYear = .Fields("lngFKPensionFundPreviousYear").Value
                    End If
                    If IsDBNull(.Fields("blnReinvestAllEmployeeSavings").Value) Then
                        objPensionFund.ReinvestAllEmployeeSavings = False
                    Else
                        objPensionFund.ReinvestAllEmployeeSavings = .Fields("blnReinvestAllEmployeeSavings").Value
                    End If

                    If IsDBNull(.Fields("strID").Value) Then
                        objPensionFund.ID = ""
                    Else
                        objPensionFund.ID = .Fields("strID").Value
                    End If

                    ' Must stay the last statement of the loop body; without it EOF never becomes
                    ' True and the loop does not end.
                    .MoveNext()
                Loop
                ' Clears the loop variable after the last row; objPensionFunds is not affected.
                objPensionFund = Nothing
                ' Reached only after walking to EOF, so True means rows were present and each was
                ' passed to Add.
                CopyRstToCollForPensionFund = True
            Else
                ' The caller still receives a new empty collection through rcol below.
                CopyRstToCollForPensionFund = False
            End If
        End With


        ' Runs after both branches, so rcol is replaced even when the result is False; it is
        ' skipped only when an error is re-raised from the handler.
        rcol = objPensionFunds

        ' Releases the local references; rcol keeps its own reference to the collection.
        objPensionFund = Nothing
        objPensionFunds = Nothing

        ' Stops normal flow from falling into the error handler below.
        Exit Function

' Entered on any runtime error raised after On Error GoTo at the top of the method.
CatchAllError:
        Dim myError As ErrObject
        myError = Err

        ' Error number 3265 is ignored: Resume Next continues with the statement after the one
        ' that failed, so the remaining columns and rows keep loading, and the affected property
        ' is not set from that column.
        If Err.Number = 3265 Then

            Resume Next

        End If

        ' The source is compared with the application title ignoring case, so only errors whose
        ' source matches the title are relabelled with this method's name; errors from ADO or
        ' other components keep their own source.
        If UCase(myError.Source) = UCase(My.Application.Info.Title) Then
            myError.Source = "clsQTACBL.CopyRstToCollForPensionFund"
        End If
        ' Re-raises with the original number and description, so the caller sees the same error,
        ' tagged with this method's name when relabelled; rcol is not assigned on this path.
        myError.Raise(Err.Number, myError.Source, Err.Description)
        myError = Nothing
    End Function

End Class
