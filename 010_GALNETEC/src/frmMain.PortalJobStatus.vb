' Opens the synchronise or recall dialog that matches the current company's pending portal job,
' and reloads that job. Both routines share the mdtPortalJob field: the refresh routine fills it
' for the current company, and the dialog routine reads only its first row. The dialog is chosen
' by comparing the linked transaction's strURI with enum member names.
Option Strict On
Option Explicit On

Imports GALNETEC.Global.CrystalReports
Imports System.Windows.Forms
Imports VALRAVAN
Imports IXVENOR
Imports IXVENOR.Datasets
Imports IXVENOR.Datasets.Standard
Imports System.Data.SqlClient
Imports GALNETEC.modPortal
Imports GalneRen.Portal.Enums
Imports GALNETEC.modCISUpload
Imports GALNETEC.Global.modDeclarations
Imports GALNETEC.Global.RegistryFunctions

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub ShowRelevantFormToCheckPortalJobStatus()
        ' Stops before mdtPortalJob(0) is read when no job table was loaded or it holds no rows.
        If mdtPortalJob Is Nothing OrElse Not mdtPortalJob.Any Then
            MessageBox.Show("Cannot find Job", "Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim lclsPortalTransaction As New clsPortalTransaction
        Dim ldtTransaction As New dstPortalTransaction.tblPortalTransactionDataTable
        Dim lfrmForm As Form = Nothing

        ' Only the first job's foreign key is looked up, and a False result ends the routine with
        ' an error message.
        If Not lclsPortalTransaction.GetPortalTransactionRow(mdtPortalJob(0).lngFKPortalTransaction, ldtTransaction) Then
            MessageBox.Show("Cannot find pending transaction", "Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' strURI must equal an enum member name exactly; any other value matches no case, so no
        ' dialog opens and lfrmForm stays Nothing.
        Select Case ldtTransaction(0).strURI
            Case PortalTransactionType.CompanyP45s.ToString()
                lfrmForm = New frmSynchroniseCompanyP45s
                lfrmForm.ShowDialog()
            Case PortalTransactionType.CompanyP60s.ToString()
                lfrmForm = New frmSynchroniseCompanyP60s
                lfrmForm.ShowDialog()
            Case PortalTransactionType.CompanyPayslips.ToString()
                lfrmForm = New frmSynchroniseCompanyPayslips
                lfrmForm.ShowDialog()
            Case PortalTransactionType.CompanySync.ToString()
                lfrmForm = New frmSynchroniseCompany
                lfrmForm.ShowDialog()
            Case PortalTransactionType.RecallCompanyP45s.ToString()
                lfrmForm = New frmRecallCompanyP45s
                lfrmForm.ShowDialog()
            Case PortalTransactionType.RecallCompanyP60s.ToString()
                lfrmForm = New frmRecallCompanyP60s
                lfrmForm.ShowDialog()
            Case PortalTransactionType.RecallCompanyPayslips.ToString()
                lfrmForm = New frmRecallCompanyPayslips
                lfrmForm.ShowDialog()
            ' A deactivation opens the same dialog as a company sync.
            Case PortalTransactionType.DeactivateCompany.ToString()
                lfrmForm = New frmSynchroniseCompany
                lfrmForm.ShowDialog()
        End Select
        ' Each dialog is modal, so disposal runs only after it closes.
        If lfrmForm IsNot Nothing Then lfrmForm.Dispose()
    End Sub
    Private Enum qgFormStateEnum
        qgFormStateDefault
        qgFormStateModification
    End Enum

    Private Enum qgImagePayStatus
        qgPayImageStatusUnprocessed
        qgPayImageStatusOpenandNotPaid
        qgPayImageStatusOpenandPaid
        qgPayImageStatusClosed
    End Enum

    ''' <summary>
    ''' qgPayPeriodTo shares the value 0 with qgPayPeriodFirst, qgPayPeriodAdd and qgPayPeriodNew
    ''' share 1 with qgPayPeriodnext, and qgPayPeriodCurrent is 2.
    ''' </summary>
    Public Enum qgPayPeriodEnum
        qgPayPeriodFirst
        qgPayPeriodnext
        qgPayPeriodCurrent
        qgPayPeriodTo = qgPayPeriodFirst
        qgPayPeriodAdd = qgPayPeriodnext
        qgPayPeriodNew = qgPayPeriodnext
    End Enum

    Public Sub RefreshPortalJobStatusWarning()
        ' The job table is replaced before the warning is set up, and CInt throws if the company
        ' key is too large for Integer.
        mdtPortalJob = GetPendingPortalJob(CInt(gobjGlobalData.CurrentCompany.PKCompany))
        InitialisePortalJobWarningForCurrentCompany()
    End Sub
End Class
