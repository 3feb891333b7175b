Option Strict Off
Option Explicit On

Friend Class frmEmployeeDelete
    Inherits System.Windows.Forms.Form

    '===============================================================================================
    '   MODULE NAME:    frmEmployeeDelete
    '
    '   DESCRIPTION:    Form module allowing deletion of employees
    '===============================================================================================

    ' Module constants

    Private Const mstr_MODULE_NAME As String = "frmEmployeeDelete"
    Private Const mstr_DELETE_CANCEL_MESSAGE As String = "Employee deletion cancelled  by user request"

    ''' <summary>
    ''' Deletion happens only when the box holds CONFIRM in any letter case, so "confirm" also
    ''' works; any other text, including an empty box, shows the cancel message and closes the form.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim udtTemp As New VALRAVAN.clsTempSync
        Dim objTempSyncService As New CyteFen.Concrete.TempSyncService
        Dim blnReturn As Boolean
        '===============================================================================================
        '   Sub:            cmdOK_Click
        '
        '   Description:    Respond to click event raised by the 'OK' button
        '                   Delete the employee if the confirm text box contains 'CONFIRM'
        '                   Insert an audit record
        '                   Close the form and tidy up
        '
        '   Parameters:     eventSender As System.Object - Object which raised the event
        '                   eventArgs As System.EventArgs - Arguments associated with the event
        '
        '   Returns:        (Nothing)
        '===============================================================================================

        Const THIS_PROC_NAME As String = "cmdOK_Click"
        Dim strAuditText As String

        ' Any run-time error jumps to ErrorHandler, which shows the error but skips Me.Close, so
        ' the dialog stays open after a failure.
        On Error GoTo ErrorHandler

        ' Valid response to 'CONFIRM' - go ahead ...
        If UCase(txtConfirm.Text) = "CONFIRM" Then

            ' Call the core code

            blnReturn = gobjCYRITO.TorteTecDeleteEntity("Employee", gobjGlobalData.CurrentEmployee)

            ' If that worked out ok and delete from portal was requested and permitted 
            If blnReturn And cbDeleteFromPortal.Checked Then


                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2 Or gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then

                End If


                'Insert a record into the staging table to allow the portal sync to deal with the deletion'
                If objTempSyncService.DeletePortalRecords("tblEmployee",
                                                            gobjGlobalData.CurrentEmployee.PKEmployee,
                                                            gobjGlobalData.CurrentEmployee.WPKEmployee,
                                                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus,
                                                            gobjGlobalData.CurrentCompany.WPKCompany,
                                                            gobjGlobalData.CurrentUser.PKUser,
                                                            gobjGlobalData.CustomerId,
                                                            gobjGlobalData.CurrentEmployee.ID) = False Then


                    ' The core delete has already succeeded by this point, so a failed staging
                    ' insert only shows a warning; the count decrement and audit entry still happen.
                    Call DisplayWarningMessage("Employee deleted, but the portal deletion could not be recorded")

                End If

            End If

            ' If any of this failed, warn the user.
            If blnReturn = False Then

                ' The employee count is lowered only when the core delete returned True.
                Call DisplayWarningMessage("Employee deletion failed")
            Else

                ' Decrement the employee count so that the form can be closed normally

                gobjGlobalData.EmployeeCount = gobjGlobalData.EmployeeCount - 1

                ' Insert an audit record

                strAuditText = "*** - Employee: " & gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname & " - Deleted ***"

                blnReturn = InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, strAuditText, "", "", gobjGlobalData.CurrentUser.UserName, False)

            End If
        Else

            ' Must have said NO this time ... display Cancel Message

            Call DisplayInformationMessage(mstr_DELETE_CANCEL_MESSAGE)

        End If

        ' Shut the form
        Me.Close()

        Exit Sub

ErrorHandler:

        With Err()
            ' Only errors raised with the source "GALNETEC" (in any letter case) are relabelled
            ' with this form and procedure name; errors from other sources keep their own source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If

            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        '===============================================================================================
        '   Sub:            cmdCancel_Click
        '
        '   Description:    Respond to click event raised by the 'Cancel' button
        '                   Close the form and tidy up
        '
        '   Parameters:     eventSender As System.Object - Object which raised the event
        '                   eventArgs As System.EventArgs - Arguments associated with the event
        '
        '   Returns:        (Nothing)
        '===============================================================================================

        Const THIS_PROC_NAME As String = "cmdCancel_Click"

        On Error GoTo ErrorHandler

        ' Show the cancel message

        Call DisplayInformationMessage(mstr_DELETE_CANCEL_MESSAGE)

        ' Shut the form
        Me.Close()

        Exit Sub

ErrorHandler:

        With Err()
            ' Errors raised with the source "GALNETEC" (in any letter case) are relabelled with
            ' this form and procedure name; other sources are kept.
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & THIS_PROC_NAME
            End If

            DisplayErrorMessage(Err)
        End With

    End Sub


    Private Sub frmEmployeeDelete_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '===============================================================================================
        '   Sub:            frmEmployeeDelete_KeyDown
        '
        '   Description:    Respond to key press
        '                   Display help if F1 key is pressed
        '
        '   Parameters:     sender as Object            - Object which generated the event
        '                   e As KeyEventArgs           - event parameters
        '===============================================================================================

        ' F1 should display the 'win' help file ... not the portal
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then

            ' KeyPreview is set on the form, so F1 reaches this handler even while the text box
            ' has focus.
            Call ShowHelp(Me)

        End If

    End Sub

#Region " ----- Event procedures -----------------------------------------------------------------------"

    Private Sub frmEmployeeDelete_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Delete From portal control to display'

        If Not IsDeleteFromPortalPermittedForThisEmployee() Then

            ' The check box is never set to checked in the designer, so hiding it here means
            ' cmdOK_Click never writes the portal staging record for this employee.
            Me.cbDeleteFromPortal.Visible = False

        End If


    End Sub



#End Region

#Region " ----- Private procedures ---------------------------------------------------------------------"


    ' Delete From portal control to display'
    Private Function IsDeleteFromPortalPermittedForThisEmployee() As Boolean

        ' Both conditions must hold: the company must push data to the portal, and the employee
        ' must already have a portal key.
        If Not IsCompanyConfiguredToSyncWithPortal() Then


            ' IF Back office is not configured to push the portal - then return false as we dont need it'
            Return False

        End If


        If Not IsEmployeeSyncedWithPortal() Then


            ' IF THE EMPLOYEE IS NOT SYNCED WITH PORTAL THEN RETURN FALSE'
            Return False

        End If

        Return True

    End Function

    Private Function IsCompanyConfiguredToSyncWithPortal() As Boolean

        ' Any synchronisation mode other than enmPush_Data counts as not configured.
        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = GalneRen.Portal.Enums.PortalSynchronisation.SyncWithPortal Then

            Return True

        End If


        Return False


    End Function


    Private Function IsEmployeeSyncedWithPortal() As Boolean


        ' A positive portal key means the employee already exists on the portal; a zero or
        ' negative key is treated as never synced.
        If gobjGlobalData.CurrentEmployee.WPKEmployee > 0 Then

            Return True

        End If

        Return False

    End Function

#End Region

End Class
