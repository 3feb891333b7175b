' Moves pay-history and pay-holiday rows from ADO recordsets into the business collections, and
' builds the ADO input parameters used to write pay-holiday and payment-source records. The two
' copy functions walk a recordset from its first row and add one item per row to a fresh
' collection. They put fixed defaults in place of database nulls, and the collection then replaces
' the caller's reference. The two append functions add typed input parameters to a caller-supplied
' command in a fixed order, using empty strings for null text and, for new payment sources, a
' fresh GUID ID. Each function re-raises unexpected errors to its caller, renaming the error
' source to the function when it still carries the application's title or assembly name.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports GALNETECDA
Imports GalneRen


Partial Public Class clsQTACBL

	
	
	''' <summary>
	''' The copy sets every property on each item, so a null column never leaves a property unset.
	''' The caller's rcol reference is replaced, not appended to.
	''' </summary>
	Private Function CopyRstToCollForPayHistory(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayHistorys) As Boolean
		'-----------------------------------------------------------
		'copies recordset \\ rst \\ to collection \\ rcol
		'if able to do this then return \\true\\
		'else return \\false\\ - also return \\false\\ of the
		'recordset is an empty recordset
		'-----------------------------------------------------------
		On Error GoTo ErrLabel
		
		' A new collection is built on each call, so rcol ends up holding only this recordset's
		' rows and none of the caller's previous items.
		Dim rcolPayHistorys As New clsPayHistorys
		
		Dim robjPayHistory As New clsPayHistory
		
		With rst
			' Only BOF is tested. An empty recordset has BOF set and takes the False branch. A
			' non-empty one is rewound with MoveFirst, so rows the cursor had already passed are
			' copied too.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					' Each row gets its own item from the collection's Add, and the fields below
					' are set on the returned item.
					robjPayHistory = rcolPayHistorys.Add("")
					' Null key and foreign-key columns become -1, so callers can test for -1
					' rather than DBNull. Null dates become 1/1/1800, doubles become 0 and
					' booleans become False.
					If IsDbNull(.Fields("lngPKPayHistory").Value) Then
						robjPayHistory.PKPayHistory = -1
					Else
						robjPayHistory.PKPayHistory = .Fields("lngPKPayHistory").Value
					End If
					If IsDbNull(.Fields("lngFKEmployee").Value) Then
						robjPayHistory.FKEmployee = -1
					Else
						robjPayHistory.FKEmployee = .Fields("lngFKEmployee").Value
					End If
					If IsDbNull(.Fields("lngFKPayFrequency").Value) Then
						robjPayHistory.FKPayFrequency = -1
					Else
						robjPayHistory.FKPayFrequency = .Fields("lngFKPayFrequency").Value
					End If
					If IsDbNull(.Fields("dtmStartDate").Value) Then
						robjPayHistory.StartDate = #1/1/1800#
					Else
						robjPayHistory.StartDate = .Fields("dtmStartDate").Value
					End If
					If IsDbNull(.Fields("blnSalaried").Value) Then
						robjPayHistory.Salaried = False
					Else
						robjPayHistory.Salaried = .Fields("blnSalaried").Value
					End If
					If IsDbNull(.Fields("dblPayRate").Value) Then
						robjPayHistory.PayRate = 0
					Else
						robjPayHistory.PayRate = .Fields("dblPayRate").Value
					End If
					If IsDbNull(.Fields("dblStdHours").Value) Then
						robjPayHistory.StdHours = 0
					Else
						robjPayHistory.StdHours = .Fields("dblStdHours").Value
					End If
					If IsDbNull(.Fields("dblSalary").Value) Then
						robjPayHistory.Salary = 0
					Else
						robjPayHistory.Salary = .Fields("dblSalary").Value
					End If
					If IsDbNull(.Fields("lngCalculationType").Value) Then
						robjPayHistory.CalculationType = -1
					Else
						robjPayHistory.CalculationType = .Fields("lngCalculationType").Value
					End If
					' MoveNext must stay the last step of the loop body, or the loop never leaves
					' the current row.
					.MoveNext()
				Loop 
				'now clear up references
				
				robjPayHistory = Nothing
				'return true
				
				CopyRstToCollForPayHistory = True
			Else
				CopyRstToCollForPayHistory = False
			End If
		End With
		
		' This runs after both branches, so on an empty recordset the caller still gets an empty
		' collection alongside the False result.
		rcol = rcolPayHistorys
		
		'now clear up references
		robjPayHistory = Nothing
		rcolPayHistorys = Nothing
		
ExitLabel: 
		Exit Function
		
		
