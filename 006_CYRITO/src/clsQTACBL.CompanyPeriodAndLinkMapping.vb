' Moves company period and link records between ADO and the CYRITO collection classes for
' four-week periods, company indexes, company links and months. Each entity has two helpers. The
' Append helper adds a fixed, ordered set of input parameters to a caller-built ADODB.Command. The
' Copy helper walks a Recordset into a new typed collection and turns database NULLs into sentinel
' values (-1, 1 Jan 1800 or False). Every helper re-raises its errors, relabelling the source with
' its own qualified name when the error came from this application.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Math
Imports ADODB
Imports GALNETECDA
Imports CRUFTNameSpace
Imports CYRITO.clsStudentDegreeYears

Partial Public Class clsQTACBL

	''' <summary>
	''' Appends the six input parameters for saving a four-week period to rcmdTorteTec. Returns True,
	''' or raises.
	''' </summary>
	Private Function AppendCompanyFourWeekQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyFourWeek As clsCompanyFourWeek) As Boolean

		' Any failure in CreateParameter or Append jumps to ProcError, which re-raises, so the
		' function either returns True or throws and never returns False.
		On Error GoTo ProcError

		' Parameters go onto the command in the order they are appended here, so the command text
		' must expect company, week number, start, end, pay date and previous-year link in that
		' sequence. Values are passed as they stand: a FKCompanyFourWeekPreviousYear of -1 read
		' back by the Copy helper is written as -1, not NULL.
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.FKCompany))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngWeekNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.WeekNumber))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmWeekStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.WeekStartDate))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmWeekEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.WeekEndDate))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.PayDate))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompanyFourWeekPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyFourWeek.FKCompanyFourWeekPreviousYear))

		AppendCompanyFourWeekQueryParams = True

StartExit:

		Exit Function

ProcError:

		' The source is renamed only when it equals the assembly name, so errors from ADO or other
		' libraries keep their original source.
		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendCompanyFourWeekQueryParams"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Builds a fresh clsCompanyFourWeeks from every row of rst and hands it back through rcol.
	''' Returns True when the recordset had rows and False when it was empty.
	''' </summary>
	Private Function CopyRstToCollForCompanyFourWeek(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyFourWeeks) As Boolean

		On Error GoTo ProcError

		Dim objCompanyFourWeeks As CYRITO.clsCompanyFourWeeks

		objCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks

		Dim objCompanyFourWeek As clsCompanyFourWeek
		objCompanyFourWeek = New CYRITO.clsCompanyFourWeek

		With rst
			' An empty recordset has BOF set, so the loop is skipped, False is returned and rcol
			' still receives the new, empty collection.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF

					' Each row gets a new item from the collection with an empty key, and its
					' fields are filled in place, so the collection order follows the recordset
					' order.
					objCompanyFourWeek = objCompanyFourWeeks.Add("")

					' NULL integer columns become -1. For example, a row with lngPKCompanyFourWeek
					' NULL yields PKCompanyFourWeek = -1, so -1 doubles as "no value" for every
					' key and number here.
					If IsDBNull(rst.Fields("lngPKCompanyFourWeek").Value) Then
						objCompanyFourWeek.PKCompanyFourWeek = -1
					Else
						objCompanyFourWeek.PKCompanyFourWeek = rst.Fields("lngPKCompanyFourWeek").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompany").Value) Then
						objCompanyFourWeek.FKCompany = -1
					Else
						objCompanyFourWeek.FKCompany = rst.Fields("lngFKCompany").Value
					End If

					If IsDBNull(rst.Fields("lngWeekNumber").Value) Then
						objCompanyFourWeek.WeekNumber = -1
					Else
						objCompanyFourWeek.WeekNumber = rst.Fields("lngWeekNumber").Value
					End If

					' NULL dates become 1 Jan 1800, so callers must treat that date as "not set"
					' rather than a real period boundary.
					If IsDBNull(rst.Fields("dtmWeekStartDate").Value) Then
						objCompanyFourWeek.WeekStartDate = #1/1/1800#
					Else
						objCompanyFourWeek.WeekStartDate = rst.Fields("dtmWeekStartDate").Value
					End If

					If IsDBNull(rst.Fields("dtmWeekEndDate").Value) Then
						objCompanyFourWeek.WeekEndDate = #1/1/1800#
					Else
						objCompanyFourWeek.WeekEndDate = rst.Fields("dtmWeekEndDate").Value
					End If

					If IsDBNull(rst.Fields("dtmPayDate").Value) Then
						objCompanyFourWeek.PayDate = #1/1/1800#
					Else
						objCompanyFourWeek.PayDate = rst.Fields("dtmPayDate").Value
					End If

					' A NULL previous-year link maps to -1, the same sentinel as a missing primary
					' key.
					If IsDBNull(rst.Fields("lngFKCompanyFourWeekPreviousYear").Value) Then
						objCompanyFourWeek.FKCompanyFourWeekPreviousYear = -1
					Else
						objCompanyFourWeek.FKCompanyFourWeekPreviousYear = rst.Fields("lngFKCompanyFourWeekPreviousYear").Value
					End If

					.MoveNext()
				Loop
				objCompanyFourWeek = Nothing
				CopyRstToCollForCompanyFourWeek = True
			Else
				CopyRstToCollForCompanyFourWeek = False
			End If
		End With
		' Assigned after the With block on both the empty and the non-empty path, so the caller's
		' reference is always replaced with the collection built here.
		rcol = objCompanyFourWeeks

