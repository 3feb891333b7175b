' Binds the properties of auto-enrolment history, average weekly earnings and bank account objects
' to ADODB command input parameters, and reads recordset rows back into typed collections of the
' same objects. Each record type has a pair of functions: an Append function that adds one input
' parameter per non-key property in a fixed order, and a CopyRstToColl function that walks a
' recordset from its first row and builds one object per row. In the copy functions a database
' NULL becomes a sentinel value: -1 for keys and enumerations, 1 January 1800 for dates, False for
' flags, an empty string for text and 0 for gross pay. All six functions re-raise errors with a
' method-qualified source, except that ADO's item-not-found error 3265 is resumed during copying.
Imports System.Math
Imports GALNETECDA
Imports GalneRen
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports System.Runtime.InteropServices.Marshal

Partial Public Class clsQTACBL

#Region " Copy Property Routines (1/1) "


#Region " clsAutoEnrolHistory Property Routines "

	''' <summary>
	''' Adds fourteen input parameters taken from the history object to the caller's command and
	''' returns True. The primary key is not among them. ADO binds parameters by position by
	''' default, so this order must match the placeholders in the query the caller runs. Parameters
	''' are only appended, so calling this twice on the same command leaves duplicate entries.
	''' </summary>
	Private Function AppendAutoEnrolHistoryQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjAutoEnrolHistory As clsAutoEnrolHistory) As Boolean
      On Error GoTo PROC_ERR


      ' The enumeration properties are passed as adInteger, so each is stored as its underlying
      ' numeric value.
      With rcmdTorteTec
         .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjAutoEnrolHistory.FKEmployee))
         .Parameters.Append(.CreateParameter("lngFKpay:", adInteger, adParamInput, , vobjAutoEnrolHistory.FKpay))
         .Parameters.Append(.CreateParameter("dtmTypeDate:", adDate, adParamInput, , vobjAutoEnrolHistory.TypeDate))
         .Parameters.Append(.CreateParameter("lngAutoEnrolType:", adInteger, adParamInput, , vobjAutoEnrolHistory.AutoEnrolType))
         .Parameters.Append(.CreateParameter("dtmCreated:", adDate, adParamInput, , vobjAutoEnrolHistory.Created))
         .Parameters.Append(.CreateParameter("dtmModified:", adDate, adParamInput, , vobjAutoEnrolHistory.Modified))
         .Parameters.Append(.CreateParameter("blnSixteenthBDayLetters:", adBoolean, adParamInput, , vobjAutoEnrolHistory.SixteenthBDayLetters))
         .Parameters.Append(.CreateParameter("dtmPertinentDate:", adDate, adParamInput, , vobjAutoEnrolHistory.PertinentDate))
         .Parameters.Append(.CreateParameter("lngenmLetterStatus:", adInteger, adParamInput, , vobjAutoEnrolHistory.enmLetterStatus))
         .Parameters.Append(.CreateParameter("lngenmSubmissionMethod:", adInteger, adParamInput, , vobjAutoEnrolHistory.enmSubmissionMethod))
         .Parameters.Append(.CreateParameter("dtmSubmissionSent:", adDate, adParamInput, , vobjAutoEnrolHistory.SubmissionSent))
         .Parameters.Append(.CreateParameter("dtmLetterSent:", adDate, adParamInput, , vobjAutoEnrolHistory.LetterSent))
         .Parameters.Append(.CreateParameter("lngenmSubmissionStatus:", adInteger, adParamInput, , vobjAutoEnrolHistory.enmSubmissionStatus))
         .Parameters.Append(.CreateParameter("lngFKAutoEnrolHistoryPreviousYear:", adInteger, adParamInput, , vobjAutoEnrolHistory.FKAutoEnrolHistoryPreviousYear))
      End With

      AppendAutoEnrolHistoryQueryParams = True

PROC_EXIT:
      Exit Function