ErrLabel: 
		' 3265 is ADO's item-not-found error, raised when a named field is not in the recordset.
		' Resume Next skips the failing statement, so a recordset lacking a column does not stop
		' the copy of the other columns and rows.
		If Err.Number = 3265 Then
			Resume Next
		ElseIf UCase(Err.Source) = UCase(My.Application.Info.Title) Then 
			Err.Source = "clsQTACBL.CopyRstToCollForPayHistory"
		End If 
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume ExitLabel
	End Function
	
	''' <summary>
	''' Adds seventeen input parameters and executes nothing; running the command is left to the
	''' caller.
	''' </summary>
	Private Function AppendPayHolidayQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPayHoliday As clsPayHoliday) As Boolean
		'------------------------------------------------------
		'appends parameters (for CREATE \\ UPDATE on
		'PayHoliday history records) to command
		'object \\rcmdTorteTec\\ and returns \\true\\ after
		'doing this.
		'------------------------------------------------------
		On Error GoTo ErrLabel
		
		With rcmdTorteTec
			' CreateParameter takes name, ADO data type, direction, size and value. Here 3 is
			' adInteger, 7 adDate, 11 adBoolean, 5 adDouble and 200 adVarChar, and direction 1
			' means input; fixed-width types pass size 0. The append order is the order the
			' command receives values, so it must follow the parameter order its command text
			' expects.
			.Parameters.Append(.CreateParameter("lngFKPay:", 3, 1, 0, vobjPayHoliday.FKPay))
			.Parameters.Append(.CreateParameter("dtmStartDate:", 7, 1, 0, vobjPayHoliday.StartDate))
			.Parameters.Append(.CreateParameter("dtmEndDate:", 7, 1, 0, vobjPayHoliday.EndDate))
			.Parameters.Append(.CreateParameter("blnHolidayHours:", 11, 1, 0, vobjPayHoliday.HolidayHours))
			.Parameters.Append(.CreateParameter("dblHolsAllowance:", 5, 1, 0, vobjPayHoliday.HolsAllowance))
			.Parameters.Append(.CreateParameter("dblHolidayTaken:", 5, 1, 0, vobjPayHoliday.HolidayTaken))
			.Parameters.Append(.CreateParameter("dblBFHolidayTaken:", 5, 1, 0, vobjPayHoliday.BFHolidayTaken))
			.Parameters.Append(.CreateParameter("dblHolidayGPPer:", 5, 1, 0, vobjPayHoliday.HolidayGPPer))
			.Parameters.Append(.CreateParameter("dblHolidayPayCreditsTaken:", 5, 1, 0, vobjPayHoliday.HolidayPayCreditsTaken))
			.Parameters.Append(.CreateParameter("dblBFHolidayPayCreditsAccrued:", 5, 1, 0, vobjPayHoliday.BFHolidayPayCreditsAccrued))
			.Parameters.Append(.CreateParameter("dblBFHolidayPayCreditsTaken:", 5, 1, 0, vobjPayHoliday.BFHolidayPayCreditsTaken))
			.Parameters.Append(.CreateParameter("dblHolidayPayCreditsAccruedThisPeriod:", 5, 1, 0, vobjPayHoliday.HolidayPayCreditsAccruedThisPeriod))
			.Parameters.Append(.CreateParameter("dblHolidayCreditsAdjustment:", 5, 1, 0, vobjPayHoliday.HolidayCreditsAdjustment))
			.Parameters.Append(.CreateParameter("dblBFHolCreditsAdjustment:", 5, 1, 0, vobjPayHoliday.BFHolCreditsAdjustment))
			.Parameters.Append(.CreateParameter("blnReleaseHolCreds:", 11, 1, 0, vobjPayHoliday.ReleaseHolCreds))
			.Parameters.Append(.CreateParameter("lngFKEmployeeHoliday:", 3, 1, 0, vobjPayHoliday.FKEmployeeHoliday))
			
			' A Nothing ID is turned into an empty string before the varchar parameter is built
			' from it, and the ID property keeps that empty string afterwards.
			If vobjPayHoliday.ID Is Nothing Then
				vobjPayHoliday.ID = ""
			End If 
			' Size 36 fits a GUID in its default string form, 32 hex digits plus 4 hyphens. That
			' is the form AppendPaymentSourceQueryParams generates.
			.Parameters.Append(.CreateParameter("strID:", 200, 1, 36, vobjPayHoliday.ID))
			
		End With
		
		AppendPayHolidayQueryParams = True
		
ExitLabel: 
		Exit Function
		
		
