Option Strict Off
Option Explicit On

''' <summary>
''' RTI submissions for several companies: the companies chosen of a section that the user may see
''' each send the Full Payment Submission of the pay frequency and period (through modRTI.SubmitFPS,
''' as Submit RTI FPS does for one), or log the Employer Payment Summary of the tax month to be sent;
''' each company's outcome is listed. The current company is restored afterwards.
''' </summary>
Partial Friend Class frmGlobalRTI
    Inherits System.Windows.Forms.Form

    ''' <summary>True to offer all sections.</summary>
    Public Property AddAllSection As Boolean
    ''' <summary>The selection made in My Activities, or Nothing.</summary>
    Public Property SelectionActivity As GalneRen.Payroll.clsSelectionActivity
    ''' <summary>The title of the screen.</summary>
    Public Property FormCaption As String
    ''' <summary>The submission made for each company: the FPS or the EPS.</summary>
    Public Property GlobalRTIOption As modEnums.qgGlobalRTIOptions

    Private Sub frmGlobalRTI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not String.IsNullOrEmpty(FormCaption) Then Me.Text = FormCaption
        Try
            Call PopulateNESTGlobalCriteria(cboSection, lstCompanies, cboPayFrequency)
            If GlobalRTIOption = modEnums.qgGlobalRTIOptions.EPS Then
                cboPayFrequency.Text = "Monthly"
                cboPayFrequency.Enabled = False
            ElseIf SelectionActivity IsNot Nothing Then
                cboPayFrequency.Text = SelectionActivity.strPayFrequency
                cboPayPeriod.Text = CStr(SelectionActivity.intStartPayPeriod)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cboSection_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSection.SelectionChangeCommitted
        Call PopulateNESTCompanies(cboSection, lstCompanies)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        Call PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim lngFKLUPayFrequency As Integer
        Dim objCurrentCompany As CYRITO.clsCompany = gobjGlobalData.CurrentCompany
        Dim blnAccepted As Boolean
        Dim vntPKRTILog As Object = Nothing

        If Not (SelectLUPayFrequencyRecords(colLUPayFrequencys) AndAlso IdentifyLUPayFrequencyRecord(cboPayFrequency.Text, colLUPayFrequencys, lngFKLUPayFrequency)) Then
            DisplayValidationMessage("Please choose a pay frequency.")
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            For Each drvCompany As DataRowView In lstCompanies.SelectedItems
                Dim colCompanys As New CYRITO.clsCompanys

                If gobjCYRITO.TorteTecSelectEntity("Company", CInt(drvCompany("lngPKCompany")), colCompanys) AndAlso colCompanys.Count > 0 Then
                    gobjGlobalData.CurrentCompany = colCompanys.Item(1)
                    If GlobalRTIOption = modEnums.qgGlobalRTIOptions.EPS Then
                        If SubmitRTIDocument(qgRTISubmissionTypeEnum.EmployerPaySummeryWithBithDate, gobjGlobalData.CurrentCompany, lngFKLUPayFrequency, CInt(cboPayPeriod.Text),
                                             CInt(cboPayPeriod.Text), False, False, New CYRITO.clsEmployees, vntPKRTILog, False, False, gobjGlobalData.FBITest) Then
                            lstResults.Items.Add(drvCompany("strCompanyName") & ": the EPS of month " & cboPayPeriod.Text & " has been created and is waiting to be sent.")
                        End If
                    Else
                        lstResults.Items.Add(drvCompany("strCompanyName") & ": " & SubmitFPS(lngFKLUPayFrequency, cboPayFrequency.Text, CInt(cboPayPeriod.Text), -1, blnAccepted))
                    End If
                End If
            Next
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            gobjGlobalData.CurrentCompany = objCurrentCompany
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