PROC_ERR:
      ' An error raised inside this application gets this method's name as its source. An error
      ' from ADO or any other component keeps its own source, and both are then raised to the
      ' caller.
      If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendAutoEnrolHistoryQueryParams"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

	''' <summary>
	''' Walks every row from the first and adds one history object per row to a new collection,
	''' which is handed back through rcol. The function returns True when the recordset has at least
	''' one row and False when it is empty, but rcol receives a collection in both cases.
	''' </summary>
	Private Function CopyRstToCollForAutoEnrolHistory(ByRef rst As ADODB.Recordset, ByRef rcol As clsAutoEnrolHistorys) As Boolean
      On Error GoTo PROC_ERR

      Dim colAutoEnrolHistorys As New clsAutoEnrolHistorys
      Dim objAutoEnrolHistory As New clsAutoEnrolHistory

      With rst
         ' BOF on an unread recordset means it has no rows. The MoveFirst call is needed because
         ' the caller may pass a recordset whose cursor is already past the first row.
         If Not .BOF Then
            .MoveFirst()
            Do While Not .EOF
               ' The object returned by Add already belongs to the collection, so each property
               ' set below fills in the stored entry directly.
               objAutoEnrolHistory = colAutoEnrolHistorys.Add("")

               ' NULL keys become -1. For example, a row with no previous-year link gives
               ' FKAutoEnrolHistoryPreviousYear = -1, so callers must test for -1 rather than for
               ' Nothing.
               If IsDBNull(.Fields("lngPKAutoEnrolHistory").Value) Then
                  objAutoEnrolHistory.PKAutoEnrolHistory = -1
               Else
                  objAutoEnrolHistory.PKAutoEnrolHistory = .Fields("lngPKAutoEnrolHistory").Value
               End If
               If IsDBNull(.Fields("lngFKEmployee").Value) Then
                  objAutoEnrolHistory.FKEmployee = -1
               Else
                  objAutoEnrolHistory.FKEmployee = .Fields("lngFKEmployee").Value
               End If
               If IsDBNull(.Fields("lngFKpay").Value) Then
                  objAutoEnrolHistory.FKpay = -1
               Else
                  objAutoEnrolHistory.FKpay = .Fields("lngFKpay").Value
               End If
               ' A NULL date becomes #1/1/1800#. For example, a history row whose letter has not
               ' been sent reads back with LetterSent = 1 January 1800, and code that shows or
               ' compares dates has to treat that value as empty.
               If IsDBNull(.Fields("dtmTypeDate").Value) Then
                  objAutoEnrolHistory.TypeDate = #1/1/1800#
               Else
                  objAutoEnrolHistory.TypeDate = .Fields("dtmTypeDate").Value
               End If
               If IsDBNull(.Fields("lngAutoEnrolType").Value) Then
                  objAutoEnrolHistory.AutoEnrolType = -1
               Else
                  objAutoEnrolHistory.AutoEnrolType = .Fields("lngAutoEnrolType").Value
               End If
               If IsDBNull(.Fields("dtmCreated").Value) Then
                  objAutoEnrolHistory.Created = #1/1/1800#
               Else
                  objAutoEnrolHistory.Created = .Fields("dtmCreated").Value
               End If
               If IsDBNull(.Fields("dtmModified").Value) Then
                  objAutoEnrolHistory.Modified = #1/1/1800#
               Else
                  objAutoEnrolHistory.Modified = .Fields("dtmModified").Value
               End If
               ' A NULL flag reads back as False, so an unset value cannot be told apart from an
               ' explicit False.
               If IsDBNull(.Fields("blnSixteenthBDayLetters").Value) Then
                  objAutoEnrolHistory.SixteenthBDayLetters = False
               Else
                  objAutoEnrolHistory.SixteenthBDayLetters = .Fields("blnSixteenthBDayLetters").Value
               End If
               If IsDBNull(.Fields("dtmPertinentDate").Value) Then
                  objAutoEnrolHistory.PertinentDate = #1/1/1800#
               Else
                  objAutoEnrolHistory.PertinentDate = .Fields("dtmPertinentDate").Value
               End If
               If IsDBNull(.Fields("lngenmLetterStatus").Value) Then
                  objAutoEnrolHistory.enmLetterStatus = -1
               Else
                  objAutoEnrolHistory.enmLetterStatus = .Fields("lngenmLetterStatus").Value
               End If
               If IsDBNull(.Fields("lngenmSubmissionMethod").Value) Then
                  objAutoEnrolHistory.enmSubmissionMethod = -1
               Else
                  objAutoEnrolHistory.enmSubmissionMethod = .Fields("lngenmSubmissionMethod").Value
               End If
               If IsDBNull(.Fields("dtmSubmissionSent").Value) Then
                  objAutoEnrolHistory.SubmissionSent = #1/1/1800#
               Else
                  objAutoEnrolHistory.SubmissionSent = .Fields("dtmSubmissionSent").Value
               End If
               If IsDBNull(.Fields("dtmLetterSent").Value) Then
                  objAutoEnrolHistory.LetterSent = #1/1/1800#
               Else
                  objAutoEnrolHistory.LetterSent = .Fields("dtmLetterSent").Value
               End If
               If IsDBNull(.Fields("lngenmSubmissionStatus").Value) Then
                  objAutoEnrolHistory.enmSubmissionStatus = -1
               Else
                  objAutoEnrolHistory.enmSubmissionStatus = .Fields("lngenmSubmissionStatus").Value
               End If
               If IsDBNull(.Fields("lngFKAutoEnrolHistoryPreviousYear").Value) Then
                  objAutoEnrolHistory.FKAutoEnrolHistoryPreviousYear = -1
               Else
                  objAutoEnrolHistory.FKAutoEnrolHistoryPreviousYear = .Fields("lngFKAutoEnrolHistoryPreviousYear").Value
               End If

               ' Without this step EOF never becomes true and the loop keeps adding objects for
               ' the same row.
               .MoveNext()
            Loop

            objAutoEnrolHistory = Nothing
            CopyRstToCollForAutoEnrolHistory = True
         Else
            CopyRstToCollForAutoEnrolHistory = False
         End If
      End With

      ' The assignment sits outside the BOF test, so even an empty recordset gives the caller an
      ' empty collection instead of Nothing.
      rcol = colAutoEnrolHistorys

PROC_EXIT:
      ' Clearing the locals only drops this method's references. The collection stays reachable
      ' through rcol.
      objAutoEnrolHistory = Nothing
      colAutoEnrolHistorys = Nothing
      Exit Function

PROC_ERR:
      ' Error 3265 is ADO's item-not-found error, raised when a named field is absent from the
      ' recordset. Resuming lets a query that omits some columns still be copied instead of
      ' failing the whole call.
      If Err.Number = 3265 Then Resume Next
      ' The comparison ignores case and uses the application title, whereas the Append functions
      ' compare against the assembly name.
      If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForAutoEnrolHistory"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

#End Region


#Region " clsAverageWeeklyEarnings Property Routines "

   ''' <summary>
   ''' Adds five input parameters from the earnings object in positional order and returns True. As
   ''' with the other Append functions, the primary key is not among them.
   ''' </summary>
   Private Function AppendAverageWeeklyEarningsQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjAverageWeeklyEarnings As clsAverageWeeklyEarnings) As Boolean
      On Error GoTo PROC_ERR


      With rcmdTorteTec
         .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjAverageWeeklyEarnings.FKEmployee))
         .Parameters.Append(.CreateParameter("lngFKUser:", adInteger, adParamInput, , vobjAverageWeeklyEarnings.FKUser))
         .Parameters.Append(.CreateParameter("dtmPayslipDate:", adDate, adParamInput, , vobjAverageWeeklyEarnings.PayslipDate))
         ' Gross pay is bound as adDouble, so it travels as a floating-point value rather than a
         ' fixed decimal.
         .Parameters.Append(.CreateParameter("dblGrossPay:", adDouble, adParamInput, , vobjAverageWeeklyEarnings.GrossPay))
         .Parameters.Append(.CreateParameter("lngFKAverageWeeklyEarningsPreviousYear:", adInteger, adParamInput, , vobjAverageWeeklyEarnings.FKAverageWeeklyEarningsPreviousYear))
      End With

      AppendAverageWeeklyEarningsQueryParams = True

PROC_EXIT:
      Exit Function

PROC_ERR:
      If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendAverageWeeklyEarningsQueryParams"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

   ''' <summary>
   ''' Follows the same pattern as the history copy: one earnings object per row, NULLs replaced by
   ''' sentinels, and the result returned through rcol. The function returns False for an empty
   ''' recordset.
   ''' </summary>
   Private Function CopyRstToCollForAverageWeeklyEarnings(ByRef rst As ADODB.Recordset, ByRef rcol As clsAverageWeeklyEarningss) As Boolean
      On Error GoTo PROC_ERR

      Dim colAverageWeeklyEarnings As New clsAverageWeeklyEarningss
      Dim objAverageWeeklyEarnings As New clsAverageWeeklyEarnings

      With rst
         If Not .BOF Then
            .MoveFirst()
            Do While Not .EOF
               objAverageWeeklyEarnings = colAverageWeeklyEarnings.Add("")

               If IsDBNull(.Fields("lngPKAverageWeeklyEarnings").Value) Then
                  objAverageWeeklyEarnings.PKAverageWeeklyEarnings = -1
               Else
                  objAverageWeeklyEarnings.PKAverageWeeklyEarnings = .Fields("lngPKAverageWeeklyEarnings").Value
               End If
               If IsDBNull(.Fields("lngFKEmployee").Value) Then
                  objAverageWeeklyEarnings.FKEmployee = -1
               Else
                  objAverageWeeklyEarnings.FKEmployee = .Fields("lngFKEmployee").Value
               End If
               If IsDBNull(.Fields("lngFKUser").Value) Then
                  objAverageWeeklyEarnings.FKUser = -1
               Else
                  objAverageWeeklyEarnings.FKUser = .Fields("lngFKUser").Value
               End If
               If IsDBNull(.Fields("dtmPayslipDate").Value) Then
                  objAverageWeeklyEarnings.PayslipDate = #1/1/1800#
               Else
                  objAverageWeeklyEarnings.PayslipDate = .Fields("dtmPayslipDate").Value
               End If
               ' A NULL gross pay becomes 0, so a missing figure reads back the same as a real
               ' zero payslip.
               If IsDBNull(.Fields("dblGrossPay").Value) Then
                  objAverageWeeklyEarnings.GrossPay = 0
               Else
                  objAverageWeeklyEarnings.GrossPay = .Fields("dblGrossPay").Value
               End If
               If IsDBNull(.Fields("lngFKAverageWeeklyEarningsPreviousYear").Value) Then
                  objAverageWeeklyEarnings.FKAverageWeeklyEarningsPreviousYear = -1
               Else
                  objAverageWeeklyEarnings.FKAverageWeeklyEarningsPreviousYear = .Fields("lngFKAverageWeeklyEarningsPreviousYear").Value
               End If

               .MoveNext()
            Loop

            objAverageWeeklyEarnings = Nothing
            CopyRstToCollForAverageWeeklyEarnings = True
         Else
            CopyRstToCollForAverageWeeklyEarnings = False
         End If
      End With

      ' Assigned after the BOF test, so an empty recordset also yields a valid, empty collection.
      rcol = colAverageWeeklyEarnings

