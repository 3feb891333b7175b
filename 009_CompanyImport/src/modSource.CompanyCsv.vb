' Reads a company's Company.csv file and loads its columns into a clsSourceCompany object that the
' caller passes by reference. PopulateSourceCompanyClass skips the heading row, then splits each
' later row into 68 comma-separated fields with a small hand-written parser that lets a field be
' wrapped in double quotes so it can hold commas. Each field's position is routed through a Select
' Case to one property, with per-column checks for yes/no flags, numeric ranges, dates and
' 40-character limits. Rejected or truncated values are reported through WriteToFile, tagged with
' the company name read earlier from column 1 of the same row. Every data row writes into the same
' object, and errors close the file and are raised again with this function named as the source.
Imports Scripting

Partial Module modSource


    ''' <summary>
    ''' Returns True once the whole file has been read; no path returns False, because Trap_Error
    ''' raises every runtime error again. vstrSourceDirectory and vstrCompanyName are joined with no
    ''' separator, so the directory must already end in a backslash for the path to reach the
    ''' company folder.
    ''' </summary>
    Public Function PopulateSourceCompanyClass(ByVal vstrSourceDirectory As String, ByVal vstrCompanyName As String, ByRef robjSourceCompany As clsSourceCompany) As Boolean

        ' Every runtime error below jumps to Trap_Error, including a failed file open and any
        ' conversion error raised when text is assigned to a typed property.
        On Error GoTo Trap_Error

        ' Marks where the current field ends in strLine: the first comma, or for a quoted field
        ' the character just past the closing quote. A value of 0 means this field runs to the end
        ' of the line.
        Dim lngInputPos As Integer
        ' True until the heading row has been read, and cleared on the first pass of the read
        ' loop.
        Dim blnEarnings As Boolean
        Dim strCompanyDirectory As String
        Dim strCurrentCharacter As String
        Dim strLine As String
        Dim strColumnData As String
        ' Position of the field being parsed, from 1 to 68; it alone selects the target property.
        Dim lngTemp As Integer
        Dim objFileSystemObject As Scripting.FileSystemObject
        Dim objTextStream As Scripting.TextStream

        ' The folder is the source directory with the company name appended, and Company.csv is
        ' read from inside it.
        strCompanyDirectory = vstrSourceDirectory & vstrCompanyName

        ' An existing object from the caller is reused, so any property the file leaves unassigned
        ' (a blank AE group, an invalid date, an out-of-range postponement) keeps the value it
        ' already had.
        If robjSourceCompany Is Nothing Then
            robjSourceCompany = New clsSourceCompany()
        End If

        ' The Scripting runtime's FileSystemObject is created through its interop class; only
        ' OpenTextFile is used from it.
        objFileSystemObject = New Scripting.FileSystemObjectClass

        With objFileSystemObject

        ' Opens the file as ASCII (TristateFalse) for reading. Because the Create flag is True, a
        ' missing Company.csv is created empty instead of raising an error; the loop then never
        ' runs and the function returns True with the object unchanged.
        objTextStream = .OpenTextFile(strCompanyDirectory & "\Company.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)

        With robjSourceCompany

        With objTextStream

            ' Set before the loop so the heading row is consumed exactly once, on the first pass.
            blnEarnings = True

            ' Each pass parses one data row into the same robjSourceCompany, so when a file has
            ' several data rows the last row's values stay, except in columns where that row skips
            ' assignment.
            While objTextStream.AtEndOfStream <> True

                'Heading Line or ?
                If blnEarnings Then
                    ' The first line is treated as headings and discarded, and the first data row
                    ' is read straight after it. A file holding only a heading leaves the loop
                    ' without assigning anything.
                    blnEarnings = False
                    strLine = objTextStream.ReadLine()
                    ' load first record
                    If objTextStream.AtEndOfStream <> True Then
                        strLine = objTextStream.ReadLine()
                    Else
                        Exit While
                    End If

                Else
                    ' Later passes read one row each; a blank line gives 68 empty fields, which
                    ' sets every yes/no flag to False and takes the other blank-value branches.
                    strLine = objTextStream.ReadLine()
                End If

                ' Exactly 68 fields are taken from each row, and any text past the 68th is
                ' ignored. When a row has fewer fields, strLine becomes empty and each remaining
                ' column is processed as an empty string, so the blank-value branches below run
                ' (for example PayslipType NotSet, BFEmpAllowance 0).
                For lngTemp = 1 To 68

                    strColumnData = ""
                    ' The first character is captured before the field is cut, so the quote check
                    ' below tests the start of this field.
                    strCurrentCharacter = Left(strLine, 1)

                    ' InStr is 1-based and returns 0 when no comma remains, in which case the
                    ' whole remaining line becomes the field.
                    lngInputPos = InStr(1, strLine, ",")

                    If lngInputPos > 0 Then
                        strColumnData = Left(strLine, lngInputPos - 1)
                    Else
                        strColumnData = strLine
                    End If

                    ' A field starting with a double quote may contain commas. If no comma is
                    ' left, the whole remainder is the field. Otherwise the closing quote is
                    ' searched for from position 2 and the field runs up to it. Example: for
                    ' "North, South",Main St the first comma is at 6 but the closing quote is at
                    ' 13, so the field is "North, South" and lngInputPos becomes 14, the comma
                    ' after it.
                    If strCurrentCharacter = """" Then
                        If lngInputPos = 0 Then
                        Else
                            ' If no closing quote is found, lngInputPos keeps the first comma, so
                            ' the field is cut there just as an unquoted field would be.
                            lngInputPos = InStr(2, strLine, """")
                            If lngInputPos > 0 Then
                                strColumnData = Left(strLine, lngInputPos)
                                ' Moves to the character after the closing quote, which the
                                ' advance step at the end of the loop skips as the separator.
                                lngInputPos = lngInputPos + 1
                            End If
                        End If
                        ' Every double quote is removed, including any inside the value, so
                        ' "North, South" is stored as North, South.
                        strColumnData = Replace(strColumnData, """", "")
                    End If

                    ' Every value is trimmed here before the Select Case, so the later blank
                    ' checks and the Len limits work on trimmed text.
                    strColumnData = Trim(strColumnData)

                    ' Fields are matched to properties by position only, so the file's column
                    ' order must follow these cases; the heading text is never consulted.
                    Select Case lngTemp
                        Case 1
                            ' Column 1 is assigned first, so the truncation and format messages
                            ' for later columns in the same row can include the company name.
                            robjSourceCompany.CompanyName = strColumnData
                        Case 2
                            robjSourceCompany.Address1 = strColumnData
                        Case 3
                            robjSourceCompany.Address2 = strColumnData
                        Case 4
                            robjSourceCompany.Address3 = strColumnData
                        Case 5
                            robjSourceCompany.Address4 = strColumnData
                        Case 6
                            robjSourceCompany.PostCode = strColumnData
                        Case 7
                            robjSourceCompany.Country = strColumnData
                        Case 8
                            robjSourceCompany.PhoneNumber = strColumnData
                        Case 9
                            robjSourceCompany.TaxDistrict = strColumnData
                        Case 10
                            robjSourceCompany.TaxRef = strColumnData
                        Case 11
                            robjSourceCompany.TaxDistName = strColumnData
                        Case 12
                            ' Non-numeric text for NICMethod (and CalculationType below) is stored
                            ' as an empty string rather than as the raw value.
                            If IsNumeric(strColumnData) Then
                                robjSourceCompany.NICMethod = strColumnData
                            Else
                                robjSourceCompany.NICMethod = ""
                            End If
                        Case 13
                            If IsNumeric(strColumnData) Then
                                robjSourceCompany.CalculationType = strColumnData
                            Else
                                robjSourceCompany.CalculationType = ""
                            End If
                        Case 14
                            robjSourceCompany.BankName = strColumnData
                        Case 15
                            robjSourceCompany.BankSortCode = strColumnData
                        Case 16
                            robjSourceCompany.BankBranch = strColumnData
                        Case 17
                            robjSourceCompany.BankAccountNo = strColumnData
                        Case 18
                            robjSourceCompany.BankAccountName = strColumnData
                        Case 19
                            robjSourceCompany.BSocRollNo = strColumnData
                        Case 20
                            robjSourceCompany.BOBSAutopayNo = strColumnData
                        Case 21
                            If Trim(strColumnData) = "" Then
                                robjSourceCompany.PayFrequency = ""
                            Else
                                robjSourceCompany.PayFrequency = strColumnData
                            End If
                        Case 22
                            robjSourceCompany.ClientNumber = strColumnData
                        Case 23
                            robjSourceCompany.Section = strColumnData
                        Case 24
                            robjSourceCompany.EmailAddress = strColumnData
                        Case 25
                            robjSourceCompany.AccountOfficeRef = strColumnData
                        Case 26
                            robjSourceCompany.AccountOffice = strColumnData
                        Case 27
                            ' A password longer than 40 characters keeps only its first 40. The
                            ' log line names the company but not the password.
                            If Len(strColumnData) > 40 Then
                                robjSourceCompany.EmailPassword = Left(strColumnData, 40)
                                WriteToFile("Email Password truncated to 40 characters. - " & robjSourceCompany.CompanyName, False, "")
                            Else
                                robjSourceCompany.EmailPassword = strColumnData
                            End If

                        Case 28
                            robjSourceCompany.UserDefinedLabel1 = strColumnData
                        Case 29
                            robjSourceCompany.UserDefinedLabel2 = strColumnData
                        Case 30
                            robjSourceCompany.UserDefinedLabel3 = strColumnData
                        Case 31
                            robjSourceCompany.UserDefinedLabel4 = strColumnData
                        Case 32
                            robjSourceCompany.UserDefinedLabel5 = strColumnData
                        Case 33
                            robjSourceCompany.ECON = strColumnData


                        Case 34
                            robjSourceCompany.ECONSuffix = strColumnData

                        Case 35
                            ' A blank payslip type maps to NotSet; any other text is converted
                            ' when it is assigned to the property.
                            If strColumnData = "" Then
                                robjSourceCompany.PayslipType = clsSourceCompany.enmPayslipType.NotSet
                            Else
                                robjSourceCompany.PayslipType = strColumnData
                            End If

                        Case 36
                            robjSourceCompany.COTAXUTR = strColumnData

                        Case 37
                            robjSourceCompany.SAUTR = strColumnData

                        Case 38
                            strColumnData = Trim(strColumnData)
                            ' A blank start date, or one that IsDate rejects, is skipped without a
                            ' log entry and leaves DutyStart as it was. Only text that IsDate
                            ' accepts is converted with CDate.
                            If Trim(strColumnData) = "" Then
                                ' Do nothing
                            Else
                                If IsDate(strColumnData) Then
                                    robjSourceCompany.DutyStart = CDate(strColumnData)
                                End If
                            End If

                        Case 39
                            strColumnData = Trim(strColumnData)
                            robjSourceCompany.PensionFundName = strColumnData

                        Case 40
                            ' Yes/no columns compare the upper-cased text with YES or Y; NO, N,
                            ' blank and any other text all give False. Columns 43, 48, 50, 55, 57,
                            ' 62, 64 and 66 use the same rule.
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.AllowTalmevikAssessWorkers = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.AllowTalmevikAssessWorkers = True
                            Else
                                robjSourceCompany.AllowTalmevikAssessWorkers = False
                            End If

                        Case 41
                            strColumnData = Trim(strColumnData)

                            ' A value over 40 characters is cut to 40 and logged with the full
                            ' original text. A blank value leaves AEGroup unassigned rather than
                            ' clearing it.
                            If Len(strColumnData) > 40 And Not Len(strColumnData) = 0 Then
                                robjSourceCompany.AEGroup = Left(strColumnData, 40)
                                WriteToFile("AE Group truncated to 40 characters. - " & robjSourceCompany.CompanyName & " , " & strColumnData, False, "")
                            ElseIf Len(strColumnData) = 0 Then
                            Else
                                robjSourceCompany.AEGroup = strColumnData
                            End If

                        Case 42
                            strColumnData = Trim(strColumnData)

                            ' Payment source follows the same 40-character truncation and
                            ' blank-skip rule as the AE group.
                            If Len(strColumnData) > 40 And Not Len(strColumnData) = 0 Then
                                robjSourceCompany.PaymentSource = Left(strColumnData, 40)
                                WriteToFile("Payment Source truncated to 40 characters. - " & robjSourceCompany.CompanyName & " , " & strColumnData, False, "")
                            ElseIf Len(strColumnData) = 0 Then
                            Else
                                robjSourceCompany.PaymentSource = strColumnData
                            End If

                        Case 43
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.PostponeAssessonStaging = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.PostponeAssessonStaging = True
                            Else
                                robjSourceCompany.PostponeAssessonStaging = False
                            End If
                        Case 44
                            Dim lngWeeklyPostponement As Integer
                            ' Weekly postponement is stored only when it is numeric, greater than
                            ' 0 and at most 12. For example 4 is stored, while 0 or 13 is dropped
                            ' without a log entry and the property keeps its value. AndAlso stops
                            ' before CDbl when the text is not numeric.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                CDbl(strColumnData) <= 12 AndAlso CDbl(strColumnData) > 0 Then
                                lngWeeklyPostponement = 1
                            Else
                                lngWeeklyPostponement = 0
                            End If
                            ' The Integer flag is used as a Boolean here: any non-zero value means
                            ' the text is stored.
                            If lngWeeklyPostponement Then robjSourceCompany.WeeklyPostponement = strColumnData

                        Case 45
                            Dim lngTwoWeeklyPostponement As Integer
                            ' Two-weekly values are checked by substring, not by numeric value:
                            ' numeric text containing 2, 4, 6, 8, 10 or 12 anywhere is stored. So
                            ' 4 is accepted, 3 is rejected, and 14 is accepted because it contains
                            ' 4.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("6") Or strColumnData.Contains("8") Or _
                                strColumnData.Contains("10") Or strColumnData.Contains("12")) Then
                                lngTwoWeeklyPostponement = 1
                            Else
                                lngTwoWeeklyPostponement = 0
                            End If
                            If lngTwoWeeklyPostponement Then robjSourceCompany.TwoWeeklyPostponement = strColumnData

                        Case 46
                            Dim lngFourWeeklyPostponement As Integer
                            ' A four-weekly value passes if its numeric text contains 2, 4, 8 or
                            ' 12; for example 8 is stored and 6 is ignored.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("8") Or strColumnData.Contains("12")) Then
                                lngFourWeeklyPostponement = 1
                            Else
                                lngFourWeeklyPostponement = 0
                            End If
                            If lngFourWeeklyPostponement Then robjSourceCompany.FourWeeklyPostponement = strColumnData
                        Case 47
                            Dim lngMonthlyPostponement As Integer
                            ' A monthly value passes if its numeric text contains 1, 2 or 3; for
                            ' example 3 is stored and 5 is ignored.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("1") Or _
                                strColumnData.Contains("2") Or strColumnData.Contains("3")) Then
                                lngMonthlyPostponement = 1
                            Else
                                lngMonthlyPostponement = 0
                            End If
                            If lngMonthlyPostponement Then robjSourceCompany.MonthlyPostponement = strColumnData

                        Case 48
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.DefineOwnPostponementOnStaging = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.DefineOwnPostponementOnStaging = True
                            Else
                                robjSourceCompany.DefineOwnPostponementOnStaging = False
                            End If
                        Case 49
                            strColumnData = Trim(strColumnData)
                            ' A blank delay date is reset to the shared default date constant
                            ' rather than left unchanged. A valid date is assigned as text for the
                            ' property to convert, and invalid text is logged and leaves the
                            ' previous value.
                            If Trim(strColumnData) = "" Then
                                robjSourceCompany.DelayAssessmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            Else
                                If IsDate(strColumnData) Then
                                    robjSourceCompany.DelayAssessmentDate = strColumnData
                                Else
                                    WriteToFile("Delay Assessment Date is in an invalid format - " & robjSourceCompany.CompanyName & " , " & strColumnData, False, "")
                                End If
                            End If
                        Case 50
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.PostponeNewEmployees = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.PostponeNewEmployees = True
                            Else
                                robjSourceCompany.PostponeNewEmployees = False
                            End If
                        Case 51
                            Dim lngWeeklyPostponementNewEmp As Integer
                            ' Columns 51 to 54 apply the rules of columns 44 to 47 to the
                            ' new-employee postponement properties.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                CDbl(strColumnData) <= 12 AndAlso CDbl(strColumnData) > 0 Then
                                lngWeeklyPostponementNewEmp = 1
                            Else
                                lngWeeklyPostponementNewEmp = 0
                            End If
                            If lngWeeklyPostponementNewEmp Then robjSourceCompany.WeeklyPostponementNewEmp = strColumnData
                        Case 52
                            Dim lngTwoWeeklyPostponementNewEmp As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("6") Or strColumnData.Contains("8") Or _
                                strColumnData.Contains("10") Or strColumnData.Contains("12")) Then
                                lngTwoWeeklyPostponementNewEmp = 1
                            Else
                                lngTwoWeeklyPostponementNewEmp = 0
                            End If
                            If lngTwoWeeklyPostponementNewEmp Then robjSourceCompany.TwoWeeklyPostponementNewEmp = strColumnData
                        Case 53
                            Dim lngFourWeeklyPostponementNewEmp As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("8") Or strColumnData.Contains("12")) Then
                                lngFourWeeklyPostponementNewEmp = 1
                            Else
                                lngFourWeeklyPostponementNewEmp = 0
                            End If
                            If lngFourWeeklyPostponementNewEmp Then robjSourceCompany.FourWeeklyPostponementNewEmp = strColumnData
                        Case 54
                            Dim lngMonthlyPostponementNewEmp As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("1") Or _
                                strColumnData.Contains("2") Or strColumnData.Contains("3")) Then
                                lngMonthlyPostponementNewEmp = 1
                            Else
                                lngMonthlyPostponementNewEmp = 0
                            End If
                            If lngMonthlyPostponementNewEmp Then robjSourceCompany.MonthlyPostponementNewEmp = strColumnData
                        Case 55
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.WholeMonthPostponementOnNewEmp = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.WholeMonthPostponementOnNewEmp = True
                            Else
                                robjSourceCompany.WholeMonthPostponementOnNewEmp = False
                            End If
                        Case 56
                            ' PostponeAllNewEmps is set only from non-blank numeric text; any
                            ' other value leaves it unchanged and is not logged.
                            If Not Trim(strColumnData) = "" And IsNumeric(strColumnData) Then
                                robjSourceCompany.PostponeAllNewEmps = strColumnData
                            End If
                        Case 57
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.EnableEJPostponement = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.EnableEJPostponement = True
                            Else
                                robjSourceCompany.EnableEJPostponement = False
                            End If
                        Case 58
                            Dim lngWeeklyPostponementEJ As Integer
                            ' Columns 58 to 61 repeat the weekly, two-weekly, four-weekly and
                            ' monthly rules of columns 44 to 47 for the EJ postponement
                            ' properties.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                CDbl(strColumnData) <= 12 AndAlso CDbl(strColumnData) > 0 Then
                                lngWeeklyPostponementEJ = 1
                            Else
                                lngWeeklyPostponementEJ = 0
                            End If
                            If lngWeeklyPostponementEJ Then robjSourceCompany.WeeklyPostponementEJ = strColumnData

                        Case 59
                            Dim lngTwoWeeklyPostponementEJ As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("6") Or strColumnData.Contains("8") Or _
                                strColumnData.Contains("10") Or strColumnData.Contains("12")) Then
                                lngTwoWeeklyPostponementEJ = 1
                            Else
                                lngTwoWeeklyPostponementEJ = 0
                            End If
                            If lngTwoWeeklyPostponementEJ Then robjSourceCompany.TwoWeeklyPostponementEJ = strColumnData


                        Case 60
                            Dim lngFourWeeklyPostponementEJ As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("4") Or _
                                strColumnData.Contains("8") Or strColumnData.Contains("12")) Then
                                lngFourWeeklyPostponementEJ = 1
                            Else
                                lngFourWeeklyPostponementEJ = 0
                            End If
                            If lngFourWeeklyPostponementEJ Then robjSourceCompany.FourWeeklyPostponementEJ = strColumnData
                        Case 61
                            Dim lngMonthlyPostponementEJ As Integer
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                (strColumnData.Contains("2") Or strColumnData.Contains("1") Or _
                                strColumnData.Contains("2") Or strColumnData.Contains("3")) Then
                                lngMonthlyPostponementEJ = 1
                            Else
                                lngMonthlyPostponementEJ = 0
                            End If
                            If lngMonthlyPostponementEJ Then robjSourceCompany.MonthlyPostponementEJ = strColumnData

                        Case 62
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.WholeMonthPostponementOnEJ = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.WholeMonthPostponementOnEJ = True
                            Else
                                robjSourceCompany.WholeMonthPostponementOnEJ = False
                            End If

                        Case 63
                            ' PostponeAllEJs follows the same rule as column 56: only non-blank
                            ' numeric text is stored.
                            If Not Trim(strColumnData) = "" And IsNumeric(strColumnData) Then
                                robjSourceCompany.PostponeAllEJs = strColumnData
                            End If
                        Case 64
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.ProRataAgreement = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.ProRataAgreement = True
                            Else
                                robjSourceCompany.ProRataAgreement = False
                            End If
                        Case 65
                            ' Numeric text is compared as a string with CStr of each enum member,
                            ' which gives the member's underlying number. Only an exact match
                            ' selects OneMonth; every other value, numeric or not, falls back to
                            ' AutoEnrolmentPeriod.
                            If IsNumeric(strColumnData) Then
                                Select Case strColumnData
                                    Case CStr(GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.OneMonth)
                                        robjSourceCompany.enmPayPeriodPRPType = GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.OneMonth
                                    Case CStr(GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.AutoEnrolmentPeriod)
                                        robjSourceCompany.enmPayPeriodPRPType = GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.AutoEnrolmentPeriod
                                    Case Else
                                        robjSourceCompany.enmPayPeriodPRPType = GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.AutoEnrolmentPeriod
                                End Select
                            Else
                                robjSourceCompany.enmPayPeriodPRPType = GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.AutoEnrolmentPeriod
                            End If
                        Case 66
                            If UCase(Trim(strColumnData)) = "NO" Or UCase(Trim(strColumnData)) = "N" Then
                                robjSourceCompany.UsePayrollGroupsForReportDistribution = False
                            ElseIf UCase(Trim(strColumnData)) = "YES" Or UCase(Trim(strColumnData)) = "Y" Then
                                robjSourceCompany.UsePayrollGroupsForReportDistribution = True
                            Else
                                robjSourceCompany.UsePayrollGroupsForReportDistribution = False
                            End If
                        Case 67
                            Dim lngBFEmpAllowance As Integer
                            ' Any non-blank numeric brought-forward allowance is stored, with no
                            ' range check. A blank value gives 0, and other text is logged and
                            ' leaves the property unchanged.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) Then
                                lngBFEmpAllowance = 1
                            Else
                                lngBFEmpAllowance = 0
                            End If
                            If lngBFEmpAllowance Then
                                robjSourceCompany.BFEmpAllowance = strColumnData
                            Else
                                If Trim(strColumnData).Length = 0 Then
                                    robjSourceCompany.BFEmpAllowance = 0
                                Else
                                    WriteToFile("Employment Allowance BF Amount is in an invalid format - " & robjSourceCompany.CompanyName & " , " & strColumnData, False, "")
                                End If
                            End If
                        Case 68
                            Dim lngBFEAPeriod As Integer
                            ' The brought-forward period accepts numbers from 0 to 12 inclusive,
                            ' so unlike the postponement columns, 0 is valid. A blank value gives
                            ' 0; out-of-range or non-numeric text such as 13 is logged and not
                            ' stored.
                            If Trim(strColumnData).Length > 0 AndAlso _
                                IsNumeric(strColumnData) AndAlso _
                                CDbl(strColumnData) >= 0 AndAlso CDbl(strColumnData) <= 12 Then
                                lngBFEAPeriod = 1
                            Else
                                lngBFEAPeriod = 0
                            End If
                            If lngBFEAPeriod Then
                                robjSourceCompany.EABroughtForwardPeriod = strColumnData
                            Else
                                If Trim(strColumnData).Length = 0 Then
                                    robjSourceCompany.EABroughtForwardPeriod = 0
                                Else
                                    WriteToFile("Employment Allowance BF Period is in an invalid format - " & robjSourceCompany.CompanyName & " , " & strColumnData, False, "")
                                End If
                            End If

                    End Select

                    ' Drops this field and its separator, because Mid from lngInputPos + 1 starts
                    ' just past the comma. When lngInputPos is 0 the line is used up, so every
                    ' remaining column of this row sees an empty string.
                    If lngInputPos > 0 Then
                        strLine = Mid(strLine, lngInputPos + 1)
                    Else
                        strLine = ""
                    End If

                Next

            End While

        End With

        End With

        End With

        ' On a normal exit the file is closed and the function returns before the Trap_Error
        ' label, so the handler runs only after an error.
        objTextStream.Close()
        Return True

Trap_Error:

        ' The stream is still Nothing if the error happened before or inside OpenTextFile.
        If Not objTextStream Is Nothing Then objTextStream.Close()

        With Err
            ' An error whose Source matches this application's title (ignoring case) is relabelled
            ' with this function's name, so the caller can see where it happened. An error with
            ' any other Source keeps it.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modSource.PopulateSourceCompanyClass"
            End If
            ' The original number and description are raised again, so callers get an error rather
            ' than a False result and must handle it themselves.
            .Raise(Err.Number, .Source, Err.Description, , )
        End With

    End Function

End Module
