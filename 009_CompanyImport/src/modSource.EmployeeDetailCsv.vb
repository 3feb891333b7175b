Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports System.Linq

Partial Module modSource

	''' <summary>
	''' Loads every EmployeePension.csv row whose first column matches the requested employee,
	''' appending to whatever the collection already holds. Returns True on success; any error is
	''' raised to the caller, so False is never returned.
	''' </summary>
	Public Function PopulateSourceEmployeePensions(vstrSourceDirectory As String, vstrCompanyName As String, vstrEmployeeNumber As String, ByRef rcolSourceEmployeePensions As CompanyImport.clsSourceEmpPensions, ByRef rblnAlphaNumericStaffNumber As Boolean) As Boolean

		Dim lblnFirstLine As Boolean
		Dim lfs As Scripting.FileSystemObject
		Dim lts As Scripting.TextStream
		Dim lintLineNo As Integer
		Dim lintCommaPos As Integer
		Dim lclsEmpPension As clsSourceEmpPension
		Dim lstrEmpNo As String
		Dim lintNoOfDigitsInEmpNo As Integer
		Dim lstrData As String = ""
		Dim lstrLeftChar As String
		Dim lstrRecord As String
		Dim lstrFileDirectory As String

		On Error GoTo PopulateSourceEmployeePensions_Error

		' No separator is added here, so vstrSourceDirectory must already end with a backslash.
		lstrFileDirectory = vstrSourceDirectory & vstrCompanyName

		If rcolSourceEmployeePensions Is Nothing Then
			rcolSourceEmployeePensions = New clsSourceEmpPensions
		End If

		lfs = New Scripting.FileSystemObjectClass

		With lfs
			' The create flag is True, so a missing file is created empty rather than raising, and
			' the function returns True with nothing added. The file is read as ASCII.
			lts = .OpenTextFile(lstrFileDirectory & "\EmployeePension.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)
			With lts

				'is first line of the file read yet?
				lblnFirstLine = True

				While Not .AtEndOfStream

					If lblnFirstLine Then

						'---------------------------------------------------------------
						'--First line of the file is column headers so ignore them.
						lblnFirstLine = False

						'--Read the first line of the file but do not use, so that
						'--we check that file has got other data in it.
						lstrRecord = .ReadLine
						' A file holding only the header row ends here with nothing loaded.
						If Not .AtEndOfStream Then
							lstrRecord = .ReadLine
						Else
							Exit While
						End If
						'---------------------------------------------------------------

					Else

						lstrRecord = .ReadLine

					End If

					'--check if the emp no. of the record in file matches the emp.
					'--no. for which data is being leaded
					lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
					If lintCommaPos > 0 Then
						lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
					End If
					lstrEmpNo = Trim(lstrData)
					' The width is the length of the requested number, so only the file's number
					' is padded, or stripped of extra leading zeros, to fit it. A request for "0042"
					' gives width 4, and a file value of "42" becomes "0042" and matches.
					lintNoOfDigitsInEmpNo = Len(Trim(vstrEmployeeNumber))

					If rblnAlphaNumericStaffNumber Then
						' Alphanumeric numbers are compared trimmed, with no padding.
						lstrEmpNo = Trim(lstrEmpNo)
					Else
						' Drops leading zeros, then pads with zeros. At width 5, "42"
						' becomes "00042", while a longer value such as "1234567" is kept
						' whole.
						lstrEmpNo = Trim(lstrEmpNo).TrimStart("0"c).PadLeft(lintNoOfDigitsInEmpNo, "0"c)
					End If

					If lstrEmpNo = Trim(vstrEmployeeNumber) Then

						' Every matching row adds its own item, so repeated rows for one employee
						' give repeated entries.
						lclsEmpPension = rcolSourceEmployeePensions.Add("")

						With lclsEmpPension

							' Columns are taken by position, not by header name, so the file's
							' column order must follow this Select Case. Once the record runs out,
							' the remaining fields are set to empty.
							For lintLineNo = 1 To 23

								lstrData = ""
								lstrLeftChar = VB.Left(lstrRecord, 1)

								lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
								If lintCommaPos > 0 Then
									lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
								Else
									lstrData = lstrRecord
								End If

								' A field that starts with a quote is cut at its closing quote
								' rather than at the first comma, so commas inside it are kept.
								' For example "Smith, J",5 gives Smith, J and leaves 5 for the
								' next column.
								If lstrLeftChar = "" & VB.Chr(34) & "" Then
									' With no comma left, the whole remainder of the record is
									' this field.
									If lintCommaPos = 0 Then
									Else
										lintCommaPos = InStr(2, lstrRecord, "" & VB.Chr(34) & "", CompareMethod.Binary)
										If lintCommaPos > 0 Then
											lstrData = VB.Left(lstrRecord, lintCommaPos)
											' This now points at the character after the closing
											' quote, taken to be the separating comma, so the
											' record is cut past it.
											lintCommaPos = lintCommaPos + 1
										End If
									End If
									' Every quote character in the field is removed, including a
									' doubled quote inside it.
									lstrData = Replace(lstrData, "" & VB.Chr(34) & "", "")
								End If

								'--remove any leading/trailing spaces
								lstrData = Trim(lstrData)


								Select Case lintLineNo
									Case 1
										.StaffNo = lstrData
									Case 2
										.FKPensionFund = lstrData
									Case 3
										.PensionSchemeType = lstrData
									Case 4
										.EmployeeSchemeRef = lstrData
									Case 5
										.MPEE = lstrData
									Case 6
										.MPER = lstrData
									Case 7
										.MainPension = lstrData
									Case 8
										.EmployeePercentage = lstrData
									Case 9
										.EmployerPercentage = lstrData
									Case 10
										.EePercent = lstrData
									Case 11
										.ErPercent = lstrData
									Case 12
										.Limits = lstrData
									Case 13
										.EmployerPaysEeNIRebate = lstrData
									Case 14
										.EmployeeAEAVCPercentage = lstrData
									Case 15
										.EmployeeAEAVCValue = lstrData
									Case 16
										.EmployeePerAVCValue = lstrData
									Case 17
										.PensionEnddate = lstrData
									Case 18
										.SalaryExchange = lstrData
									Case 19
										.ErNICReinvestment = lstrData
									Case 20
										.DBTransitionalPeriod = lstrData
									Case 21
										.AEPension = lstrData
									Case 22
										.AEGroup = lstrData
									Case 23
										.PaymentSource = lstrData
								End Select

								' The remainder starts after the separator. When no separator is
								' left, the record empties so later columns read as blank.
								If lintCommaPos > 0 Then
									lstrRecord = VB.Mid(lstrRecord, lintCommaPos + 1)
								Else
									lstrRecord = ""
								End If

							Next lintLineNo
						End With

						'--release object from memory
						lclsEmpPension = Nothing

					End If

				End While

			End With
		End With

		' This is reached only when every line was read without error.
		PopulateSourceEmployeePensions = True

		'--release objects from memory
		lts.Close()
		lts = Nothing
		lfs = Nothing

		Exit Function

PopulateSourceEmployeePensions_Error:

		If Not lts Is Nothing Then lts.Close()

		'--we don't use global error handling for this function
		'--because this function may be called more than once
		'--and global error handling removes call stack
		With Err()
			' Only errors raised in this routine carry the project title as their Source. Those
			' are relabelled with the routine name, while errors from called code keep their own
			' Source, so the caller can tell where the failure began.
			If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then
				'--if error is raised at this level then
				'--it's source property will be same as the project title
				.Source = "modSource.PopulateSourceEmployeePensions"
			End If

			'--raise the error for a higher level routine to handle
			.Raise(Err.Number, .Source, Err.Description)

		End With

	End Function


	''' <summary>
	''' Loads every EmployeeAdditionDeduction.csv row matching the requested employee, appending to
	''' the collection. It parses and matches the same way as the pension loader, returns True on
	''' success and raises on error.
	''' </summary>
	Public Function PopulateSourceEmployeeAdditionDeductions(vstrSourceDirectory As String, vstrCompanyName As String, vstrEmployeeNumber As String, ByRef rcolSourceEmployeeAdditionDeductions As CompanyImport.clsSourceEmpAddDeds, ByRef rblnAlphaNumericStaffNumber As Boolean) As Boolean

		Dim lblnFirstLine As Boolean
		Dim lfs As Scripting.FileSystemObject
		Dim lts As Scripting.TextStream
		Dim lintLineNo As Integer
		Dim lintCommaPos As Integer
		Dim lclsEmpAddDed As clsSourceEmpAddDed
		Dim lstrEmpNo As String
		Dim lintNoOfDigitsInEmpNo As Integer
		Dim lstrData As String = ""
		Dim lstrLeftChar As String
		Dim lstrRecord As String
		Dim lstrFileDirectory As String

		On Error GoTo PopulateSourceEmployeeAdditionDeductions_Error

		lstrFileDirectory = vstrSourceDirectory & vstrCompanyName

		If rcolSourceEmployeeAdditionDeductions Is Nothing Then
			rcolSourceEmployeeAdditionDeductions = New clsSourceEmpAddDeds
		End If

		lfs = New Scripting.FileSystemObjectClass

		With lfs
			' A missing file is created empty, giving True with nothing added.
			lts = .OpenTextFile(lstrFileDirectory & "\EmployeeAdditionDeduction.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)
			With lts

				'is first line of the file read yet?
				lblnFirstLine = True

				While Not .AtEndOfStream

					If lblnFirstLine Then

						'---------------------------------------------------------------
						'--First line of the file is column headers so ignore them.
						lblnFirstLine = False

						'--Read the first line of the file but do not use, so that
						'--we check that file has got other data in it.
						lstrRecord = .ReadLine
						If Not .AtEndOfStream Then
							lstrRecord = .ReadLine
						Else
							Exit While
						End If
						'---------------------------------------------------------------

					Else

						lstrRecord = .ReadLine

					End If

					'--check if the emp no. of the record in file matches the emp.
					'--no. for which data is being leaded
					lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
					If lintCommaPos > 0 Then
						lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
					End If
					lstrEmpNo = Trim(lstrData)
					lintNoOfDigitsInEmpNo = Len(Trim(vstrEmployeeNumber))

					If rblnAlphaNumericStaffNumber Then
						lstrEmpNo = Trim(lstrEmpNo)
					Else
						lstrEmpNo = Trim(lstrEmpNo).TrimStart("0"c).PadLeft(lintNoOfDigitsInEmpNo, "0"c)
					End If

					If lstrEmpNo = Trim(vstrEmployeeNumber) Then

						lclsEmpAddDed = rcolSourceEmployeeAdditionDeductions.Add("")

						With lclsEmpAddDed

							' This runs over 105 columns but stores only the first ten. The rest
							' are consumed and discarded.
							For lintLineNo = 1 To 105

								lstrData = ""
								lstrLeftChar = VB.Left(lstrRecord, 1)

								lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
								If lintCommaPos > 0 Then
									lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
								Else
									lstrData = lstrRecord
								End If

								If lstrLeftChar = "" & VB.Chr(34) & "" Then
									If lintCommaPos = 0 Then
									Else
										lintCommaPos = InStr(2, lstrRecord, "" & VB.Chr(34) & "", CompareMethod.Binary)
										If lintCommaPos > 0 Then
											lstrData = VB.Left(lstrRecord, lintCommaPos)
											lintCommaPos = lintCommaPos + 1
										End If
									End If
									lstrData = Replace(lstrData, "" & VB.Chr(34) & "", "")
								End If

								'--remove any leading/trailing spaces
								lstrData = Trim(lstrData)


								Select Case lintLineNo
									Case 1
										.StaffNo = lstrData
									Case 2
										.FKAdditionDeduction = lstrData
									Case 3
										.PaymentMethod = lstrData
									Case 4
										.Hours = lstrData
									Case 5
										.Value = lstrData
									Case 6
										.LoanAmount = lstrData
									Case 7
										.BFLoanAmount = lstrData
									Case 8
										.LoanDeduction = lstrData
									Case 9
										.BFLoanDeduction = lstrData
									Case 10
										.RBStartDate = lstrData
								End Select

								If lintCommaPos > 0 Then
									lstrRecord = VB.Mid(lstrRecord, lintCommaPos + 1)
								Else
									lstrRecord = ""
								End If

							Next lintLineNo
						End With

						'--release object from memory
						lclsEmpAddDed = Nothing

					End If

				End While

			End With
		End With

		PopulateSourceEmployeeAdditionDeductions = True

		'--release objects from memory
		lts.Close()
		lts = Nothing
		lfs = Nothing

		Exit Function

PopulateSourceEmployeeAdditionDeductions_Error:

		If Not lts Is Nothing Then lts.Close()

		'--we don't use global error handling for this function
		'--because this function may be called more than once
		'--and global error handling removes call stack
		With Err()
			If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then
				'--if error is raised at this level then
				'--it's source property will be same as the project title
				.Source = "modSource.PopulateSourceEmployeeAdditionDeductions"
			End If

			'--raise the error for a higher level routine to handle
			.Raise(Err.Number, .Source, Err.Description)

		End With

	End Function


	''' <summary>
	''' Loads every EmployeeBF.csv row matching the requested employee, appending to the collection.
	''' Unlike the pension loader, the padding width comes from the caller.
	''' </summary>
	Public Function PopulateSourceEmployeeBFs(vstrSourceDirectory As String, vstrCompanyName As String, vstrEmployeeNumber As String, ByRef rcolSourceEmployeeBFs As CompanyImport.clsSourceEmpBFs, ByRef rblnAlphaNumericStaffNumber As Boolean, vlngEmployeeNoDigits As Integer) As Boolean

		Dim lblnFirstLine As Boolean
		Dim lfs As Scripting.FileSystemObject
		Dim lts As Scripting.TextStream
		Dim lintLineNo As Integer
		Dim lintCommaPos As Integer
		Dim lclsEmpBF As clsSourceEmpBF
		Dim lstrEmpNo As String
		Dim lintNoOfDigitsInEmpNo As Integer
		Dim lstrData As String = ""
		Dim lstrLeftChar As String
		Dim lstrRecord As String
		Dim lstrFileDirectory As String

		On Error GoTo PopulateSourceEmployeeBFs_Error

		lstrFileDirectory = vstrSourceDirectory & vstrCompanyName

		If rcolSourceEmployeeBFs Is Nothing Then
			rcolSourceEmployeeBFs = New clsSourceEmpBFs
		End If

		lfs = New Scripting.FileSystemObjectClass

		With lfs
			' A missing file is created empty, giving True with nothing added.
			lts = .OpenTextFile(lstrFileDirectory & "\EmployeeBF.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)
			With lts

				'is first line of the file read yet?
				lblnFirstLine = True

				While Not .AtEndOfStream

					If lblnFirstLine Then

						'---------------------------------------------------------------
						'--First line of the file is column headers so ignore them.
						lblnFirstLine = False

						'--Read the first line of the file but do not use, so that
						'--we check that file has got other data in it.
						lstrRecord = .ReadLine
						If Not .AtEndOfStream Then
							lstrRecord = .ReadLine
						Else
							Exit While
						End If
						'---------------------------------------------------------------

					Else

						lstrRecord = .ReadLine

					End If

					'--check if the emp no. of the record in file matches the emp.
					'--no. for which data is being leaded
					lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
					If lintCommaPos > 0 Then
						lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
					End If
					lstrEmpNo = Trim(lstrData)
					' The width comes from the caller, and the requested number is padded the same
					' way as the file's. At width 4, "42" and "0042" both become "0042" and match.
					' A longer number in the file is kept whole, so it matches no other employee's.
					lintNoOfDigitsInEmpNo = vlngEmployeeNoDigits

					If rblnAlphaNumericStaffNumber Then
						lstrEmpNo = Trim(lstrEmpNo)
					Else
						lstrEmpNo = Trim(lstrEmpNo).TrimStart("0"c).PadLeft(lintNoOfDigitsInEmpNo, "0"c)
						' The parameter is passed by value, so the caller's value is unchanged.
						' Repadding an already padded number on each row gives the same result.
						vstrEmployeeNumber = VB.Right(New String("0", lintNoOfDigitsInEmpNo) & Trim(vstrEmployeeNumber), lintNoOfDigitsInEmpNo)
					End If

					If lstrEmpNo = Trim(vstrEmployeeNumber) Then

						lclsEmpBF = rcolSourceEmployeeBFs.Add("")

						With lclsEmpBF

							' There are 21 columns, taken by position; missing trailing columns
							' are stored as empty.
							For lintLineNo = 1 To 21

								lstrData = ""
								lstrLeftChar = VB.Left(lstrRecord, 1)

								lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
								If lintCommaPos > 0 Then
									lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
								Else
									lstrData = lstrRecord
								End If

								If lstrLeftChar = "" & VB.Chr(34) & "" Then
									If lintCommaPos = 0 Then
									Else
										lintCommaPos = InStr(2, lstrRecord, "" & VB.Chr(34) & "", CompareMethod.Binary)
										If lintCommaPos > 0 Then
											lstrData = VB.Left(lstrRecord, lintCommaPos)
											lintCommaPos = lintCommaPos + 1
										End If
									End If
									lstrData = Replace(lstrData, "" & VB.Chr(34) & "", "")
								End If

								'--remove any leading/trailing spaces
								lstrData = Trim(lstrData)


								Select Case lintLineNo
									Case 1
										.StaffNo = lstrData
									Case 2
										.TaxWM = lstrData
									Case 3
										.GP = lstrData
									Case 4
										.TaxGrs = lstrData
									Case 5
										.Tax = lstrData
									Case 6
										.NetPay = lstrData
									Case 7
										.Round = lstrData
									Case 8
										.SSP = lstrData
									Case 9
										.SMP = lstrData
									Case 10
										.SMPReclaim = lstrData
									Case 11
										.SAP = lstrData
									Case 12
										.SAPReclaim = lstrData
									Case 13
										.OSPP = lstrData
									Case 14
										.OSPPReclaim = lstrData
									Case 15
										.SLoan = lstrData
									Case 16
										.WFTC = lstrData
									Case 17
										.HolidayCreditsAccrued = lstrData
									Case 18
										.HolidayCreditsTaken = lstrData
									Case 19
										.HolidayCreditsGPPerc = lstrData
									Case 20
										.SHPP = lstrData
									Case 21
										.SHPPReclaim = lstrData
								End Select

								If lintCommaPos > 0 Then
									lstrRecord = VB.Mid(lstrRecord, lintCommaPos + 1)
								Else
									lstrRecord = ""
								End If

							Next lintLineNo
						End With

						'--release object from memory
						lclsEmpBF = Nothing

					End If

				End While

			End With
		End With

		PopulateSourceEmployeeBFs = True

		'--release objects from memory
		lts.Close()
		lts = Nothing
		lfs = Nothing

		Exit Function

PopulateSourceEmployeeBFs_Error:

		If Not lts Is Nothing Then lts.Close()

		'--we don't use global error handling for this function
		'--because this function may be called more than once
		'--and global error handling removes call stack
		With Err()
			If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then
				'--if error is raised at this level then
				'--it's source property will be same as the project title
				.Source = "modSource.PopulateSourceEmployeeBFs"
			End If

			'--raise the error for a higher level routine to handle
			.Raise(Err.Number, .Source, Err.Description)

		End With

	End Function


	''' <summary>
	''' Loads every EmployeeBFNI.csv row matching the requested employee, appending to the
	''' collection. It uses the same caller-supplied padding width as the brought-forward loader.
	''' </summary>
	Public Function PopulateSourceEmployeeBFNIs(vstrSourceDirectory As String, vstrCompanyName As String, vstrEmployeeNumber As String, ByRef rcolSourceEmployeeBFNIs As CompanyImport.clsSourceEmpBFNIs, ByRef rblnAlphaNumericStaffNumber As Boolean, vlngEmployeeNoDigits As Integer) As Boolean

		Dim lblnFirstLine As Boolean
		Dim lfs As Scripting.FileSystemObject
		Dim lts As Scripting.TextStream
		Dim lintLineNo As Integer
		Dim lintCommaPos As Integer
		Dim lclsEmpBFNI As clsSourceEmpBFNI
		Dim lstrEmpNo As String
		Dim lintNoOfDigitsInEmpNo As Integer
		Dim lstrData As String = ""
		Dim lstrLeftChar As String
		Dim lstrRecord As String
		Dim lstrFileDirectory As String

		On Error GoTo PopulateSourceEmployeeBFNIs_Error

		lstrFileDirectory = vstrSourceDirectory & vstrCompanyName

		If rcolSourceEmployeeBFNIs Is Nothing Then
			rcolSourceEmployeeBFNIs = New clsSourceEmpBFNIs
		End If

		lfs = New Scripting.FileSystemObjectClass

		With lfs
			' A missing file is created empty, giving True with nothing added.
			lts = .OpenTextFile(lstrFileDirectory & "\EmployeeBFNI.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)
			With lts

				'is first line of the file read yet?
				lblnFirstLine = True

				While Not .AtEndOfStream

					If lblnFirstLine Then

						'---------------------------------------------------------------
						'--First line of the file is column headers so ignore them.
						lblnFirstLine = False

						'--Read the first line of the file but do not use, so that
						'--we check that file has got other data in it.
						lstrRecord = .ReadLine
						If Not .AtEndOfStream Then
							lstrRecord = .ReadLine
						Else
							Exit While
						End If
						'---------------------------------------------------------------

					Else

						lstrRecord = .ReadLine

					End If

					'--check if the emp no. of the record in file matches the emp.
					'--no. for which data is being leaded
					lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
					If lintCommaPos > 0 Then
						lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
					End If
					lstrEmpNo = Trim(lstrData)
					' A longer number in the file is kept whole, so it matches no other employee's.
					lintNoOfDigitsInEmpNo = vlngEmployeeNoDigits

					If rblnAlphaNumericStaffNumber Then
						lstrEmpNo = Trim(lstrEmpNo)
					Else
						lstrEmpNo = Trim(lstrEmpNo).TrimStart("0"c).PadLeft(lintNoOfDigitsInEmpNo, "0"c)
						' The parameter is passed by value, so the caller's value is unchanged.
						' Repadding on each row gives the same result.
						vstrEmployeeNumber = VB.Right(New String("0", lintNoOfDigitsInEmpNo) & Trim(vstrEmployeeNumber), lintNoOfDigitsInEmpNo)
					End If

					If lstrEmpNo = Trim(vstrEmployeeNumber) Then

						lclsEmpBFNI = rcolSourceEmployeeBFNIs.Add("")

						With lclsEmpBFNI

							' There are 15 columns, taken by position; missing trailing columns
							' are stored as empty.
							For lintLineNo = 1 To 15

								lstrData = ""
								lstrLeftChar = VB.Left(lstrRecord, 1)

								lintCommaPos = InStr(1, lstrRecord, ",", CompareMethod.Binary)
								If lintCommaPos > 0 Then
									lstrData = VB.Left(lstrRecord, lintCommaPos - 1)
								Else
									lstrData = lstrRecord
								End If

								If lstrLeftChar = "" & VB.Chr(34) & "" Then
									If lintCommaPos = 0 Then
									Else
										lintCommaPos = InStr(2, lstrRecord, "" & VB.Chr(34) & "", CompareMethod.Binary)
										If lintCommaPos > 0 Then
											lstrData = VB.Left(lstrRecord, lintCommaPos)
											lintCommaPos = lintCommaPos + 1
										End If
									End If
									lstrData = Replace(lstrData, "" & VB.Chr(34) & "", "")
								End If

								'--remove any leading/trailing spaces
								lstrData = Trim(lstrData)


								Select Case lintLineNo
									Case 1
										.StaffNo = lstrData
									Case 2
										.NICode = lstrData
									Case 3
										.NIGross = lstrData
									Case 4
										.NIEe = lstrData
									Case 5
										.NIEr = lstrData
									Case 6
										.NITotal = lstrData
									Case 7
										.NIEeRebate = lstrData
									Case 8
										.NIErRebate = lstrData
									Case 9
										.NIEarnings = lstrData
									Case 10
										.UpToLELEarnings = lstrData
									Case 11
										.AboveUEL = lstrData
									Case 12
										.NICodeOrder = lstrData
									Case 13
										' The same two file columns are stored in different
										' properties depending on gobjGlobalData.STGreaterThanPT.
										' The file layout does not change, so columns 13 and 14
										' must already be in the order that flag expects.
										If gobjGlobalData.STGreaterThanPT Then
											.LEL2PT = lstrData
										Else
											.LEL2ST = lstrData
										End If
									Case 14
										If gobjGlobalData.STGreaterThanPT Then
											.PT2ST = lstrData
										Else
											.ST2PT = lstrData
										End If
									Case 15
										.ST2UEL = lstrData
								End Select

								If lintCommaPos > 0 Then
									lstrRecord = VB.Mid(lstrRecord, lintCommaPos + 1)
								Else
									lstrRecord = ""
								End If

							Next lintLineNo
						End With

						'--release object from memory
						lclsEmpBFNI = Nothing

					End If

				End While

			End With
		End With

		PopulateSourceEmployeeBFNIs = True

		'--release objects from memory
		lts.Close()
		lts = Nothing
		lfs = Nothing

		Exit Function

PopulateSourceEmployeeBFNIs_Error:

		If Not lts Is Nothing Then lts.Close()

		'--we don't use global error handling for this function
		'--because this function may be called more than once
		'--and global error handling removes call stack
		With Err()
			If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then
				'--if error is raised at this level then
				'--it's source property will be same as the project title
				.Source = "modSource.PopulateSourceEmployeeBFNIs"
			End If

			'--raise the error for a higher level routine to handle
			.Raise(Err.Number, .Source, Err.Description)

		End With

	End Function


End Module