StartExit:

		objCompanyFourWeek = Nothing
		objCompanyFourWeeks = Nothing

		Exit Function

ProcError:

		' Error 3265 is ADO's "item not found in collection", raised when a named field is absent
		' from the recordset. Resuming lets the copy continue past a missing column instead of
		' aborting.
		If Err.Number = 3265 Then
			Resume Next
		End If

		' Unlike the Append helpers, this compares against the application title,
		' case-insensitively, before relabelling the source.
		If VB.UCase(Err.Source) = VB.UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForCompanyFourWeek"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Appends company, index value and previous-year link in that order. Like the four-week
	''' helper, it returns True or raises.
	''' </summary>
	Private Function AppendCompanyIndexQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyIndex As clsCompanyIndex) As Boolean

		On Error GoTo ProcError

		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyIndex.FKCompany))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngCompanyIndex:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyIndex.CompanyIndex))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompanyIndexPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyIndex.FKCompanyIndexPreviousYear))

		AppendCompanyIndexQueryParams = True

StartExit:

		Exit Function

ProcError:

		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendCompanyIndexQueryParams"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Same row-to-item copy as the four-week version, producing clsCompanyIndexs. NULL integers
	''' become -1, and an empty recordset returns False with an empty collection in rcol.
	''' </summary>
	Private Function CopyRstToCollForCompanyIndex(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyIndexs) As Boolean

		On Error GoTo ProcError

		Dim objCompanyIndexs As CYRITO.clsCompanyIndexs
		objCompanyIndexs = New CYRITO.clsCompanyIndexs

		Dim objCompanyIndex As clsCompanyIndex
		objCompanyIndex = New CYRITO.clsCompanyIndex

		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF

					objCompanyIndex = objCompanyIndexs.Add("")

					If IsDBNull(rst.Fields("lngPKCompanyIndex").Value) Then
						objCompanyIndex.PKCompanyIndex = -1
					Else
						objCompanyIndex.PKCompanyIndex = rst.Fields("lngPKCompanyIndex").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompany").Value) Then
						objCompanyIndex.FKCompany = -1
					Else
						objCompanyIndex.FKCompany = rst.Fields("lngFKCompany").Value
					End If

					' A NULL lngCompanyIndex also becomes -1, so a stored index of -1 cannot be
					' told apart from a NULL one after loading.
					If IsDBNull(rst.Fields("lngCompanyIndex").Value) Then
						objCompanyIndex.CompanyIndex = -1
					Else
						objCompanyIndex.CompanyIndex = rst.Fields("lngCompanyIndex").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompanyIndexPreviousYear").Value) Then
						objCompanyIndex.FKCompanyIndexPreviousYear = -1
					Else
						objCompanyIndex.FKCompanyIndexPreviousYear = rst.Fields("lngFKCompanyIndexPreviousYear").Value
					End If

					.MoveNext()
				Loop
				objCompanyIndex = Nothing
				CopyRstToCollForCompanyIndex = True
			Else
				CopyRstToCollForCompanyIndex = False
			End If
		End With
		rcol = objCompanyIndexs

