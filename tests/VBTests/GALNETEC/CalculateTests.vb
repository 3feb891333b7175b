Imports System.Reflection
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The pay screen's calculation, with the set-up of GALNETECTests. Before the PAYE engine is
    ' given the pay, the pay record takes its pay frequency key from the database
    ' (modMain.ReturnPayFrequencyFKForDescription); with no SQL Server that read fails, and the
    ' error passes up to the caller's handler, which shows it and leaves the pay uncalculated.
    Partial Public Class GALNETECTests

        ' Makes the pay screen as frmMDI shows it: its load makes the pay objects, then stops at the
        ' read of the companies the user may view.
        Private Function ShowPayScreen() As frmMain
            Dim objMain As frmMain = Nothing

            RunAnswering(Sub()
                             objMain = New frmMain
                             objMain.Show()
                         End Sub)
            mcolMessages.Clear()
            Return objMain
        End Function

        <Fact>
        Public Sub Calculate_ReadsThePayFrequencyBeforeTheEngine_AndReportsTheDatabasesAbsence()
            Dim objMain As frmMain = ShowPayScreen()
            Dim blnCalculated As Boolean = True

            ' Called as the multi-period and bureau runs call it.
            objMain.txtBasicPay.Text = "2000.00"
            objMain.txtTaxCode.Text = "1185L"
            RunAnswering(Sub() blnCalculated = objMain.Calculate())

            Assert.False(blnCalculated)
            Assert.False(objMain.Calculated)
            Assert.Equal(1, mcolMessages.Count)
            Assert.StartsWith("Error 3709 in ", mcolMessages(0))
        End Sub

        <Fact>
        Public Sub CalculateButton_RefusesAnExpiredLicence_AndWeeklyPayAtALaterWeekThanItsTaxWeek_ButNotMonthlyPay()
            Dim objMain As frmMain = ShowPayScreen()
            Dim objMDI As frmMDI = DirectCast(objMain.MdiParent, frmMDI)
            Dim PressCalculate As Action = Sub() RunAnswering(Sub() GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objMain.cmdCalculate, {EventArgs.Empty}))

            objMain.txtPayAtWM.Text = "10"
            objMain.txtTaxAtWM.Text = "9"
            objMDI.cboPayFrequency.Text = "Weekly"
            PressCalculate()
            Assert.Equal({"The Tax week must be greater than or equal to the pay week"}, mcolMessages)

            ' Monthly pay is not held to the tax week, and goes on to fill the pay from the screen.
            mcolMessages.Clear()
            objMDI.cboPayFrequency.Text = "Monthly"
            PressCalculate()
            Assert.Equal(1, mcolMessages.Count)
            Assert.StartsWith("Error 3709 in ", mcolMessages(0))

            ' An expired licence stops the pay before anything is read.
            mcolMessages.Clear()
            gobjGlobalData.DemoMode = False
            gobjGlobalData.RegistrationDetails = New Global.CYRITO.clsRegistration With {.RegistrationPINGroup3 = "8010", .LicenseExpiryDate = Today.AddMonths(-2)}
            PressCalculate()
            Assert.Equal(1, mcolMessages.Count)
            Assert.StartsWith("Your licence has expired.", mcolMessages(0))
        End Sub

        <Fact>
        Public Sub TaxWeek_TakesAnyWeeklyWeek_AndTwoWeeklyWeek54_ButNotAnOddTwoWeeklyWeek()
            Dim objMain As frmMain = ShowPayScreen()
            Dim colRefused As New List(Of String)
            Dim LeaveTaxWeek As Action(Of qgPayFrequencyEnum, String) =
                Sub(venmPayFrequency, vstrTaxWeek)
                    ' The pay frequency box sets the global as the user picks a frequency.
                    gobjGlobalData.PayFrequency = venmPayFrequency
                    objMain.txtTaxAtWM.Text = vstrTaxWeek
                    Dim objLeaving As New System.ComponentModel.CancelEventArgs
                    RunAnswering(Sub() GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objMain.txtTaxAtWM, {objLeaving}))
                    If objLeaving.Cancel Then colRefused.Add(vstrTaxWeek)
                End Sub

            LeaveTaxWeek(qgPayFrequencyEnum.qgPayFrequencyWeekly, "5")
            LeaveTaxWeek(qgPayFrequencyEnum.qgPayFrequency2Weekly, "54")
            LeaveTaxWeek(qgPayFrequencyEnum.qgPayFrequency2Weekly, "53")
            Assert.Equal({"53"}, colRefused)
            Assert.Equal({"The Tax week must be between 2 and 54 in 2 week increments"}, mcolMessages)
        End Sub

    End Class

End Namespace
