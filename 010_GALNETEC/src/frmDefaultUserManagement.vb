Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard.dstDefaultUserManagement

''' <summary>
''' The default settings of new users: the permissions that user management gives a user it
''' creates, kept in DefaultUserManagement through VALRAVAN's clsDefaultUserManagement. Each check
''' box chkX shows the column blnX.
''' </summary>
Partial Friend Class frmDefaultUserManagement
    Inherits System.Windows.Forms.Form

    Private mobjDefaultUserManagement As New VALRAVAN.clsDefaultUserManagement
    Private mdrDefaultUserManagement As tblDefaultUserManagementRow

    Private Sub frmDefaultUserManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctlControl As Control

        On Error GoTo ErrHandler
        mdrDefaultUserManagement = ReturnDefaultUserManagement(mobjDefaultUserManagement)
        For Each ctlControl In Me.Controls
            If TypeOf ctlControl Is CheckBox Then CType(ctlControl, CheckBox).Checked = mdrDefaultUserManagement("bln" & Mid(ctlControl.Name, 4))
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmDefaultUserManagement.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>The stored defaults, or a row with every permission off when none are stored yet.</summary>
    Friend Shared Function ReturnDefaultUserManagement(ByVal vobjDefaultUserManagement As VALRAVAN.clsDefaultUserManagement) As tblDefaultUserManagementRow
        Dim dtDefaultUserManagement As New tblDefaultUserManagementDataTable
        Dim drDefaultUserManagement As tblDefaultUserManagementRow

        If vobjDefaultUserManagement.GetDefaultUserManagementRows(dtDefaultUserManagement) AndAlso dtDefaultUserManagement.Count > 0 Then Return dtDefaultUserManagement(0)
        drDefaultUserManagement = dtDefaultUserManagement.NewtblDefaultUserManagementRow()
        drDefaultUserManagement.lngPKDefaultUserManagement = 0
        vobjDefaultUserManagement.SetRowDefaults(drDefaultUserManagement)
        Return drDefaultUserManagement
    End Function

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim ctlControl As Control
        Dim intPKDefaultUserManagement As Integer

        On Error GoTo ErrHandler
        For Each ctlControl In Me.Controls
            If TypeOf ctlControl Is CheckBox Then mdrDefaultUserManagement("bln" & Mid(ctlControl.Name, 4)) = CType(ctlControl, CheckBox).Checked
        Next
        If mobjDefaultUserManagement.SaveRow(mdrDefaultUserManagement, intPKDefaultUserManagement, colMessages) Then
            If intPKDefaultUserManagement > 0 Then mdrDefaultUserManagement.lngPKDefaultUserManagement = intPKDefaultUserManagement
            Me.Close()
        ElseIf colMessages.Count > 0 Then
            DisplayWarningMessage(colMessages(0).MessageDescription)
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmDefaultUserManagement.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