ErrLabel: 
		' Unlike the copy functions, the source is compared with the assembly name,
		' case-sensitively, before being renamed.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendPayHolidayQueryParams"
		End If 
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume ExitLabel
	End Function
	
	''' <summary>
	''' Works like CopyRstToCollForPayHistory: same null defaults, same False result for an empty
	''' recordset and same tolerance of missing columns. It handles pay-holiday rows, which carry
	''' both start and end dates and a text ID.
	''' </summary>
	Private Function CopyRstToCollForPayHoliday(ByRef rst As ADODB.Recordset, ByRef rcol As clsPayHolidays) As Boolean
		'-----------------------------------------------------------
		'copies recordset \\ rst \\ to collection \\ rcol
		'if able to do this then return \\true\\
		'else return \\false\\ - also return \\false\\ of the
		'recordset is an empty recordset
		'-----------------------------------------------------------
		On Error GoTo ErrLabel
		
		Dim rcolPayHolidays As New clsPayHolidays
		
		Dim robjPayHoliday As New clsPayHoliday
		
		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					robjPayHoliday = rcolPayHolidays.Add("")
					If IsDbNull(.Fields("lngPKPayHoliday").Value) Then
						robjPayHoliday.PKPayHoliday = -1
					Else
						robjPayHoliday.PKPayHoliday = .Fields("lngPKPayHoliday").Value
					End If
					If IsDbNull(.Fields("lngFKPay").Value) Then
						robjPayHoliday.FKPay = -1
					Else
						robjPayHoliday.FKPay = .Fields("lngFKPay").Value
					End If
					If IsDbNull(.Fields("dtmStartDate").Value) Then
						robjPayHoliday.StartDate = #1/1/1800#
					Else
						robjPayHoliday.StartDate = .Fields("dtmStartDate").Value
					End If
					If IsDbNull(.Fields("dtmEndDate").Value) Then
						robjPayHoliday.EndDate = #1/1/1800#
					Else
						robjPayHoliday.EndDate = .Fields("dtmEndDate").Value
					End If
					If IsDbNull(.Fields("blnHolidayHours").Value) Then
						robjPayHoliday.HolidayHours = False
					Else
						robjPayHoliday.HolidayHours = .Fields("blnHolidayHours").Value
					End If
					If IsDbNull(.Fields("dblHolsAllowance").Value) Then
						robjPayHoliday.HolsAllowance = 0
					Else
						robjPayHoliday.HolsAllowance = .Fields("dblHolsAllowance").Value
					End If
					If IsDbNull(.Fields("dblHolidayTaken").Value) Then
						robjPayHoliday.HolidayTaken = 0
					Else
						robjPayHoliday.HolidayTaken = .Fields("dblHolidayTaken").Value
					End If
					If IsDbNull(.Fields("dblBFHolidayTaken").Value) Then
						robjPayHoliday.BFHolidayTaken = 0
					Else
						robjPayHoliday.BFHolidayTaken = .Fields("dblBFHolidayTaken").Value
					End If
					If IsDbNull(.Fields("dblHolidayGPPer").Value) Then
						robjPayHoliday.HolidayGPPer = 0
					Else
						robjPayHoliday.HolidayGPPer = .Fields("dblHolidayGPPer").Value
					End If
					If IsDbNull(.Fields("dblHolidayPayCreditsTaken").Value) Then
						robjPayHoliday.HolidayPayCreditsTaken = 0
					Else
						robjPayHoliday.HolidayPayCreditsTaken = .Fields("dblHolidayPayCreditsTaken").Value
					End If
					If IsDbNull(.Fields("dblBFHolidayPayCreditsAccrued").Value) Then
						robjPayHoliday.BFHolidayPayCreditsAccrued = 0
					Else
						robjPayHoliday.BFHolidayPayCreditsAccrued = .Fields("dblBFHolidayPayCreditsAccrued").Value
					End If
					If IsDbNull(.Fields("dblBFHolidayPayCreditsTaken").Value) Then
						robjPayHoliday.BFHolidayPayCreditsTaken = 0
					Else
						robjPayHoliday.BFHolidayPayCreditsTaken = .Fields("dblBFHolidayPayCreditsTaken").Value
					End If
					If IsDbNull(.Fields("dblHolidayPayCreditsAccruedThisPeriod").Value) Then
						robjPayHoliday.HolidayPayCreditsAccruedThisPeriod = 0
					Else
						robjPayHoliday.HolidayPayCreditsAccruedThisPeriod = .Fields("dblHolidayPayCreditsAccruedThisPeriod").Value
					End If
					If IsDbNull(.Fields("dblHolidayCreditsAdjustment").Value) Then
						robjPayHoliday.HolidayCreditsAdjustment = 0
					Else
						robjPayHoliday.HolidayCreditsAdjustment = .Fields("dblHolidayCreditsAdjustment").Value
					End If
					If IsDbNull(.Fields("dblBFHolCreditsAdjustment").Value) Then
						robjPayHoliday.BFHolCreditsAdjustment = 0
					Else
						robjPayHoliday.BFHolCreditsAdjustment = .Fields("dblBFHolCreditsAdjustment").Value
					End If
					If IsDbNull(.Fields("blnReleaseHolCreds").Value) Then
						robjPayHoliday.ReleaseHolCreds = False
					Else
						robjPayHoliday.ReleaseHolCreds = .Fields("blnReleaseHolCreds").Value
					End If
					If IsDbNull(.Fields("lngFKEmployeeHoliday").Value) Then
						robjPayHoliday.FKEmployeeHoliday = -1
					Else
						robjPayHoliday.FKEmployeeHoliday = .Fields("lngFKEmployeeHoliday").Value
					End If
					' A null ID becomes an empty string rather than -1, matching the empty ID that
					' AppendPayHolidayQueryParams writes for Nothing.
					If IsDbNull(.Fields("strID").Value) Then
						robjPayHoliday.ID = ""
					Else
						robjPayHoliday.ID = .Fields("strID").Value
					End If
					.MoveNext()
				Loop 
				'now clear up references
				
				robjPayHoliday = Nothing
				'return true
				
				CopyRstToCollForPayHoliday = True
			Else
				CopyRstToCollForPayHoliday = False
			End If
		End With
		
		rcol = rcolPayHolidays
		
		'now clear up references
		robjPayHoliday = Nothing
		rcolPayHolidays = Nothing
		
ExitLabel: 
		Exit Function
		
		
ErrLabel: 
		' Missing fields (ADO error 3265) are skipped as in the pay-history copy, and any other
		' error goes back to the caller.
		If Err.Number = 3265 Then
			Resume Next
		ElseIf UCase(Err.Source) = UCase(My.Application.Info.Title) Then 
			Err.Source = "clsQTACBL.CopyRstToCollForPayHoliday"
		End If 
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume ExitLabel
	End Function
	
	''' <summary>
	''' Text values go into varchar parameters sized 40 for the source name, 50 for the NEST
	''' reference and 36 for the ID. Integer values use adInteger with size 0.
	''' </summary>
	Private Function AppendPaymentSourceQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPaymentSource As clsPaymentSource) As Boolean
		'--------------------------------------------------------------------------
		'This function appends paramter objects to commandd object (passed as first
		'argument - see above) in preparation for postint a paymentsource record
		'to the QuickGoldSBS backend db
		'--------------------------------------------------------------------------
		On Error GoTo ErrLabel
		
		With rcmdTorteTec
			' The two text fields are given empty strings in place of Nothing before their
			' parameters are built.
			If vobjPaymentSource.PaymentSource Is Nothing Then
				vobjPaymentSource.PaymentSource = ""
			End If
			.Parameters.Append(.CreateParameter("strPaymentSource:", 200, 1, 40, vobjPaymentSource.PaymentSource))
			.Parameters.Append(.CreateParameter("lngFKCompany:", 3, 1, 0, vobjPaymentSource.FKCompany))
			If vobjPaymentSource.NESTPaymentSourceReference Is Nothing Then
				vobjPaymentSource.NESTPaymentSourceReference = ""
			End If
			.Parameters.Append(.CreateParameter("strNESTPaymentSourceReference:", 200, 1, 50, vobjPaymentSource.NESTPaymentSourceReference))
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", 3, 1, 0, vobjPaymentSource.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("lngWPKPaymentSource:", 3, 1, 0, vobjPaymentSource.WPKPaymentSource))
			.Parameters.Append(.CreateParameter("lngFKPaymentSourcePreviousYear:", 3, 1, 0, vobjPaymentSource.FKPaymentSourcePreviousYear))
            .Parameters.Append(.CreateParameter("lngenmPortalStatus:", 3, 1, 0, vobjPaymentSource.enmPortalStatus))

            'if PKPaymentSource is greater than 0 then we should not be
            'setting ID to generate a new value
            If vobjPaymentSource.PKPaymentSource < 1 And (vobjPaymentSource.ID Is Nothing Or vobjPaymentSource.ID = "") Then
                ' Reached only for a record with no positive key and no ID. For example, PK 0 with
                ' ID "" gets a new GUID, PK 12 with ID "" keeps the empty string, and PK 0 with an
                ' existing ID keeps that ID.
                vobjPaymentSource.ID = Guid.NewGuid.ToString
            End If
            ' When PK is positive and ID is Nothing, no GUID is generated and the parameter is
            ' built from ID as it stands.
            .Parameters.Append(.CreateParameter("strID:", 200, 1, 36, vobjPaymentSource.ID))

        End With

        AppendPaymentSourceQueryParams = True

ExitLabel:
        Exit Function

ErrLabel:
        ' As in AppendPayHolidayQueryParams, unexpected errors are re-raised with this function's
        ' name as source when the source matched the assembly name exactly.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendPaymentSourceQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume ExitLabel
    End Function

End Class
