Option Strict Off
Option Explicit On

''' <summary>
''' The report selection; the journal export uses it to find the current pay period of a pay
''' frequency (SetPayPeriod).
''' </summary>
Partial Friend Class frmSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns in rlngPayPeriod the current tax period, at the program's date, of pay frequency
    ''' vstrPayFrequency: the tax month for monthly and longer frequencies, the tax week otherwise.
    ''' </summary>
    Public Sub SetPayPeriod(ByVal vstrPayFrequency As String, ByRef rlngPayPeriod As Long, ByVal vlngFKLUPayFrequency As Long)
        Dim dtmDate As Date = gobjGlobalData.TALMEVIKSystemDate
        Dim dtmYearStart As Date

        If dtmDate = Date.MinValue Then dtmDate = Today
        Select Case UCase(vstrPayFrequency)
            Case "WEEKLY", "2-WEEKLY", "4-WEEKLY"
                dtmYearStart = New Date(dtmDate.Year, 4, 6)
                If dtmDate < dtmYearStart Then dtmYearStart = dtmYearStart.AddYears(-1)
                rlngPayPeriod = CLng(Fix(DateDiff(DateInterval.Day, dtmYearStart, dtmDate) / 7)) + 1
            Case Else
                rlngPayPeriod = ReturnTaxMonthNoFromDate(dtmDate)
        End Select
        lblPayPeriod.Text = vstrPayFrequency & " period " & rlngPayPeriod
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