PROC_EXIT:
      objAverageWeeklyEarnings = Nothing
      colAverageWeeklyEarnings = Nothing
      Exit Function

PROC_ERR:
      ' A recordset that lacks one of these named columns is still copied rather than aborting the
      ' loop.
      If Err.Number = 3265 Then Resume Next
      If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForAverageWeeklyEarnings"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

#End Region


#Region " clsBankAccount Property Routines "

	''' <summary>
	''' Adds seven input parameters from the bank account object in positional order and returns
	''' True. Text properties are bound as adVarChar with explicit sizes of 15, 50, 25 and 25
	''' characters, which callers should keep in line with the column widths.
	''' </summary>
	Private Function AppendBankAccountQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjBankAccount As clsBankAccount) As Boolean
      On Error GoTo PROC_ERR


      With rcmdTorteTec
         .Parameters.Append(.CreateParameter("lngFKLUBank:", adInteger, adParamInput, , vobjBankAccount.FKLUBank))
         ' A Nothing string is replaced with an empty string before it is bound. For example, an
         ' account with no number set is sent as a zero-length varchar of declared size 15 instead
         ' of a null value.
         If vobjBankAccount.BankAccountNo Is Nothing Then vobjBankAccount.BankAccountNo = ""
         .Parameters.Append(.CreateParameter("strBankAccountNo:", adVarChar, adParamInput, 15, vobjBankAccount.BankAccountNo))
         If vobjBankAccount.BankAccountName Is Nothing Then vobjBankAccount.BankAccountName = ""
         .Parameters.Append(.CreateParameter("strBankAccountName:", adVarChar, adParamInput, 50, vobjBankAccount.BankAccountName))
         If vobjBankAccount.BSocRollNo Is Nothing Then vobjBankAccount.BSocRollNo = ""
         .Parameters.Append(.CreateParameter("strBSocRollNo:", adVarChar, adParamInput, 25, vobjBankAccount.BSocRollNo))
         If vobjBankAccount.BOBSAutopayNo Is Nothing Then vobjBankAccount.BOBSAutopayNo = ""
         .Parameters.Append(.CreateParameter("strBOBSAutopayNo:", adVarChar, adParamInput, 25, vobjBankAccount.BOBSAutopayNo))
         ' The Blank flag is bound as adBoolean, after the four text parameters and before the
         ' previous-year key.
         .Parameters.Append(.CreateParameter("blnBlank:", adBoolean, adParamInput, , vobjBankAccount.Blank))
         .Parameters.Append(.CreateParameter("lngFKBankAccountPreviousYear:", adInteger, adParamInput, , vobjBankAccount.FKBankAccountPreviousYear))
      End With

      AppendBankAccountQueryParams = True

PROC_EXIT:
      Exit Function

PROC_ERR:
      If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendBankAccountQueryParams"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

	''' <summary>
	''' Builds a bank account collection from the recordset in the same way as the other copy
	''' functions. NULL text columns read back as empty strings, so a missing account number and a
	''' stored empty one look the same to callers.
	''' </summary>
	Private Function CopyRstToCollForBankAccount(ByRef rst As ADODB.Recordset, ByRef rcol As clsBankAccounts) As Boolean
      On Error GoTo PROC_ERR

      Dim colBankAccounts As New clsBankAccounts
      Dim objBankAccount As New clsBankAccount

      With rst
         If Not .BOF Then
            .MoveFirst()
            Do While Not .EOF
               ' Each new entry comes from the collection's Add, so the object below is already
               ' stored before its properties are set.
               objBankAccount = colBankAccounts.Add("")

               If IsDBNull(.Fields("lngPKBankAccount").Value) Then
                  objBankAccount.PKBankAccount = -1
               Else
                  objBankAccount.PKBankAccount = .Fields("lngPKBankAccount").Value
               End If
               If IsDBNull(.Fields("lngFKLUBank").Value) Then
                  objBankAccount.FKLUBank = -1
               Else
                  objBankAccount.FKLUBank = .Fields("lngFKLUBank").Value
               End If
               ' Empty strings here mirror the Append function, which turns Nothing into empty
               ' strings before binding, so saving and reading an account gives back the same
               ' values.
               If IsDBNull(.Fields("strBankAccountNo").Value) Then
                  objBankAccount.BankAccountNo = ""
               Else
                  objBankAccount.BankAccountNo = .Fields("strBankAccountNo").Value
               End If
               If IsDBNull(.Fields("strBankAccountName").Value) Then
                  objBankAccount.BankAccountName = ""
               Else
                  objBankAccount.BankAccountName = .Fields("strBankAccountName").Value
               End If
               If IsDBNull(.Fields("strBSocRollNo").Value) Then
                  objBankAccount.BSocRollNo = ""
               Else
                  objBankAccount.BSocRollNo = .Fields("strBSocRollNo").Value
               End If
               If IsDBNull(.Fields("strBOBSAutopayNo").Value) Then
                  objBankAccount.BOBSAutopayNo = ""
               Else
                  objBankAccount.BOBSAutopayNo = .Fields("strBOBSAutopayNo").Value
               End If
               ' A NULL Blank reads back as False, matching the default for other flag columns in
               ' this file.
               If IsDBNull(.Fields("blnBlank").Value) Then
                  objBankAccount.Blank = False
               Else
                  objBankAccount.Blank = .Fields("blnBlank").Value
               End If
               If IsDBNull(.Fields("lngFKBankAccountPreviousYear").Value) Then
                  objBankAccount.FKBankAccountPreviousYear = -1
               Else
                  objBankAccount.FKBankAccountPreviousYear = .Fields("lngFKBankAccountPreviousYear").Value
               End If

               .MoveNext()
            Loop

            objBankAccount = Nothing
            CopyRstToCollForBankAccount = True
         Else
            CopyRstToCollForBankAccount = False
         End If
      End With

      ' Returned whether or not any rows were read, so the caller should check the Boolean result,
      ' not rcol, to tell whether accounts were found.
      rcol = colBankAccounts

PROC_EXIT:
      objBankAccount = Nothing
      colBankAccounts = Nothing
      Exit Function

PROC_ERR:
      ' A column absent from the recordset does not end the copy of the remaining rows.
      If Err.Number = 3265 Then Resume Next
      If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForBankAccount"
      Err.Raise(Err.Number, Err.Source, Err.Description)
      Resume PROC_EXIT
   End Function

#End Region

#End Region

End Class
