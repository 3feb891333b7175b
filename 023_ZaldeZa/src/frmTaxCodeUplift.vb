Partial Friend Class frmTaxCodeUplift
	
	' ===============================================================================
	'   Class:		frmTaxCodeUplift
	'
	'   Description:
	'       Displays details of the changes to Tax Codes and Uplift in the new
	'   tax year.
	' ===============================================================================

	' module level constants

	' Form name
	Private Const mstr_MODULE_NAME As String = "frmTaxCodeUplift"

	Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click

		On Error GoTo PROC_ERR

		Me.Close()

PROC_EXIT:

		Exit Sub

PROC_ERR:
		' Only the generic application-title source is replaced; a more specific source is kept.
		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "frmTaxCodeUplift.cmdClose_Click"
		End If
		Call DisplayErrorMessage(Err)
		Call Tidyup()
		End
		Resume PROC_EXIT

	End Sub

	Private Sub frmTaxCodeUplift_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

		On Error GoTo PROC_ERR

		Call PopulateControls()

PROC_EXIT:

		Exit Sub

PROC_ERR:
		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "frmTaxCodeUplift.Form_Load"
		End If
		Call DisplayErrorMessage(Err)
		Call Tidyup()
		End
		Resume PROC_EXIT

	End Sub

	Private Sub PopulateControls()

		' Purpose : Configures screen elements and displays data from the
		'           data store or defaults as applicable.

		' local variables
		Dim intCount As Integer
		Dim strSourceTaxYear As String
		Dim strTargetTaxYear As String
		Dim strTaxYear As String

		On Error GoTo PROC_ERR

		' initialise local variables
		strSourceTaxYear = ""
		strTargetTaxYear = ""
		strTaxYear = ""

		' Set source tax year
		Select Case GalneRen.Payroll.clsConstTaxYear.clsDates.intPreviousTaxYear
			Case 2001
				strSourceTaxYear = "2001-2002"
			Case 2002
				strSourceTaxYear = "2002-2003"
			Case 2003
				strSourceTaxYear = "2003-2004"
			Case 2004
				strSourceTaxYear = "2004-2005"
			Case 2005
				strSourceTaxYear = "2005-2006"
			Case 2006
				strSourceTaxYear = "2006-2007"
			Case 2007
				strSourceTaxYear = "2007-2008"
			Case Else
				' Out of bounds
				Err.Raise(vbObjectError, "PopulateControls", "Unexpected value of GalneRen.Payroll.clsConstTaxYear.clsDates.intPreviousTaxYear.")
				' Do not resume, unless you want to have another crack at proving the case
				Resume Next
		End Select
		' Set target tax year
		Select Case GalneRen.Payroll.clsConstTaxYear.clsDates.intCurrentTaxYear
			Case 2002
				strTargetTaxYear = "2002-2003"
				strTaxYear = "2002"
			Case 2003
				strTargetTaxYear = "2003-2004"
				strTaxYear = "2003"
			Case 2004
				strTargetTaxYear = "2004-2005"
				strTaxYear = "2004"
			Case 2005
				strTargetTaxYear = "2005-2006"
				strTaxYear = "2005"
			Case 2006
				strTargetTaxYear = "2006-2007"
				strTaxYear = "2006"
			Case 2007
				strTargetTaxYear = "2007-2008"
				strTaxYear = "2007"
			Case 2008
				strTargetTaxYear = "2008-2009"
				strTaxYear = "2008"
			Case 2009
				strTargetTaxYear = "2009-2010"
				strTaxYear = "2009"
			Case Else
				' Out of bounds
				Err.Raise(vbObjectError, "PopulateControls", "Unexpected value of GalneRen.Payroll.clsConstTaxYear.clsDates.intCurrentTaxYear.")
				' Do not resume, unless you want to have another crack at proving the case
				Resume Next
		End Select
		' Set tax years on form
		lblSourceTaxYear.Text = "  " & strSourceTaxYear
		lblTargetTaxYear.Text = "  " & strTargetTaxYear

		With gobjGlobalData
			' The label arrays hold indices 0 to 7, so at most 8 groups fit; a ninth raises here
			' instead of indexing past the last label.
			If .TaxCodeGroups.Count > lblTaxCodeGroup.UBound + 1 Then
				Err.Raise(vbObjectError, "PopulateControls", "Too many items in TaxCodeGroups collection.")
			Else
				' Populate the screen control array; start at 1 to
				' access collections
				For intCount = 1 To .TaxCodeGroups.Count
					' The collections are 1-based and the labels 0-based, so item 1 goes to label
					' 0. The leading spaces pad the left-aligned group text.
					lblTaxCodeGroup(intCount - 1).Text = "  " & Trim(.TaxCodeGroups(intCount))
					' Uplifts are read with the group's index, so both collections must share
					' order and the uplifts must hold at least as many items. The trailing space
					' pads the right-aligned text.
					lblTaxCodeUplift(intCount - 1).Text = Trim(.TaxCodeUplifts(intCount)) & " "
				Next intCount
			End If

			' The caption shows only the target start year, e.g. CurrentTaxYear 2005 gives
			' "(2005)".
			Me.Text = "Tax Code Uplift Details as per P9X " & "(" & strTaxYear & ")"
		End With

PROC_EXIT:

		Exit Sub

PROC_ERR:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "frmTaxCodeUplift.PopulateControls"
			End If
			' Re-raising hands the error to Form_Load, which shows it and ends the application.
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Resume PROC_EXIT

	End Sub
End Class