StartExit:

		objCompanyIndex = Nothing
		objCompanyIndexs = Nothing

		Exit Function

ProcError:

		' Missing-column errors are resumed past here as in the other Copy helpers; every other
		' error is re-raised.
		If Err.Number = 3265 Then
			Resume Next
		End If

		If VB.UCase(Err.Source) = VB.UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForCompanyIndex"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Appends the owning company, the company it links to and the previous-year link, in that
	''' order; values of -1 are sent unchanged.
	''' </summary>
	Private Function AppendCompanyLinkQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyLink As clsCompanyLink) As Boolean

		On Error GoTo ProcError

		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyLink.FKCompany))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompanyLinkedTo:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyLink.FKCompanyLinkedTo))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompanyLinkPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyLink.FKCompanyLinkPreviousYear))

		AppendCompanyLinkQueryParams = True

StartExit:

		Exit Function

ProcError:

		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendCompanyLinkQueryParams"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Loads company links into a new clsCompanyLinks, one item per row in recordset order, with
	''' NULL keys mapped to -1.
	''' </summary>
	Private Function CopyRstToCollForCompanyLink(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyLinks) As Boolean

		On Error GoTo ProcError

		Dim objCompanyLinks As CYRITO.clsCompanyLinks
		objCompanyLinks = New CYRITO.clsCompanyLinks

		Dim objCompanyLink As clsCompanyLink
		objCompanyLink = New CYRITO.clsCompanyLink

		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF

					objCompanyLink = objCompanyLinks.Add("")

					If IsDBNull(rst.Fields("lngPKCompanyLink").Value) Then
						objCompanyLink.PKCompanyLink = -1
					Else
						objCompanyLink.PKCompanyLink = rst.Fields("lngPKCompanyLink").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompany").Value) Then
						objCompanyLink.FKCompany = -1
					Else
						objCompanyLink.FKCompany = rst.Fields("lngFKCompany").Value
					End If

					' A NULL link target becomes -1, so a loaded link with FKCompanyLinkedTo = -1
					' has no target company.
					If IsDBNull(rst.Fields("lngFKCompanyLinkedTo").Value) Then
						objCompanyLink.FKCompanyLinkedTo = -1
					Else
						objCompanyLink.FKCompanyLinkedTo = rst.Fields("lngFKCompanyLinkedTo").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompanyLinkPreviousYear").Value) Then
						objCompanyLink.FKCompanyLinkPreviousYear = -1
					Else
						objCompanyLink.FKCompanyLinkPreviousYear = rst.Fields("lngFKCompanyLinkPreviousYear").Value
					End If

					.MoveNext()
				Loop
				objCompanyLink = Nothing
				CopyRstToCollForCompanyLink = True
			Else
				CopyRstToCollForCompanyLink = False
			End If
		End With
		' Set even when the recordset was empty, so callers get an empty collection together with
		' a False result.
		rcol = objCompanyLinks

StartExit:

		objCompanyLink = Nothing
		objCompanyLinks = Nothing

		Exit Function

