' Builds comma-separated value fragments for a single pay record (pension columns, AEO total, NI
' code blocks and holiday credits) by running per-pay queries, and also holds the report-parameter
' and PDF-path helper types plus the company-selection and results-export handlers for the form.
' Each query-based builder first stores the pay key on the shared gObjReportValues object, takes
' SQL text from GetSQL, appends a where clause from BuildWhereSQL with a numeric id, and runs it
' through gobjCYRITO. Results go back through ByRef strings that the caller joins into a line.
' BuildPensions hands each fetched row to ReturnPensionValue, which totals amounts into the column
' slot whose name matches. Exceptions are shown through gobjMessage and not rethrown, so callers
' get whatever string and return value existed when the error occurred.
Option Explicit On

Imports VALDEVEL
Imports IXVENOR
Imports IXVENOR.Datasets.Standard
Imports IXVENOR.Datasets.Extended
Imports VALRAVAN
Imports ADODB
Imports CYRITO
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports System.IO
Partial Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the settings for one report run. Each property only reads or writes its own private
    ''' field, with no checks, so unset values stay 0, False or Nothing.
    ''' </summary>
    Private Class clsProcessReportParameters
        Private mlngReportId As Integer
        Private mblnYTD As Boolean
        Private mblnExport As Boolean
        Private mlngPKCompany As Integer
        Private mlngPKEmployee As Integer
        Private mlngenmReportEngine As Integer
        Private mlngFKPayrollGroup As Integer
        Private mlngFKDivision As Integer
        Private mlngFKDepartment As Integer
        Private mlngFKLocation As Integer
        Private mstrLevel1 As String
        Private mstrLevel2 As String
        Private mstrLevel3 As String
        Private mstrDivDepLoc As String
        Private mstrPayrollGroup As String
        Private mblnRestrictToEmployeesWithinPayrollGroup As Boolean

        Public Property lngReportId As Integer
            Get
                Return mlngReportId
            End Get
            Set(ByVal value As Integer)
                mlngReportId = value
            End Set
        End Property
        Public Property blnYTD As Boolean
            Get
                Return mblnYTD
            End Get
            Set(ByVal value As Boolean)
                mblnYTD = value
            End Set
        End Property
        Public Property blnExport As Boolean
            Get
                Return mblnExport
            End Get
            Set(ByVal value As Boolean)
                mblnExport = value
            End Set
        End Property
        Public Property lngPKCompany As Integer
            Get
                Return mlngPKCompany
            End Get
            Set(ByVal value As Integer)
                mlngPKCompany = value
            End Set
        End Property
        Public Property lngPKEmployee As Integer
            Get
                Return mlngPKEmployee
            End Get
            Set(ByVal value As Integer)
                mlngPKEmployee = value
            End Set
        End Property
        Public Property lngenmReportEngine As Integer
            Get
                Return mlngenmReportEngine
            End Get
            Set(ByVal value As Integer)
                mlngenmReportEngine = value
            End Set
        End Property
        Public Property lngFKPayrollGroup As Integer
            Get
                Return mlngFKPayrollGroup
            End Get
            Set(ByVal value As Integer)
                mlngFKPayrollGroup = value
            End Set
        End Property
        Public Property strLevel1 As String
            Get
                Return mstrLevel1
            End Get
            Set(ByVal value As String)
                mstrLevel1 = value
            End Set
        End Property
        Public Property strLevel2 As String
            Get
                Return mstrLevel2
            End Get
            Set(ByVal value As String)
                mstrLevel2 = value
            End Set
        End Property
        Public Property strLevel3 As String
            Get
                Return mstrLevel3
            End Get
            Set(ByVal value As String)
                mstrLevel3 = value
            End Set
        End Property
        Public Property strDivDepLoc As String
            Get
                Return mstrDivDepLoc
            End Get
            Set(ByVal value As String)
                mstrDivDepLoc = value
            End Set
        End Property
        Public Property lngFKDivision As Integer
            Get
                Return mlngFKDivision
            End Get
            Set(ByVal value As Integer)
                mlngFKDivision = value
            End Set
        End Property
        Public Property lngFKDepartment As Integer
            Get
                Return mlngFKDepartment
            End Get
            Set(ByVal value As Integer)
                mlngFKDepartment = value
            End Set
        End Property
        Public Property lngFKLocation As Integer
            Get
                Return mlngFKLocation
            End Get
            Set(ByVal value As Integer)
                mlngFKLocation = value
            End Set
        End Property
        '13/06/2014 added to restrict reports to processing set of employees
        Public Property blnRestrictToEmployeesWithinPayrollGroup As Boolean
            Get
                Return mblnRestrictToEmployeesWithinPayrollGroup
            End Get
            Set(ByVal value As Boolean)
                mblnRestrictToEmployeesWithinPayrollGroup = value
            End Set
        End Property
        '20/12/2017 changed to use payroll group name rather than Id
        Public Property strPayrollGroup As String
            Get
                Return mstrPayrollGroup
            End Get
            Set(ByVal value As String)
                mstrPayrollGroup = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a generated PDF path with the key of the company it belongs to.
    ''' </summary>
    Public Class CompanyPDFLocation
        Public strPDFPath As String
        Public lngFKCompany As Integer
        Public Sub New(ByVal vstrPDFPath As String, ByVal vlngFKCompany As Integer)
            strPDFPath = vstrPDFPath
            lngFKCompany = vlngFKCompany
        End Sub
        ''' <summary>
        ''' Returns only the paths, in the same order as the input, keeping duplicates and dropping
        ''' the company keys. An empty input list gives an empty list.
        ''' </summary>
        Public Shared Function ConvertCollectionOfPathsToList(ByVal lsPaths As List(Of CompanyPDFLocation)) As List(Of String)
            Dim lsPdfPaths As List(Of String)
            Dim spPdf As CompanyPDFLocation


            lsPdfPaths = New List(Of String)
            For Each spPdf In lsPaths
                lsPdfPaths.Add(spPdf.strPDFPath)
            Next

            Return lsPdfPaths
        End Function
    End Class

#Region "Overrides"

    '================================================================================
    ' Description   Builds the pension values for a pay record
    ' Defined in    frmGlobalAutomatedReportsProcess.vb
    ' Modification  Date      Reason
    '               13-08-07  Created
    '================================================================================
    Public Function BuildPensions(ByRef rstrPensions As String, _
                                  ByVal vlngPKPay As Integer, _
                                  ByRef rcolPensionfunds As clsPensionFunds, _
                                  ByVal vcolPens As Collection) As Boolean

        ' Produces one amount per entry of vcolPens, in collection order, with the fund rows for
        ' this pay totalled into those slots. The text is appended to whatever rstrPensions
        ' already holds.
        Dim dblPension() As Double
        Dim lngPensionsCounter As Integer
        Dim rsData As Recordset
        Dim strSQL As String
        Dim strWhere As String
        Dim lngCount As Integer

        Try
            'Build up the string to add to the import file
            strWhere = ""
            ' The pay key reaches the query only through this shared object, so each call
            ' overwrites the value that earlier calls left there.
            gObjReportValues.FKPay = vlngPKPay
            strSQL = GetSQL("qryPayPensionSS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
            BuildWhereSQL(strWhere, "63", strSQL)
            strSQL = strSQL & strWhere

            rsData = New Recordset
            rsData.LockType = LockTypeEnum.adLockReadOnly

            ' The function returns the select's success flag. An exception thrown before this line
            ' leaves the return value at False.
            BuildPensions = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsData, LockTypeEnum.adLockReadOnly)

            If rsData.RecordCount > 0 Then
                rsData.MoveFirst()

                ' The array runs from 0 to Count, but only indexes 1 to Count are used, which
                ' matches the 1-based Collection indexes that ReturnPensionValue checks.
                ReDim dblPension(vcolPens.Count)
                'Read through the people
                Do While Not rsData.EOF
                    'Build up the string to add to the import file
                    ReturnPensionValue(vcolPens, dblPension, CDbl(rsData.Fields("dblMPEE").Value), _
                                       CDbl(rsData.Fields("dblMPER").Value), _
                                       CStr(rsData.Fields("strPensionFundName").Value), _
                                       CDbl(rsData.Fields("dblEmpAVCValue").Value))
                    rsData.MoveNext()
                Loop

                ' Example: with columns "Main EE" and "Main ER", and rows giving EE 10 and ER 5,
                ' the loop builds "10.00,5.00,". The trailing comma is then cut and a leading
                ' comma added, giving ",10.00,5.00".
                For lngPensionsCounter = 1 To vcolPens.Count
                    rstrPensions = rstrPensions & FormatString(CStr(dblPension(lngPensionsCounter)), "0.00") & ","
                Next
                If Len(rstrPensions) > 0 Then
                    rstrPensions = "," & LeftString(rstrPensions, Len(rstrPensions) - 1)
                Else
                    rstrPensions = ""
                End If
            Else
                ' With no pension rows, every column is still written as 0.00, so the line keeps
                ' the same number of fields as a pay with pensions.
                For lngPensionsCounter = 1 To vcolPens.Count
                    rstrPensions = rstrPensions & "0.00" & ","
                Next
                If Len(rstrPensions) > 0 Then
                    rstrPensions = "," & LeftString(rstrPensions, Len(rstrPensions) - 1)
                End If
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Adds one row's amounts into the slot of every column named after the fund followed by " EE",
    ''' " ER" or " AVC EE". A row whose fund matches no column adds nothing.
    ''' </summary>
    Public Function ReturnPensionValue(ByVal vcolPens As Collection, _
                                       ByRef rdblPensionValues() As Double, _
                                       ByVal vdblMPEE As Double, _
                                       ByVal vdblMPER As Double, _
                                       ByVal vstrPensionFundName As String, _
                                       ByVal vdblEmpAVCValue As Double) As Boolean

        Dim lngCount As Integer
        Dim dblPensionValue As Double

        Try
            ' Commas are removed because the output is comma-separated. Column names in vcolPens
            ' must also be free of commas, or they will never match.
            vstrPensionFundName = Replace(vstrPensionFundName, ",", "")

            'Add the EEAmount to the pension fund EE col and nothing to ER col
            'Loop through and add to the col if already there, else just add it
            For lngCount = 1 To vcolPens.Count
                ' The comparison is exact, so a difference in case or spacing between the fund
                ' name and the column name means no match.
                If vstrPensionFundName & " EE" = vcolPens.Item(lngCount) Then
                    rdblPensionValues(lngCount) = rdblPensionValues(lngCount) + vdblMPEE
                ElseIf vstrPensionFundName & " ER" = vcolPens.Item(lngCount) Then
                    rdblPensionValues(lngCount) = rdblPensionValues(lngCount) + vdblMPER
                ElseIf vstrPensionFundName & " AVC EE" = vcolPens.Item(lngCount) Then
                    'Fix for MPD 1224
                    rdblPensionValues(lngCount) = rdblPensionValues(lngCount) + vdblEmpAVCValue
                End If
            Next lngCount
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Works the same way as ReturnPensionValue, but matches the comma-stripped description against
    ''' each column name exactly and adds the full amount.
    ''' </summary>
    Public Function ReturnDeductionValue(ByVal vcolDeds As Collection, _
                                         ByRef rdblDeductionValues() As Double, _
                                         ByVal vdblAmount As Double, _
                                         ByVal vstrDescription As String) As Boolean

        Dim lngCount As Integer
        Dim dblPensionValue As Double

        Try
            vstrDescription = Replace(vstrDescription, ",", "")

            'Add the EEAmount to the Deduction col and nothing to ER col
            'Loop through and add to the col if already there, else just add it
            For lngCount = 1 To vcolDeds.Count
                If vstrDescription = vcolDeds.Item(lngCount) Then
                    rdblDeductionValues(lngCount) = rdblDeductionValues(lngCount) + vdblAmount
                End If
            Next lngCount
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

#Region "Overrides"

    Public Function BuildAEOs(ByRef rstrAEOs As String, _
                              ByVal vlngPKPay As Integer) As Boolean


        ' Totals the dblAmount column over every AEO row for the pay, using where-clause id 45.
        ' Unlike BuildPensions, it overwrites rstrAEOs instead of appending to it.
        Dim rsData As Recordset
        Dim strSQL As String
        Dim strWhere As String
        Dim lngCount As Integer
        Dim dblAEOTotal As Double

        Try
            'Build up the string to add to the import file
            strWhere = ""
            gObjReportValues.FKPay = vlngPKPay
            strSQL = GetSQL("qryPayAEOSS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
            BuildWhereSQL(strWhere, "45", strSQL)
            strSQL = strSQL & strWhere

            rsData = New Recordset
            rsData.LockType = LockTypeEnum.adLockReadOnly

            BuildAEOs = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsData, LockTypeEnum.adLockReadOnly)

            If rsData.RecordCount > 0 Then
                rsData.MoveFirst()

                'Read through the people
                Do While Not rsData.EOF
                    'Build up the string to add to the import file
                    dblAEOTotal += rsData.Fields("dblAmount").Value
                    rsData.MoveNext()
                Loop
            End If

            ' Rows of 12.5 and 7.5 give "20.00". A pay with no rows gives "0.00".
            rstrAEOs = FormatString(CStr(dblAEOTotal), "0.00")

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function


    '================================================================================
    ' Description   Builds the NI code values for a pay record
    ' Defined in    frmGlobalAutomatedReportsProcess.vb
    ' Modification  Date      Reason
    '               13-08-07  Created
    '================================================================================
    Public Function BuildNICode(ByRef rstrNICode As String, _
                                ByVal vlngPKPay As Integer, _
                                ByVal vblnSecondNiCode As Boolean) As Boolean

        ' Appends one block per NI record that has a lookup code: the code's first letter, EE and
        ' ER contributions net of rebates, and the two refunds. Earnings and gross are added after
        ' the first block only.
        Dim lngNICount As Integer
        Dim ldsNICode As clsLUNICodes
        Dim lclsPayNIs As clsPayNIs


        Try
            lclsPayNIs = New clsPayNIs

            If gobjCYRITO.TorteTecSelectPayNIs(vlngPKPay, lclsPayNIs) Then

                'Build up the string to add to the import file
                For Each lclsNI As CYRITO.clsPayNI In lclsPayNIs.CollectionObj
                    ldsNICode = New clsLUNICodes

                    ' A record whose code lookup fails is skipped completely, and it does not
                    ' count toward lngNICount.
                    If gobjCYRITO.TorteTecSelectEntity("LUNICode", lclsNI.FKLUNICode, ldsNICode) Then
                        lngNICount += 1

                        rstrNICode = rstrNICode & "," & _
                                    LeftString(ldsNICode(1).NICode, 1) & "," & _
                                    CStr(lclsNI.NIEE - lclsNI.NIEeRebate) & "," & _
                                    CStr(lclsNI.NIER - lclsNI.NIErRebate) & "," & _
                                    CStr(lclsNI.NIEeRefund) & "," & _
                                    CStr(lclsNI.NIErRefund) & ","


                        'NI bands and earnings
                        If lngNICount = 1 And lclsPayNIs.Count = 2 Then
                            rstrNICode = rstrNICode & CStr(lclsNI.NIEarnings) & "," & CStr(lclsNI.NIGrs)
                        ElseIf lngNICount = 1 Then
                            rstrNICode = rstrNICode & CStr(lclsNI.NIEarnings) & "," & CStr(lclsNI.NIGrs) & ","
                        End If
                    End If
                Next

                ' When the caller expects a second code and only one was written, five zero fields
                ' are added so the columns stay aligned.
                If lngNICount = 1 And vblnSecondNiCode Then
                    rstrNICode = rstrNICode & "0.00,0.00,0.00,0.00,0.00,"
                End If

            End If

            ' The default is used only when nothing at all was appended. If the caller passes in
            ' non-empty text, it is kept as it is.
            If Len(rstrNICode) = 0 Then
                rstrNICode = ",,0.00,0.00,0.00,0.00,0.00,0.00,0.00,0.00,0.00,0.00,0.00,"
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        ' Returns True in every case, including after an exception or when no NI records are
        ' found.
        Return True

    End Function

    '================================================================================
    ' Description   Builds the holiday values for a pay record
    ' Defined in    frmGlobalAutomatedReportsProcess.vb
    ' Modification  Date      Reason
    '               13-08-07  Created
    '================================================================================
    Public Function BuildHoliday(ByRef rstrHolidays As String, _
                                 ByVal vlngPKPay As Integer) As Boolean

        Dim rsData As Recordset
        Dim strSQL As String
        Dim strWhere As String
        Dim dblHolAccruedTotal As Double
        Dim dblHolLeaveTotal As Double
        Dim dblHolAdjTotal As Double

        Try
            ' Returns False unless the select below runs and reports success.
            BuildHoliday = False

            strWhere = ""
            gObjReportValues.FKPay = vlngPKPay
            strSQL = GetSQL("qryPayHolidaySS", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
            BuildWhereSQL(strWhere, "143", strSQL)
            strSQL = strSQL & strWhere

            rsData = New Recordset
            rsData.LockType = LockTypeEnum.adLockReadOnly
            BuildHoliday = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsData, LockTypeEnum.adLockReadOnly)

            If rsData.RecordCount > 0 Then
                rsData.MoveFirst()

                Do While Not rsData.EOF
                    'Build up the string to add to the import file
                    dblHolAccruedTotal += rsData.Fields("dblHolidayPayCreditsAccruedThisPeriod").Value
                    dblHolLeaveTotal += rsData.Fields("dblHolidayPayCreditsTaken").Value
                    dblHolAdjTotal += rsData.Fields("dblHolidayCreditsAdjustment").Value
                    rsData.MoveNext()
                Loop

            End If

            ' The order is taken, then accrued, then adjustment. The numbers use default
            ' Double-to-string conversion, not the "0.00" mask, so no rows gives "0,0,0" and a
            ' total of 7.5 gives "7.5".
            rstrHolidays = dblHolLeaveTotal & "," & dblHolAccruedTotal & "," & dblHolAdjTotal

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Empty handler with no behaviour.
    ''' </summary>
    Private Sub lblPeriodSending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPeriodSending.Click

    End Sub

    '================================================================================
    ' Description   Companies selection changed
    ' Defined in    frmGlobalAutomatedReportsProcess.vb
    ' Modification  Date      Reason
    '               19/07/10  UCHK-00031 Created
    '================================================================================
    Private Sub lstCompanies_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCompanies.SelectedIndexChanged
        ' Only the first selected item is checked. Column 0 of its row view is used as the company
        ' key to decide whether the payroll-group panel is shown.
        Dim gobjCompany As New VALRAVAN.clsCompany
        Dim growCompany As dstCompany.tblCompanyRow
        Dim gdtbCompany As New dstCompany.tblCompanyDataTable
        Dim gcboPayrollGroup As New clsComboBox
        Dim grwView As DataRowView

        gcboPayrollGroup.cboControl = cboPayrollGroup

        If lstCompanies.SelectedItems.Count > 0 Then
            grwView = CType(lstCompanies.SelectedItems(0), DataRowView)
            If gobjCompany.GetCompanyRow(CInt(grwView.Item(0)), gdtbCompany) Then
                'If the company uses payroll groups to distribute reports only allow it if one company is specified
                growCompany = CType(gdtbCompany.Rows(0), dstCompany.tblCompanyRow)
                ' If the company lookup fails or nothing is selected, the panel's visibility is
                ' left unchanged.
                If growCompany.blnUsePayrollGroupsForReportDistribution Then
                    pnlPayrollGroup.Visible = True
                Else
                    pnlPayrollGroup.Visible = False
                End If
            End If
        End If

        'Must be only one company if distributing using payroll groups
        If lstCompanies.SelectedItems.Count > 1 Then
            ' With several companies selected, the combo is locked and reset to its first entry,
            ' so no single payroll group filter is applied across companies.
            cboPayrollGroup.Enabled = False
            lblPayrollGroupWarning.Visible = True
            'Only single company requires filtering by payroll group
            If cboPayrollGroup.Items.Count > 0 Then
                cboPayrollGroup.SelectedIndex = 0
            End If
        Else
            ' This also runs when nothing is selected, which re-enables and repopulates the
            ' payroll-group list.
            lblPayrollGroupWarning.Visible = False
            cboPayrollGroup.Enabled = True
            PopulatePayrollGroups()
        End If
    End Sub

    ''' <summary>
    ''' Empty handler with no behaviour.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    '================================================================================
    ' Description   Responds to export button click for save to csv file
    ' Defined in    frmGlobalAutomatedReportsProcess.vb
    ' Modification  Date      Reason
    '               10-02-14  Corrected error with unhandled file extension
    '================================================================================
    Private Sub btnExportResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportResults.Click
        Dim gobjExport As New clsExport
        Dim gcolMessages As New List(Of clsBLLMessage)
        Dim gdtbData As New dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable
        Dim grow As dstxCompanyAutomatedReports.vwCompanyAutomatedReportsRow

        Try

            dlgSaveResults.InitialDirectory = My.Application.Info.DirectoryPath & "\Exports\"
            ' The default name adds a timestamp down to the minute, so exports made in different
            ' minutes do not overwrite each other in the Exports folder.
            dlgSaveResults.FileName = "Global Automated Reports Results_" & DateTime.Now.ToString("dd_MM_yyyy_HH-mm")
            dlgSaveResults.AddExtension = True
            dlgSaveResults.DefaultExt = "csv"
            dlgSaveResults.Filter = "Text Files (*.csv)|*.csv|All files (*.*)|*.*"
            If dlgSaveResults.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Exports only the grid's displayed columns. On failure, only the first message
                ' from gcolMessages is shown.
                If gobjExport.ExportDisplayedColumnsToCSV(Me.dgvAutomatedReports, Me.dlgSaveResults.FileName, gcolMessages) Then
                    DisplayInformationMessage("Successfully exported")
                Else
                    DisplayInformationMessage("Error Exporting: " & gcolMessages(0).MessageDescription)
                End If
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
End Class
