' Runs the pay-after-leaving action: a modal final payment dialog asks which kind of final payment
' to make, and when either kind is chosen the current pay is switched to a non-cumulative tax
' basis and marked as a final payment. Errors are passed to DisplayErrorMessage.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdPayAfterLeave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPayAfterLeave.Click
        On Error GoTo ErrHandler

        With New frmFinalPayment
            mblnFinalPayment = True
            .optFinalWagePayment.Checked = True
            .fra1.Visible = True
            .fraMessage.Visible = False
            .ShowDialog()
            ' The choices are read after the modal dialog returns but before Dispose.
            Me.BonusArrears = .BonusArrears()
            Me.FinalWage = .FinalWage
            .Dispose()
        End With
        ' Cancelled or closed, the dialog chooses neither kind, and the pay is left as it was.
        If Not (Me.FinalWage Or Me.BonusArrears) Then
            ' This undoes the flag set before the dialog was shown.
            mblnFinalPayment = False
            GoTo ExitHere
        End If

        ' An NT code is kept. Any other code becomes 0T.
        If gobjGlobalData.CurrentEmployee.CurTaxCode = "NT" Then
            txtTaxCode.Text = "NT"
            mObjPay.TaxCode = "NT"
        Else
            txtTaxCode.Text = "0T"
            mObjPay.TaxCode = "0T"
        End If
        mObjPay.CumulativeTaxBasis = False
        ' The chkW1M1 box is ticked to match the non-cumulative basis set above.
        chkW1M1.Checked = True
        mObjPay.FinalPayment = True
        ' This stops the action from being applied twice to the same pay.
        cmdPayAfterLeave.Enabled = False
        cmdMultiPeriod.Enabled = False

        lblFP.Visible = True
        GoTo ExitHere

ErrHandler:
        Dim objError As ErrObject
        objError = Err()
        ' The source is renamed only for GALNETEC errors, in any letter case.
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.tvwCompany_MouseUp"
        End If
        DisplayErrorMessage(Err())
        objError = Nothing
ExitHere:
    End Sub
    Public Sub OldDirCode()
    End Sub
End Class
