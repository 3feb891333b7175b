Option Strict Off
Option Explicit On

''' <summary>
''' The tax periods of the calculation years chosen on the MDI tool bar: the tax weeks with their
''' dates and pay days, then the tax months.
''' </summary>
Partial Friend Class frmTaxPeriods
    Inherits System.Windows.Forms.Form

    ''' <summary>The first year of the tax year.</summary>
    Public Property CalculationStartYear As String
    ''' <summary>The second year of the tax year.</summary>
    Public Property CalculationEndYear As String

    Private Sub frmTaxPeriods_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtmStart As Date
        Dim dtmEnd As Date
        Dim dtmPayDate As Date
        Dim i As Integer

        On Error GoTo ErrHandler
        txtTaxYear.Text = CalculationStartYear & "-" & CalculationEndYear
        lvwPeriods.Columns.Add("Period", 110)
        lvwPeriods.Columns.Add("Start", 110)
        lvwPeriods.Columns.Add("End", 110)
        lvwPeriods.Columns.Add("Pay day", 110)
        ' The week dates come from the company update's own calculation.
        Using objCompanyUpdate As New frmCompanyUpdate
            For i = 1 To 53
                objCompanyUpdate.CalcDatesForWeek(CInt(CalculationStartYear), i, dtmStart, dtmEnd, dtmPayDate)
                If dtmEnd > DateSerial(CInt(CalculationEndYear), 4, 5) Then dtmEnd = DateSerial(CInt(CalculationEndYear), 4, 5)
                lvwPeriods.Items.Add(New ListViewItem(New String() {"Week " & i, FormatString(dtmStart, "dd/MM/yyyy"), FormatString(dtmEnd, "dd/MM/yyyy"), FormatString(dtmPayDate, "dd/MM/yyyy")}))
            Next i
        End Using
        For i = 1 To 12
            dtmStart = DateSerial(CInt(CalculationStartYear), 3 + i, 6)
            lvwPeriods.Items.Add(New ListViewItem(New String() {"Month " & i, FormatString(dtmStart, "dd/MM/yyyy"), FormatString(dtmStart.AddMonths(1).AddDays(-1), "dd/MM/yyyy"), ""}))
        Next i
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxPeriods.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
