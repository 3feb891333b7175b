Public Class frmDuplicateEmployeePayrollID
    Private Const mstr_MODULE_NAME As String = "frmDuplicateEmployeePayrollID"

    ''' <summary>
    ''' The default choice is radPayrollIDChanged, so PayrollIdSame is False unless the user picks
    ''' the same ID.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        On Error GoTo ErrLabel

        If radPayrollIDSame.Checked Then
            gobjGlobalData.PayrollIdSame = True
        Else
            gobjGlobalData.PayrollIdSame = False
        End If

        ' The answer is passed back only through gobjGlobalData.PayrollIdSame. The dialog ends by
        ' its result: under Mono a hidden modal dialog leaves the main window disabled.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

CleanUp:
        Exit Sub

ErrLabel:
        On Error GoTo 0
        With Err
            If UCase(.Source) = UCase("GALNETEC") Then
                .Source = "frmDuplicateEmployeePayrollID.cmdOK_Click"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo CleanUp

    End Sub

    Private Sub frmDuplicateEmployeePayrollID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisplayFormIcon(Me)
    End Sub
End Class