ProcError:

		If Err.Number = 3265 Then
			Resume Next
		End If

		If VB.UCase(Err.Source) = VB.UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForCompanyLink"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Seven parameters in a fixed order: company, month number, start, end, pay date, the SSP
	''' recovery flag and the previous-year link.
	''' </summary>
	Private Function AppendCompanyMonthQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyMonth As clsCompanyMonth) As Boolean

		On Error GoTo ProcError

		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.FKCompany))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngMonthNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.MonthNumber))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmMonthStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.MonthStartDate))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmMonthEndDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.MonthEndDate))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("dtmPayDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.PayDate))
		' Sent as adBoolean, so the flag is stored as a true/false column rather than an integer.
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("blnSSPRecoveryDue:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.SSPRecoveryDue))
		rcmdTorteTec.Parameters.Append(rcmdTorteTec.CreateParameter("lngFKCompanyMonthPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjCompanyMonth.FKCompanyMonthPreviousYear))

		AppendCompanyMonthQueryParams = True

StartExit:

		Exit Function

ProcError:

		If Err.Source = My.Application.Info.AssemblyName Then
			Err.Source = "clsQTACBL.AppendCompanyMonthQueryParams"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
	''' <summary>
	''' Copies monthly periods into clsCompanyMonths using the same sentinels: -1 for integers, 1
	''' Jan 1800 for dates and False for the flag.
	''' </summary>
	Private Function CopyRstToCollForCompanyMonth(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyMonths) As Boolean

		On Error GoTo ProcError

		Dim objCompanyMonths As CYRITO.clsCompanyMonths
		objCompanyMonths = New CYRITO.clsCompanyMonths

		Dim objCompanyMonth As clsCompanyMonth
		objCompanyMonth = New CYRITO.clsCompanyMonth

		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF

					objCompanyMonth = objCompanyMonths.Add("")

					If IsDBNull(rst.Fields("lngPKCompanyMonth").Value) Then
						objCompanyMonth.PKCompanyMonth = -1
					Else
						objCompanyMonth.PKCompanyMonth = rst.Fields("lngPKCompanyMonth").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompany").Value) Then
						objCompanyMonth.FKCompany = -1
					Else
						objCompanyMonth.FKCompany = rst.Fields("lngFKCompany").Value
					End If

					If IsDBNull(rst.Fields("lngMonthNumber").Value) Then
						objCompanyMonth.MonthNumber = -1
					Else
						objCompanyMonth.MonthNumber = rst.Fields("lngMonthNumber").Value
					End If

					If IsDBNull(rst.Fields("dtmMonthStartDate").Value) Then
						objCompanyMonth.MonthStartDate = #1/1/1800#
					Else
						objCompanyMonth.MonthStartDate = rst.Fields("dtmMonthStartDate").Value
					End If

					If IsDBNull(rst.Fields("dtmMonthEndDate").Value) Then
						objCompanyMonth.MonthEndDate = #1/1/1800#
					Else
						objCompanyMonth.MonthEndDate = rst.Fields("dtmMonthEndDate").Value
					End If

					If IsDBNull(rst.Fields("dtmPayDate").Value) Then
						objCompanyMonth.PayDate = #1/1/1800#
					Else
						objCompanyMonth.PayDate = rst.Fields("dtmPayDate").Value
					End If

					' A NULL flag loads as False, so after loading NULL and an explicit false look
					' the same.
					If IsDBNull(rst.Fields("blnSSPRecoveryDue").Value) Then
						objCompanyMonth.SSPRecoveryDue = False
					Else
						objCompanyMonth.SSPRecoveryDue = rst.Fields("blnSSPRecoveryDue").Value
					End If

					If IsDBNull(rst.Fields("lngFKCompanyMonthPreviousYear").Value) Then
						objCompanyMonth.FKCompanyMonthPreviousYear = -1
					Else
						objCompanyMonth.FKCompanyMonthPreviousYear = rst.Fields("lngFKCompanyMonthPreviousYear").Value
					End If

					.MoveNext()
				Loop
				objCompanyMonth = Nothing
				CopyRstToCollForCompanyMonth = True
			Else
				CopyRstToCollForCompanyMonth = False
			End If
		End With
		rcol = objCompanyMonths

StartExit:

		objCompanyMonth = Nothing
		objCompanyMonths = Nothing

		Exit Function

ProcError:

		' Missing-column errors are skipped, so a recordset without blnSSPRecoveryDue still loads
		' the remaining month fields.
		If Err.Number = 3265 Then
			Resume Next
		End If

		If VB.UCase(Err.Source) = VB.UCase(My.Application.Info.Title) Then
			Err.Source = "clsQTACBL.CopyRstToCollForCompanyMonth"
		End If

		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume StartExit

	End Function
End Class
