Imports VALRAVAN

''' <summary>
''' What the screens that run a job for a pay period share: the pay frequency and period lists, and
''' the list of the messages the job gave.
''' </summary>
Module modJobScreens

    ''' <summary>The pay frequencies, the first selected.</summary>
    Public Sub PopulatePayFrequencies(ByVal cboPayFrequency As ComboBox)
        Dim objComboBox As New VALDEVEL.clsComboBox

        objComboBox.cboControl = cboPayFrequency
        objComboBox.PopulateLUPayFrequencys(objComboBox)
        cboPayFrequency.SelectedIndex = 0
    End Sub

    ''' <summary>The pay periods of the selected pay frequency, the first selected; returns that frequency.</summary>
    Public Function PopulatePayPeriodsOfFrequency(ByVal cboPayFrequency As ComboBox, ByVal cboPayPeriod As ComboBox) As GalneRen.Payroll.Enums.PayFrequency
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim objComboBox As New VALDEVEL.clsComboBox

        Call New GalneRen.Payroll.clsPayFrequency().GetPayFrequencyEnumFromDescription(cboPayFrequency.Text, True, enmPayFrequency)
        objComboBox.cboControl = cboPayPeriod
        objComboBox.PopulatePayPeriodsInPayFrequencyIncrements(objComboBox, enmPayFrequency, Nothing)
        If cboPayPeriod.Items.Count > 0 Then cboPayPeriod.SelectedIndex = 0
        Return enmPayFrequency
    End Function

    ''' <summary>Adds each message to the list, after the subject it concerns when one is given.</summary>
    Public Sub ListBLLMessages(ByVal strSubject As String, ByVal lsBLLMessage As List(Of clsBLLMessage), ByVal lstResults As ListBox)
        For Each objBLLMessage As clsBLLMessage In lsBLLMessage
            lstResults.Items.Add(If(strSubject = "", "", strSubject & ": ") & If(objBLLMessage.MessageTitle = "", "", objBLLMessage.MessageTitle & " - ") & objBLLMessage.MessageDescription)
        Next
    End Sub

End Module
