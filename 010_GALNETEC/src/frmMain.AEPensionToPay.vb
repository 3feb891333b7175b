' Links an employee's auto-enrolment pension to the current pay run. AddAEPensionToPayPension
' finds the company's default auto-enrolment fund, gives the employee's auto-enrolment fund a
' scheme type, saves that fund and the employee, and adds a pay-period copy to
' mcolPayPensionFunds. It reads mcolEmployeePensionFunds, the current company and the current
' employee, so these must be loaded before the call.
Imports System.Windows
Imports CYRITO
Imports GalneRen
Imports GALNETEC.modDeclarations
Imports VALRAVAN
Imports TelreNia

Imports GovGateway.Controls
Imports ADODB

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Methods"

    ''' <summary>
    ''' The chosen default fund comes back through robjPensionFundQE. rblnAEPensionfound and
    ''' rblnNetPayAgreementPen3 are only ever set to True here, never cleared, so the caller must
    ''' initialise them.
    ''' </summary>
    Private Function AddAEPensionToPayPension(ByRef robjPensionFundQE As CYRITO.clsPensionFund, ByRef rblnAEPensionfound As Boolean, ByVal vlngPKLUPensionSchemeTypeA As Long, ByVal vlngPKLUPensionSchemeTypeB As Long, ByVal vlngPKLUPensionSchemeTypeH As Long, ByRef rblnNetPayAgreementPen3 As Boolean, ByVal vdblQualifyingEarnings As Double) As Boolean
        On Error GoTo ErrorHandler

        Dim robjPayPensionFund As CYRITO.clsPayPensionFund

        Dim robjEmpPensionFund As Object
        Dim robjPensionFund As CYRITO.clsPensionFund
        Dim blnOK As Boolean
        Dim robjPensionFunds As CYRITO.clsPensionFunds

        'Fetch Pension Fund (equivalent to company pension fund).
        If mcolEmployeePensionFunds Is Nothing Then
            robjPensionFunds = New CYRITO.clsPensionFunds
            If gobjCYRITO.TorteTecSelectPensionFundsForCompany(CInt(modDeclarations.gobjGlobalData.CurrentCompany.PKCompany), robjPensionFunds) Then
                For Each robjPensionFund In robjPensionFunds.CollectionObj
                    If robjPensionFund.DefaultAEPension = True Then
                        robjPensionFundQE = robjPensionFund
                        AddAEPensionToPayPension = True
                        Exit For
                    End If
                Next
            End If
        Else
            robjPensionFunds = New CYRITO.clsPensionFunds
            If gobjCYRITO.TorteTecSelectPensionFundsForCompany(CInt(modDeclarations.gobjGlobalData.CurrentCompany.PKCompany), robjPensionFunds) Then
                For Each robjPensionFund In robjPensionFunds.CollectionObj
                    If robjPensionFund.DefaultAEPension = True Then
                        robjPensionFundQE = robjPensionFund
                        AddAEPensionToPayPension = True
                    End If
                Next
            End If
        End If

        ' Only the first employee fund flagged AEPension is processed, because of the Exit For
        ' below.
        If AddAEPensionToPayPension = True AndAlso Not mcolEmployeePensionFunds Is Nothing Then
            For Each robjEmpPensionFund In mcolEmployeePensionFunds.CollectionObj
                If robjEmpPensionFund.AEPension = True Then
                    rblnAEPensionfound = True
                    ' ECONSCONSelection of 2 gives type A even when a net pay arrangement exists.
                    ' Otherwise a net pay arrangement gives type B and sets the caller's flag, and
                    ' anything else gives type H.
                    If robjPensionFundQE.ECONSCONSelection = 2 Then
                        robjEmpPensionFund.FKLUPensionSchemeType = vlngPKLUPensionSchemeTypeA
                    ElseIf robjPensionFundQE.NetPayArrangement = True Then
                        rblnNetPayAgreementPen3 = True
                        robjEmpPensionFund.FKLUPensionSchemeType = vlngPKLUPensionSchemeTypeB
                    Else
                        robjEmpPensionFund.FKLUPensionSchemeType = vlngPKLUPensionSchemeTypeH
                    End If

                    ' A fund with no link yet is tied to the company default before it is saved.
                    If robjEmpPensionFund.fkPensionFund = 0 Then
                        robjEmpPensionFund.fkPensionFund = robjPensionFundQE.PKPensionFund
                    End If
                    blnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", robjEmpPensionFund)

                    gobjGlobalData.CurrentEmployee.ActiveAEPension = True

                    robjPayPensionFund = mcolPayPensionFunds.Add("")
                    CopyEmpPensionFundToPayPensionFund(robjPayPensionFund, robjEmpPensionFund)
                    ' The qualifying earnings passed in become this period's pensionable pay,
                    ' overriding any value the copy set.
                    robjPayPensionFund.EePensionablePay = vdblQualifyingEarnings

                    ' Only a portal row status of 1 changes, to 2; other statuses are left as they
                    ' are.
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                    End If

                    blnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    Exit For

                End If
            Next
        End If

        ' The result is True here whether or not a default fund was found. After an error it keeps
        ' whatever value it had when the error was raised.
        AddAEPensionToPayPension = True
        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CalculateReliefAtSource"
            DisplayErrorMessage(Err)
        End With

    End Function

#End Region

End Class
