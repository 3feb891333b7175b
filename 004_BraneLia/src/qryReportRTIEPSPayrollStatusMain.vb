Partial Class qryReportRTIEPSPayrollStatusMain
    Partial Class qryReportRTIEPSPayrollStatusMainDataTable

    End Class

End Class
