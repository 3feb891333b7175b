Option Strict Off
Option Explicit On

Imports VALRAVAN

''' <summary>
''' Retrieve All of the NEST Submissions menu, also offered before a pay run when NEST's details
''' have not been retrieved since the last pay period: for the current company, through its NEST
''' login, the retrievals that the menu offers one by one (current set-up details, opt-outs and
''' ceased contributions, each recorded as a NEST transaction), then the responses still pending.
''' </summary>
Partial Friend Class frmRetrieveSubmissions
    Inherits System.Windows.Forms.Form

    Private Sub cmdRetrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieve.Click
        Dim intPKCompany As Integer = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        Dim dtmNoLimit As Date = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        Dim strUsernamePassword As String = ""
        Dim lsBLLMessage As New List(Of clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            If GetNESTUsernamePassword(intPKCompany, strUsernamePassword) Then
                Call New TelvaLia.NEST.NestRetrieveCurrentSetupDetails.clsNestRetrieveCurrentSetupDetails().RetrieveCurrentSetupDetails(strUsernamePassword,
                    New TelvaLia.NEST.clsNestDAL().SelectEmployerReference(intPKCompany), intPKCompany, True, False, lsBLLMessage)
                Call New TelvaLia.NEST.NESTRetrieveOptOuts.clsRetrieveOptOuts().RetrieveOptOuts(strUsernamePassword, dtmNoLimit, dtmNoLimit, intPKCompany, True, False, lsBLLMessage)
                Call New TelvaLia.NEST.NESTRetrieveMemberNotifiedStoppedContributions.NESTRetrieveMemberNotifiedStoppedContributions().RetrieveStoppedContributions(strUsernamePassword,
                    dtmNoLimit, dtmNoLimit, intPKCompany, True, False, lsBLLMessage)
            Else
                lsBLLMessage.Add(New clsBLLMessage("NEST", "NEST", "The company has no NEST login.", clsEnum.enmMessageType.Warning))
            End If
            Call RetrieveNESTResponses(intPKCompany, lstResults)
            Call ListBLLMessages(gobjGlobalData.CurrentCompany.CompanyName, lsBLLMessage, lstResults)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
