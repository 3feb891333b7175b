' Reads a company's Employee.csv export into a collection of source employee objects and gathers
' the distinct department, division, location and payroll group names found in it. Each line after
' the first is split by hand into 109 comma-separated columns, and a column that starts with a
' double quote may contain commas. Each column is validated, defaulted, truncated or converted
' before it is stored on the employee, and problems are logged through WriteToFile instead of
' stopping the import. Several columns read values set by earlier columns on the same row, so the
' column order is part of the file format. The function returns False only when a row runs out of
' columns early, and any runtime error is passed back to the caller.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic
Imports GalneRen.Enumerations

Partial Module modSource

    ''' <summary>
    ''' The file path is vstrSourceDirectory and vstrCompanyName joined with nothing between them,
    ''' then "\Employee.csv", so the directory argument must end with a separator.
    ''' rcolSourceEmployees is created if it is Nothing. The four name collections are not checked
    ''' and must already exist. They are appended to and never cleared, so names from earlier calls
    ''' still count as duplicates. rlngEmployeeNoDigits is assigned only when the whole file is
    ''' read. rblnAlphaNumericStaffNumber is only ever set to True here. vblnPostponeAssessonStaging
    ''' only changes the default for column 101.
    ''' </summary>
    Public Function PopulateSourceEmployees(ByVal vstrSourceDirectory As String, ByVal vstrCompanyName As String, ByRef rcolSourceEmployees As clsSourceEmployees, ByRef rcolSourceDepartments As Collection, ByRef rcolSourceDivisions As Collection, ByRef rcolSourceLocations As Collection, ByRef rcolSourcePayrollGroups As Collection, ByRef rlngEmployeeNoDigits As Integer, ByRef rblnAlphaNumericStaffNumber As Boolean, ByVal vblnPostponeAssessonStaging As Boolean) As Boolean

        'Read from source file into the clsSource collection object and 
        'build a collection of Departments, Branches and Locations


        Dim strSourceDirectory As String
        ' Starts as True for each file so that the first physical line is discarded as column
        ' headings whether or not it really holds headings.
        Dim blnFirstLine As Boolean
        ' The FileSystemObject and its TextStream are kept at function level so that both the
        ' column-count exit and the error handler can close the stream.
        Dim fso As Scripting.FileSystemObject
        Dim ts As Scripting.TextStream
        Dim clsEmployee As clsSourceEmployee

        ' Running maximum of the trimmed staff number length over all rows. It is copied to
        ' rlngEmployeeNoDigits only after the loop finishes. For example, staff numbers "7",
        ' "1234" and "56" leave it at 4.
        Dim lngEmployeeNoDigits As Integer

        Dim blnOK As Boolean
        Dim strLine As String
        Dim strEmployeeData As String
        ' Position of the comma that ends the current column, or 0 when no comma is left. For a
        ' quoted column it is moved to the character just after the closing quote. The remainder
        ' of the line is cut from here after each column is handled.
        Dim lngPos As Integer
        Dim strField As String

        ' 1-based index of the column being parsed, running from 1 to 109. The Select Case below
        ' uses it to choose which employee property the text goes to.
        Dim lngFieldCounter As Integer

        Dim idx As Integer

        '2017.04.10 - defect 4013
        Dim strPreferredBankAccountNo As String = ""
        ' Both values carry data from one column to a later column on the same row. The sort code
        ' from column 38 is read by column 40, and an account number longer than 8 characters from
        ' column 40 is read by column 48. Each is cleared when its own column is reached, so a
        ' value from an earlier employee cannot leak into the next row.
        Dim strBankSortCode As String = ""
        '2017.04.10 end

        On Error GoTo PopulateSourceEmployees_Error

        ' No separator is added between the directory and the company name, so vstrSourceDirectory
        ' is expected to end with one.
        strSourceDirectory = vstrSourceDirectory & vstrCompanyName

        ' Only the employee collection is created on demand. The department, division, location
        ' and payroll group collections are used below without a Nothing check.
        If rcolSourceEmployees Is Nothing Then
            rcolSourceEmployees = New clsSourceEmployees()
        End If

        fso = New Scripting.FileSystemObjectClass
        ' Opened for reading as ASCII (TristateFalse) with create set to True. A missing
        ' Employee.csv is therefore created empty instead of raising an error, the loop never
        ' runs, and the function returns True with no employees added.
        ts = fso.OpenTextFile(strSourceDirectory & "\Employee.csv", Scripting.IOMode.ForReading, True, Scripting.Tristate.TristateFalse)

        ' The counter starts at zero, so a file with no data rows reports 0 digits to the caller.
        blnFirstLine = True
        lngEmployeeNoDigits = 0

        ' Each pass handles one physical line. A quoted column that contains a line break is not
        ' joined to the next line, because ReadLine stops at the break.
        Do Until ts.AtEndOfStream

            ' skip column headings if present
            If blnFirstLine Then
                ' The heading line is read and thrown away, and the first data line is read in the
                ' same pass. The flag is cleared first, so later passes take the plain ReadLine
                ' branch.
                blnFirstLine = False
                strEmployeeData = ts.ReadLine
                ' A file that holds only a heading line ends here, before any employee is added,
                ' and the function still returns True.
                If ts.AtEndOfStream Then
                    Exit Do
                Else
                    strEmployeeData = ts.ReadLine
                End If
            Else
                strEmployeeData = ts.ReadLine
            End If


            ' The employee is added to the collection before its columns are parsed. If a row is
            ' rejected for having too few columns, the partly filled employee already added stays
            ' in the collection.
            clsEmployee = rcolSourceEmployees.Add("")

            With clsEmployee

                ' Each row is consumed from the left. Every pass takes one column off
                ' strEmployeeData, so the loop always runs exactly 109 times unless it exits early
                ' on a short row.
                lngFieldCounter = 1
                Do
                    strField = ""
                    ' Only the first character is kept. It is used below to tell whether the
                    ' current column begins with a double quote.
                    strLine = Left(strEmployeeData, 1)
                    ' Finds the first comma in what is left of the row. For a quoted column this
                    ' may be a comma inside the quotes, which is corrected below.
                    lngPos = InStr(1, strEmployeeData, ",")

                    ' With a comma present, the column is the text before it. Without one, the
                    ' remainder is accepted only as the last column, 109.
                    If lngPos > 0 Then
                        strField = Left(strEmployeeData, lngPos - 1)
                    Else
                        ' if this is last field (or only field)
                        If lngFieldCounter = 109 Then
                            ' For column 109 the whole remainder is the value. A row with more
                            ' than 109 columns finds a comma here instead, and everything after
                            ' that comma is dropped without a warning.
                            strField = strEmployeeData
                        Else
                            ' error
                            WriteToFile("Employee.csv has wrong number of columns Please get latest version of the employee.csv file.", False, "")
                            ts.Close()
                            PopulateSourceEmployees = False
                            Exit Function
                        End If
                    End If

                    ' When the column starts with a quote and a comma exists, the closing quote is
                    ' searched for from position 2, and the field is extended to include it. For
                    ' example, with the remaining text "Smith, J",Mr the first comma is at 7, the
                    ' closing quote at 10, strField becomes "Smith, J" with its quotes, and lngPos
                    ' becomes 11, which is the comma after the quote. The quotes are then stripped
                    ' to give Smith, J, and the row continues from Mr.
                    If strLine = """" Then
                        If lngPos = 0 Then
                        Else
                            ' The search starts at position 2 so that the opening quote itself is
                            ' not treated as the closing one.
                            lngPos = InStr(2, strEmployeeData, """")
                            If lngPos > 0 Then
                                ' If no closing quote is found, strField keeps the text up to the
                                ' first comma and only its quote characters are removed.
                                strField = Left(strEmployeeData, lngPos)
                                ' This points lngPos at the character after the closing quote,
                                ' normally the separating comma, so the Mid$ call after the Select
                                ' Case skips the quote and the comma together.
                                lngPos = lngPos + 1
                            End If
                        End If
                        ' Every double quote in the field is removed, including any inside the
                        ' value. A quoted last column with no comma after it also has its quotes
                        ' removed here.
                        strField = Replace(strField, """", "")
                    End If

                    ' added trim for fogbugz id 69
                    strField = Trim(strField)
                    ' Column numbers here are fixed positions in Employee.csv. Adding or removing
                    ' a column means changing this mapping, the 109 limit in the short-row check,
                    ' and the loop's exit condition together.
                    Select Case lngFieldCounter
                        Case 1
                            ' Employee No.

                            If Len(strField) > 20 Then
                                ' The value is cut to its first 20 characters before it is logged,
                                ' so the log shows the stored value, not the original.
                                strField = Left(strField, 20)
                                WriteToFile("Staff number truncated to 20 characters. - " & strField, False, "")
                            End If

                            ' The staff number is stored before any other column is handled, so
                            ' the log messages for every later column can include it.
                            .StaffNo = strField
                            ' Tracks the longest staff number seen. For example, "00123" counts as
                            ' 5 characters because it is measured as text, not as a number.
                            If Len(Trim$(.StaffNo)) > lngEmployeeNoDigits Then
                                lngEmployeeNoDigits = Len(Trim$(.StaffNo))
                            End If

                            ' One non-numeric staff number anywhere in the file is enough to set
                            ' the caller's flag. The flag is never set back to False here, so the
                            ' caller's starting value is kept when every staff number is numeric.
                            If Not IsNumeric(.StaffNo) Then
                                rblnAlphaNumericStaffNumber = True
                            End If

                        Case 2
                            ' Title
                            If Trim(strField) = "" Then

                                ' A blank title defaults to Mr. Column 6 may then change it to Mrs
                                ' when the gender is F.
                                .Title = "Mr" 'Fault 9465

                            Else
                                'Fault 9465 <End>
                                .Title = strField
                            End If

                        Case 3
                            ' Surname
                            If Len(strField) > 50 Then
                                ' This is the common pattern for text columns: a value over the
                                ' limit is cut with Left to the column's width and a warning with
                                ' the staff number and surname is logged, while a value within the
                                ' limit is stored unchanged. The log message shows the untrimmed
                                ' text held in strField.
                                .Surname = Left(strField, 50)
                                WriteToFile("Surname truncated to 50 characters. - " & .StaffNo & " " & strField, False, "")
                            Else
                                .Surname = strField
                            End If
                        Case 4
                            ' Forenames
                            If Len(strField) > 50 Then
                                .Forenames = Left(strField, 50)
                                WriteToFile("Forenames truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .Forenames = strField
                            End If
                        Case 5
                            ' Salutation
                            If Len(strField) > 60 Then
                                .Salutation = Left(strField, 60)
                                WriteToFile("Salutation truncated to 60 characters. - " & .StaffNo & " " & .Surname & " , " & .Forenames, False, "")
                            Else
                                .Salutation = strField
                            End If
                        Case 6
                            'Gender
                            'Fault 9465 Modified <Start>
                            If Trim(strField) = "" Then
                                ' A blank gender defaults to M. Any other value is stored exactly
                                ' as given, without being checked against a list.
                                .Gender = "M"
                            Else
                                .Gender = strField
                            End If
                            'Fault 9465 <end>

                            'Fault 8080 <Start
                            If .Gender = "F" And .Title = "Mr" Then
                                .Title = "Mrs"
                            End If
                            'Fault 8080 End>

                        Case 7
                            ' Email address
                            If Len(strField) > 255 Then
                                ' Email addresses keep up to 255 characters. The warning lists
                                ' staff number, surname and forenames but not the address itself.
                                .EmailAddress = Left(strField, 255)
                                WriteToFile("Email address truncated to 255 characters. - " & .StaffNo & " " & .Surname & " , " & .Forenames, False, "")
                            Else
                                .EmailAddress = strField
                            End If
                        Case 8
                            ' Address 1
                            If Len(strField) > 50 Then
                                .Address1 = Left(strField, 50)
                                WriteToFile("Address 1 truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .Address1 = strField
                            End If
                        Case 9
                            ' Address 2
                            If Len(strField) > 50 Then
                                .Address2 = Left(strField, 50)
                                WriteToFile("Address 2 truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .Address2 = strField
                            End If
                        Case 10
                            ' Address 3
                            If Len(strField) > 50 Then
                                .Address3 = Left(strField, 50)
                                WriteToFile("Address 3 truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .Address3 = strField
                            End If
                        Case 11
                            ' Address 4
                            If Len(strField) > 50 Then
                                .Address4 = Left(strField, 50)
                                WriteToFile("Address 4 truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .Address4 = strField
                            End If
                        Case 12
                            ' Post Code
                            If Len(strField) > 9 Then
                                .PostCode = Left(strField, 9)
                                ' Post codes keep at most 9 characters. Longer values are cut and
                                ' logged, not rejected.
                                WriteToFile("Post Code truncated to 9 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .PostCode = strField
                            End If
                        Case 13
                            ' Phone Number
                            If Len(strField) > 20 Then
                                .PhoneNumber = Left(strField, 20)
                                WriteToFile("Phone Number truncated to 20 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .PhoneNumber = strField
                            End If

                        Case 14
                            ' Marital Status
                            If Trim(strField) = "" Then
                                ' A blank marital status is stored as the text "0". Other values
                                ' are stored without being checked.
                                .MaritalStatus = "0"
                            Else
                                .MaritalStatus = strField
                            End If

                        Case 15
                            ' Date of Birth
                            If IsDate(strField) Then
                                ' Date columns are stored only when IsDate accepts the text.
                                ' Because Option Strict is Off, the string is converted implicitly
                                ' to the property's type. A blank value is skipped without a
                                ' message, while any other unparsable value is logged and the
                                ' property keeps its default.
                                .DOB = strField
                            ElseIf strField <> "" Then
                                WriteToFile("Date of Birth in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 16
                            ' Join Date
                            If IsDate(strField) Then
                                .JoinDate = strField
                            ElseIf strField <> "" Then
                                WriteToFile("Join Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 17
                            ' Leave Date
                            If IsDate(strField) Then
                                .LeaveDate = strField
                            ElseIf strField <> "" Then
                                WriteToFile("Leave Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 18
                            ' Director  yes or no
                            If Trim(strField) = "" Then
                                ' A blank director flag becomes "No". Any other text is stored as
                                ' given.
                                .Director = "No"
                            Else
                                .Director = strField
                            End If
                        Case 19
                            ' Director Date
                            If IsDate(strField) Then
                                .DirectorDate = strField

                            ElseIf strField <> "" Then
                                WriteToFile("Director Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 20
                            ' Current Tax Code
                            If Len(strField) > 9 Then
                                ' strField itself is cut to 9 characters, so the warning logs the
                                ' shortened tax code, not the original.
                                strField = Left(strField, 9)
                                WriteToFile("Current Tax Code truncated to 9 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                strField = strField
                            End If

                            If Trim(strField) = "" Then
                                ' A blank tax code is replaced by the result of GetTaxCode for the
                                ' calendar year of the configured tax-year start date. CurTaxCode
                                ' is set before column 24, which passes it to NICodeValidation.
                                .CurTaxCode = GetTaxCode(Year(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart)) 'using current tax year
                            Else
                                .CurTaxCode = strField
                            End If

                        Case 21
                            ' CumulativeTaxBasis.
                            'Fault 4017 <Start>
                            If Trim(strField) = "" Then
                                'Fault 4017 <End>
                                .CumulativeTaxBasis = "Yes"
                            Else
                                ' A blank cumulative basis defaults to "Yes". Other text is stored
                                ' as given.
                                .CumulativeTaxBasis = strField
                            End If
                        Case 22
                            ' Calculation Type.
                            If Trim(strField) = "" Then
                                ' A blank calculation type is stored as "0".
                                .CalculationType = "0"
                            Else
                                .CalculationType = strField
                            End If

                        Case 23
                            ' NI Number
                            If IsValidNINumber(strField) Then
                                .NINumber = strField
                            Else
                                WriteToFile("Invalid NI Number. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If

                        Case 24
                            ' NI Code
                            If strField.Length > 0 Then
                                ' A blank NI code leaves the property unset without a message. A
                                ' letter that is accepted here must also pass NICodeValidation,
                                ' which is given the tax code, date of birth, marital status and
                                ' gender from columns 20, 15, 14 and 6. Those columns must
                                ' therefore stay ahead of this one.
                                If "A|B|C|H|J|M|X|Z".Contains(strField.ToUpper) Then
                                    ' When NICodeValidation returns False the NI code is simply
                                    ' not stored. Any message about it is left to that function.
                                    If NICodeValidation(strField, .CurTaxCode, .DOB, .MaritalStatus, .Gender, .StaffNo, .Surname) Then
                                        .NICode = strField
                                    End If
                                Else

                                    'invalid NI Code - default to using NI Code set for company!
                                    WriteToFile("Invalid NI Code. Set to Default Company NI Code. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")

                                End If
                            End If
                        Case 25
                            ' Pay rate.
                            If Trim(strField) = "" Then
                                ' Numeric columns from here on follow one pattern: blank becomes
                                ' 0, numeric text is stored through implicit conversion, and
                                ' non-numeric text is logged and replaced with 0, so a bad value
                                ' never raises a conversion error.
                                .PayRate = "0"
                                'Fault 5751 - At present, if the user tries to import one of these fields as text it
                                'generates a run time error
                            ElseIf IsNumeric(strField) Then
                                .PayRate = strField
                            Else
                                'Fault 8380 <Start
                                WriteToFile("PayRate set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .PayRate = "0"
                                'Fault 8380 End>
                            End If

                        Case 26
                            ' Salaried
                            'QTAC Fault 7359
                            'This is on the employee details screen.
                            'In the source table this rejects an input of spaces from the CSV file
                            'To remedy in the employee details screen, should default set to "SPACE" with a
                            'value of NO
                            If UCase(strField) = "YES" Or strField = "Y" Or UCase(strField) = "TRUE" Or strField = "T" Or strField = "-1" Then
                                ' Yes, Y, True, T and -1 are accepted as true. YES and TRUE are
                                ' compared without regard to case, but the single letters Y and T
                                ' must be upper case, so "y" is logged and becomes NO.
                                .Salaried = "YES"
                            ElseIf UCase(strField) = "NO" Or strField = "N" Or UCase(strField) = "FALSE" Or strField = "F" Then
                                .Salaried = "NO"
                            Else
                                WriteToFile("Salaried set to NO - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                ' Anything unrecognised, including a blank value, is logged and
                                ' stored as NO.
                                .Salaried = "NO"
                            End If
                            'Fault 8383 <End

                        Case 27
                            ' Salary - not sure what to do here if salary is there but pay rate is text - (Fault 8380 End>)
                            If Trim(strField) = "" Then
                                ' The salary is stored as a Decimal zero when blank or
                                ' non-numeric. It is not compared with the pay rate from column
                                ' 25.
                                .Salary = CDec(0)
                            ElseIf Not (IsNumeric(strField)) Then
                                WriteToFile("Salary set to 0.00 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .Salary = CDec(0)
                            Else
                                .Salary = strField
                            End If

                        Case 28
                            ' Pay Date
                            'Be sure we don't copy crap into the pay date.
                            If IsDate(strField) Then
                                .PayDate = strField
                            ElseIf strField <> "" Then
                                WriteToFile("Pay Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 29
                            ' Std Hours
                            If strField = "" Then
                                ' Blank or non-numeric standard hours become zero with no log
                                ' entry, unlike the nearby numeric columns.
                                .StdHours = CDec(0)
                            ElseIf IsNumeric(strField) Then
                                .StdHours = strField
                            Else
                                .StdHours = CDec(0)
                            End If
                        Case 30
                            ' CurTaxPeriodWM
                            ' Current Tax Period
                            If Trim(strField) = "" Then
                                ' The current tax period uses the blank, numeric, or
                                ' logged-and-zero pattern.
                                .CurTaxPeriodWM = "0"
                            ElseIf IsNumeric(strField) Then
                                .CurTaxPeriodWM = strField
                            Else
                                WriteToFile("CurTaxPeriodWM set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .CurTaxPeriodWM = "0"

                            End If

                        Case 31
                            ' HolidayHours
                            If Trim(strField) = "" Then
                                ' Holiday hours, allowance and taken in columns 31 to 33 share the
                                ' same blank, numeric, or logged-and-zero handling.
                                .HolidayHours = "0"
                            ElseIf IsNumeric(strField) Then
                                .HolidayHours = strField
                            Else
                                WriteToFile("HolidayHours set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .HolidayHours = "0"
                            End If
                        Case 32
                            ' Holidays Allowance
                            If Trim(strField) = "" Then
                                .HolsAllowance = "0"
                            ElseIf IsNumeric(strField) Then
                                .HolsAllowance = strField
                            Else
                                WriteToFile("HolsAllowance set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .HolsAllowance = "0"
                            End If
                        Case 33
                            'HolsTaken
                            If Trim(strField) = "" Then
                                .HolsTaken = "0"
                            ElseIf IsNumeric(strField) Then
                                .HolsTaken = strField
                            Else
                                WriteToFile("HolsTaken set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .HolsTaken = "0"
                            End If
                        Case 34
                            'Initial Tax Deducted
                            If Trim(strField) = "" Then
                                ' P45GP is kept as text. Columns 80, 84 and 86 read it back later
                                ' on the same row to decide whether a missing value should be
                                ' reported.
                                .P45GP = "0"
                            ElseIf IsNumeric(strField) Then
                                .P45GP = strField
                            Else
                                WriteToFile("P45GP set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .P45GP = "0"
                            End If
                        Case 35
                            'Initial Tax Deducted
                            If Trim(strField) = "" Then
                                ' The P45 tax figure follows the same blank, numeric, or
                                ' logged-and-zero pattern as P45GP.
                                .P45Tax = "0"
                            ElseIf IsNumeric(strField) Then
                                .P45Tax = strField
                            Else
                                WriteToFile("P45Tax set to 0 - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                .P45Tax = "0"
                            End If
                        Case 36
                            'Current IRPR Number
                            .IRPRNumber = strField
                        Case 37
                            ' Bank Name
                            If Len(strField) > 30 Then
                                .BankName = Left(strField, 30)
                                WriteToFile("Bank Name truncated to 30 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BankName = strField
                            End If
                        Case 38
                            ' BankSortCode
                            strBankSortCode = ""
                            ' Only 6- or 8-character values are accepted, for example 123456 or
                            ' 12-34-56. Hyphens are removed and the result is left-padded with
                            ' zeros and then cut to its rightmost 6 characters, so "12-34-56" is
                            ' stored as "123456". Any other non-blank length is logged and not
                            ' stored.
                            If Len(strField) = 6 Or Len(strField) = 8 Then
                                strBankSortCode = strField
                                strBankSortCode = Replace(strBankSortCode, "-", "")
                                strBankSortCode = Right("000000" & strBankSortCode, 6)
                                .BankSortCode = strBankSortCode
                            ElseIf strField <> "" Then
                                WriteToFile("Bank Sort code in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                        Case 39
                            ' BankBranch
                            If Len(strField) > 30 Then
                                .BankBranch = Left(strField, 30)
                                WriteToFile("Bank Branch truncated to 30 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BankBranch = strField
                            End If
                        Case 40
                            ' BankAccountNo
                            strPreferredBankAccountNo = ""

                            ' Exactly 8 characters are stored as given. A blank value is logged
                            ' when this row has a sort code. Shorter values are left-padded with
                            ' zeros, so "1234567" becomes "01234567". Values over 15 characters
                            ' are logged and not stored. Values of 9 to 15 characters are set
                            ' aside for column 48.
                            If strField.Trim.Length = 8 Then
                                .BankAccountNo = strField
                            ElseIf strField.Trim.Length = 0 And strBankSortCode.Length > 0 Then
                                WriteToFile("Bank Account Number is Blank - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf strField.Trim.Length < 8 Then
                                .BankAccountNo = Right("00000000" & strField, 8)
                                WriteToFile("Bank Account Number is not 8 characters in length. It has been padded out with leading zeroes - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf strField.Trim.Length > 15 Then
                                WriteToFile("Bank Account Number is more than 15 characters in length. It has been padded out with leading zeroes - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf strField.Trim.Length > 8 Then
                                ' A 9 to 15 character number is not stored here. It is kept in
                                ' strPreferredBankAccountNo and used only if column 48 gives
                                ' payment method 6.
                                strPreferredBankAccountNo = strField
                            End If

                        Case 41
                            'Bank Account Name
                            If Len(strField) > 50 Then
                                'Fault 6700 - I own the field 
                                .BankAccountName = Left(strField, 50)
                                WriteToFile("Bank Account Name truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BankAccountName = strField
                            End If

                        Case 42
                            ' BSocRollNo
                            If Len(strField) > 25 Then
                                .BSocRollNo = Left(strField, 25)
                                WriteToFile("BSoc Roll No truncated to 25 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BSocRollNo = strField
                            End If

                        Case 43
                            ' BOBSAutopayNo
                            If Len(strField) > 25 Then
                                .BOBSAutopayNo = Left(strField, 25)
                                WriteToFile("BOBS Autopay No truncated to 25 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BOBSAutopayNo = strField
                            End If


                        Case 44
                            ' DepartmentName
                            If Len(strField) > 40 Then
                                .DepartmentName = Left(strField, 40)
                                WriteToFile("Department Name truncated to 40 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                ' Department, division and location names are cut to 40 characters
                                ' before the lists at the end of the row are built, so two long
                                ' names that differ only after character 40 count as one entry.
                                .DepartmentName = strField
                            End If

                        Case 45
                            ' DivisionName
                            If Len(strField) > 40 Then
                                .DivisionName = Left(strField, 40)
                                WriteToFile("Division Name truncated to 40 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .DivisionName = strField
                            End If


                        Case 46
                            ' LocationName
                            If Len(strField) > 40 Then
                                .LocationName = Left(strField, 40)
                                WriteToFile("Location Name truncated to 40 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .LocationName = strField
                            End If

                        Case 47
                            ' Payroll Status
                            If Trim(strField) = "" Then
                                ' A blank payroll status defaults to "A".
                                .PayrollStatus = "A"
                            Else
                                .PayrollStatus = strField
                            End If
                        Case 48
                            ' PaymentMethod
                            'Added this for BAC payments.

                            If strField = "6" Then
                                .PaymentMethod = "6"
                                ' The bounds repeat the range set aside in column 40: more than 8
                                ' and fewer than 16 characters.
                                If strPreferredBankAccountNo.Length > 8 And strPreferredBankAccountNo.Length < 16 Then
                                    .BankAccountNo = strPreferredBankAccountNo
                                End If
                            ElseIf strField.Length > 0 Then
                                .PaymentMethod = strField
                            End If

                        Case 49
                            ' PayFrequency
                            'Added this for BAC payments.

                            If Trim(strField).Length > 0 Then
                                ' A blank pay frequency leaves the property unset. Other text is
                                ' stored without checking.
                                .PayFrequency = strField
                            End If

                        Case 50
                            ' PaymentType
                            'Fault 5793 <Start>
                            If UCase(Trim(strField)) = "NO" Then
                                ' Only YES, in any case, gives 1. NO, blank and any other text all
                                ' give 0.
                                .PaymentType = 0
                            ElseIf UCase(Trim(strField)) = "YES" Then
                                .PaymentType = 1
                            Else
                                .PaymentType = 0
                            End If
                            'Fault 5793 <End>

                        Case 51
                            ' User Defined 1
                            If Trim(strField) = "" Then
                                ' Columns 51 to 55 each default to "No" when blank and otherwise
                                ' store the text as given.
                                .UserDefinedFlag1 = "No"
                            Else
                                .UserDefinedFlag1 = strField
                            End If

                        Case 52
                            ' User Defined 2
                            If Trim(strField) = "" Then
                                .UserDefinedFlag2 = "No"
                            Else
                                .UserDefinedFlag2 = strField
                            End If

                        Case 53
                            ' User Defined 3
                            If Trim(strField) = "" Then
                                .UserDefinedFlag3 = "No"
                            Else
                                .UserDefinedFlag3 = strField
                            End If


                        Case 54
                            ' User Defined 4
                            If Trim(strField) = "" Then
                                .UserDefinedFlag4 = "No"
                            Else
                                .UserDefinedFlag4 = strField
                            End If
                        Case 55
                            ' User Defined 5
                            If Trim(strField) = "" Then
                                .UserDefinedFlag5 = "No"
                            Else
                                .UserDefinedFlag5 = strField
                            End If
                        Case 56
                            'NewTaxCode
                            .NewTaxCode = strField
                        ' Columns 56 to 58 are stored as read with no format or date check.
                        Case 57
                            'NewTaxCodeTaxBasis
                            .NewTaxCodeTaxBasis = strField
                        Case 58
                            'NewTaxCodeEffectiveDate
                            .NewTaxCodeEffectiveDate = strField

                        Case 59
                            ' Student Loan stop Date                                       'Fault 2493
                            If Trim(strField) = "" Then
                                'Do nothing
                            ElseIf IsDate(Trim(strField)) Then
                                ' A student loan stop date is stored only when it parses as a
                                ' date. Blank is skipped without a message and anything else is
                                ' logged.
                                .SLoanStopDate = strField
                            Else
                                WriteToFile("Student Loan Stop Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If

                        Case 60
                            ' EmailPassword                                                 'Fault 6093
                            If Len(strField) > 40 Then
                                ' The email password is cut to 40 characters. The warning omits
                                ' the value itself and lists only the staff number and surname.
                                .EmailPassword = Left(strField, 40)
                                WriteToFile("Email Password truncated to 40 characters. - " & .StaffNo & " " & .Surname, False, "")
                            Else
                                .EmailPassword = strField
                            End If
                        Case 61
                            ' ClientNumber
                            If Len(strField) > 12 Then
                                .ClientNumber = Left(strField, 12)
                                WriteToFile("Client Number truncated to 12 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .ClientNumber = strField
                            End If
                            '15/10/2008 Added in SLoan and SubContractor code
                        Case 62
                            'Student Loan
                            If Trim(strField) = "" Then
                                ' YES and NO are matched without regard to case. Blank becomes NO
                                ' without a message, and any other text is logged and becomes NO.
                                .SLoan = "NO"
                            Else
                                If Trim(strField.ToUpper) = "NO" Then
                                    .SLoan = "NO"
                                ElseIf Trim(strField.ToUpper) = "YES" Then
                                    .SLoan = "YES"
                                Else
                                    WriteToFile("Student Loan set to NO - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                    .SLoan = "NO"
                                End If
                            End If

                        Case 63
                            'Subcontractor status - to be used as flag on import
                            '08/07/2008 - SubContractor
                            If Trim(strField) = "" Then
                                ' Uses the same YES/NO handling as the student loan column.
                                .Subcontractor = "NO"
                            Else
                                If Trim(strField.ToUpper) = "NO" Then
                                    .Subcontractor = "NO"
                                ElseIf Trim(strField.ToUpper) = "YES" Then
                                    .Subcontractor = "YES"
                                Else
                                    WriteToFile("Subcontractor set to NO - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                    .Subcontractor = "NO"
                                End If
                            End If

                        Case 64
                            'Business Type
                            If Trim(strField) = "" Then
                                ' A blank or non-numeric business type becomes 0 without a
                                ' message. A numeric value above 3 is logged and set to 0, and
                                ' values up to 3 are converted with CInt.
                                .BusinessType = 0

                            ElseIf Not (IsNumeric(strField)) Then
                                .BusinessType = 0


                            ElseIf CDbl(strField) > 3 Then
                                .BusinessType = 0
                                WriteToFile("Business Type invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .BusinessType = CInt(strField)
                            End If

                        Case 65
                            'Subcontractor UTR number - to be used as a flag on import
                            '08/07/2008 - SubContractor
                            If Trim(strField) = "" Then
                                ' A blank UTR is stored as the empty string. A non-numeric UTR, or
                                ' a numeric one that is not exactly 10 characters long, is logged
                                ' and not stored.
                                .SubConUTR = strField
                            ElseIf Not (IsNumeric(strField)) Then
                                WriteToFile("SubContractor UTR must be 10 numbers. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf IsNumeric(strField) And Not (Len(strField) = 10) Then
                                WriteToFile("SubContractor UTR must be 10 numbers. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .SubConUTR = strField
                            End If

                        Case 66
                            'VerificationNo - to be used as a flag on import
                            '08/07/2008
                            If Trim(strField) = "" Then
                                'do nothing - left blank
                            ElseIf Not (Left(Trim(strField), 1) = "V") Then
                                ' A verification number is stored only if it starts with an
                                ' upper-case V and its trimmed length is 11 to 13 characters. The
                                ' three failure branches log the same message and store nothing.
                                WriteToFile("verification number should be 11-13 numbers and start with letter V. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf Len(Trim(strField)) < 11 Then
                                WriteToFile("verification number should be 11-13 numbers and start with letter V. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf Len(Trim(strField)) > 13 Then
                                WriteToFile("verification number should be 11-13 numbers and start with letter V. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .VerificationNo = strField
                            End If
                        Case 67
                            'TradingName
                            If Len(strField) > 56 Then
                                .TradingName = Left(strField, 56)
                                WriteToFile("Trading Name truncated to 56 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                ' Trading names keep up to 56 characters.
                                .TradingName = strField
                            End If
                            'end of Student Loan and SubContractor code
                        Case 68
                            'CoRegNo
                            If strField.Trim.Length = 8 And IsNumeric(strField) Then
                                'valid company number
                                .CoRegNo = strField
                            ElseIf strField.Trim.Length = 0 Then
                                ' A blank company registration number is stored as empty. An
                                ' 8-character numeric value was already stored by the branch
                                ' above.
                                .CoRegNo = strField
                            ElseIf strField.Trim.Length <> 8 Then
                                ' This length check comes before the Substring calls in the next
                                ' branch, so the code only reaches Substring(0, 2) and
                                ' Substring(2, 6) when the value is known to be 8 characters long.
                                WriteToFile("Company Registration must 8 characters in length with the format XX999999 or 99999999. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf strField.Trim.Length = 8 And IsAlpha(strField.Substring(0, 2)) And IsNumeric(strField.Substring(2, 6)) Then
                                'valid company number
                                .CoRegNo = strField
                            Else
                                ' An 8-character value that is neither all numeric nor accepted by
                                ' IsAlpha for its first two characters with six numeric characters
                                ' after them is logged and not stored.
                                WriteToFile("Company Registration must 8 characters in length with the format XX999999 or 99999999. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If

                        Case 69
                            'PartnershipUTR
                            If Trim(strField) = "" Then
                                'do nothing - left blank
                            ElseIf Not (IsNumeric(strField)) Then
                                WriteToFile("Partnership UTR must be 10 numbers. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                ' Modified 08/07/2008 - Subcontractor, Partnership and P46 Option
                            ElseIf Not (Len(strField) = 10) Then
                                WriteToFile("Partnership UTR must be 10 numbers. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf IsNumeric(strField) And strField.Length = 10 Then
                                ' A partnership UTR is stored only when it is numeric and exactly
                                ' 10 characters long. Blank is skipped without a message.
                                .PartnershipUTR = strField
                            End If

                        Case 70
                            'PartnershipName
                            If Len(strField) > 56 Then
                                .PartnershipName = Left(strField, 56)
                                WriteToFile("Partnership Name truncated to 56 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .PartnershipName = strField
                            End If

                        Case 71
                            'P46Option
                            If Trim(strField) = "" Then
                                'do nothing - left blank
                            ElseIf Not (strField = "A") And Not (strField = "B") And Not (strField = "C") Then
                                ' Only upper-case A, B or C is stored. A blank value is skipped,
                                ' and anything else is logged.
                                WriteToFile("P46Option invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .P46Option = strField
                            End If


                        Case 72
                            'PassportNo
                            'Fault 16609
                            strField = Trim(strField)
                            If Len(strField) > 35 Then
                                ' Passport number and foreign country are trimmed and cut to 35
                                ' characters with LeftString instead of Left.
                                .PassportNo = LeftString(strField, 35L)
                                WriteToFile("Passport No truncated to 35 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .PassportNo = strField
                            End If

                        Case 73
                            'Foreign Country
                            'Fault 16609
                            strField = Trim(strField)
                            If Len(strField) > 35 Then
                                .ForeignCountry = LeftString(strField, 35L)
                                WriteToFile("Foreign Country truncated to 35 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                .ForeignCountry = strField
                            End If

                        Case 74
                            'IrregularPayment

                            strField = Trim(strField)
                            ' Now we can seen to gave literals so accept yes etc last condtion in Elseif is for legacy
                            If UCase(Trim(strField)) = UCase("Yes") Or UCase(Trim(strField)) = "Y" Then
                                ' Yes/Y and No/N are matched without regard to case. Any other
                                ' value, including blank, leaves IrregularPayment unassigned.
                                .IrregularPayment = True
                            ElseIf UCase(Trim(strField)) = UCase("NO") Or UCase(Trim(strField)) = "N" Then
                                .IrregularPayment = False
                            End If

                        Case 75
                            'NormalHoursWorked
                            strField = Trim(strField)
                            ' Only upper-case A to D are stored. Anything else leaves the property
                            ' unset without a message.
                            If strField = "A" Or strField = "B" Or strField = "C" Or strField = "D" Then
                                .NormalHoursWorked = strField
                            End If

                        Case 76
                            'CFHolidayCreditsAccrued
                            If IsNumeric(strField) Then
                                ' Holiday credits and the holiday gross pay figure are converted
                                ' with CDbl only when numeric. Otherwise they are left unset
                                ' without logging.
                                .CFHolidayCreditsAccrued = CDbl(strField)
                            End If

                        Case 77
                            'HolidayGPPer
                            If IsNumeric(strField) Then
                                .HolidayGPPer = CDbl(strField)
                            End If

                        Case 78
                            'Tax District
                            ' change to a format 000
                            If strField.Length > 0 Then
                                ' A non-blank tax district is passed through FormatString with the
                                ' pattern "000". A blank one is stored as an empty string.
                                .TaxDistrict = FormatString(strField, "000")
                            Else
                                .TaxDistrict = ""
                            End If

                        Case 79
                            'Tax DateLeft
                            'Be sure we don't copy crap into the date left date.
                            If Trim(strField) = "" Then
                                'do nothing - left blank

                            ElseIf IsDate(strField) Then
                                ' Date Left follows the usual date handling: blank is skipped, a
                                ' valid date is stored, and anything else is logged.
                                .DateLeft = strField
                            Else
                                WriteToFile("Date Left in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If


                        Case 80
                            'Tax Code
                            If strField.Length > 0 Then
                                ' A non-blank tax code is stored as given. A blank one only
                                ' produces a warning when column 34 gave a positive numeric P45GP,
                                ' and nothing is stored.
                                .TaxCode = strField
                            Else
                                'Add check if P45GP is > 0
                                Dim Default_take_on_P45GP As Boolean

                                ' AndAlso short-circuits, so CDbl is reached only after the text
                                ' is known to be non-blank and numeric. For example, P45GP "0"
                                ' gives no warning, while "1500.00" does.
                                If .P45GP.Trim.Length > 0 AndAlso IsNumeric(.P45GP) AndAlso CDbl(.P45GP) > 0 Then
                                    Default_take_on_P45GP = True
                                Else
                                    Default_take_on_P45GP = False
                                End If

                                If Default_take_on_P45GP Then
                                    WriteToFile("Tax Code not entered when P45GP figure is present. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                End If
                            End If

                        Case 81
                            'PrevEmpCumulativeTaxBasis
                            If UCase(Trim(strField)) = "NO" Then
                                ' Columns 81, 82 and 85 turn YES into True and everything else,
                                ' including blank, into False.
                                .PrevEmpCumulativeTaxBasis = False
                            ElseIf UCase(Trim(strField)) = "YES" Then
                                .PrevEmpCumulativeTaxBasis = True
                            Else
                                .PrevEmpCumulativeTaxBasis = False
                            End If

                        Case 82
                            'PrevEmpSloan
                            'Fault 6287
                            If UCase(Trim(strField)) = "NO" Then
                                .PrevEmpSloan = False
                            ElseIf UCase(Trim(strField)) = "YES" Then
                                .PrevEmpSloan = True
                            Else
                                .PrevEmpSloan = False
                            End If

                        Case 83
                            'Tax Reference
                            .TaxRef = strField

                        Case 84
                            ' Weekly
                            If UCase(Trim(strField)) = "NO" Then
                                .Weekly = False
                            ElseIf UCase(Trim(strField)) = "YES" Then
                                .Weekly = True
                            Else
                                'Check if  P45GP is > 0

                                Dim Default_take_on_P45GP As Boolean

                                ' For a blank or unrecognised Weekly value the property is left
                                ' unassigned. A warning is logged only when P45GP is a positive
                                ' number, using the same short-circuit check as column 80.
                                If .P45GP.Length > 0 AndAlso IsNumeric(.P45GP) AndAlso CDbl(.P45GP) > 0 Then
                                    Default_take_on_P45GP = True
                                Else
                                    Default_take_on_P45GP = False
                                End If

                                If Default_take_on_P45GP Then
                                    WriteToFile("Weekly not entered when P45GP figure is present. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                End If

                            End If


                        Case 85
                            'NoPayUntilApril
                            If UCase(Trim(strField)) = "NO" Then
                                .NoPayUntilApril = False
                            ElseIf UCase(Trim(strField)) = "YES" Then
                                .NoPayUntilApril = True
                            Else
                                .NoPayUntilApril = False
                            End If

                        Case 86
                            'LastPayPeriod
                            If IsNumeric(strField) Then
                                ' A numeric last pay period is converted with CLng. When it is
                                ' missing or non-numeric, a warning is logged only if P45GP is a
                                ' positive number, so rows without P45 figures can leave it blank.
                                .LastPayPeriod = CLng(strField)
                            Else
                                'Fault 8040<Start
                                '8040 Originally replaced due to problems funding P45 leavers.
                                ' Last pay period may be not present when field not used and still be OK
                                If .P45GP.Trim.Length > 0 AndAlso IsNumeric(.P45GP) AndAlso CDbl(.P45GP) > 0 Then
                                    WriteToFile("Last Pay period not entered when P45GP figure is present. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                                End If
                                'Fault 8040 End>
                            End If

                        Case 87
                            'AEGroup
                            strField = Trim(strField)
                            ' The AE group is trimmed, cut to 40 characters, and left unassigned
                            ' when blank. Payment source in column 88 follows the same rules.
                            If Len(strField) > 40 And Len(strField) <> 0 Then
                                .AEGroup = Left(strField, 40)
                                WriteToFile("AE Group truncated to 40 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf Len(strField) = 0 Then
                                'do nothing
                            Else
                                .AEGroup = strField
                            End If

                        Case 88
                            strField = Trim(strField)
                            If Len(strField) > 40 And Len(strField) <> 0 Then
                                .PaymentSource = Left(strField, 40)
                                WriteToFile("Payment Source truncated to 40 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf Len(strField) = 0 Then
                                'do nothing
                            Else
                                .PaymentSource = strField
                            End If

                        Case 89
                            'OptInEnrolment
                            '******************************************************************
                            '2014.10.06 - If blank set to date known and not set
                            If Trim(strField) = "" Then
                                ' The pension enrolment date columns use dtm_DEFAULT_VALUE_SETTING
                                ' for both blank and invalid values. Only the invalid case is
                                ' logged, and a valid date is converted with CDate.
                                .OptInEnrolment = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .OptInEnrolment = CDate(strField)
                            Else
                                .OptInEnrolment = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Opt In Enrolment in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.06 End

                        Case 90
                            'JobholderOptOut
                            '******************************************************************
                            '2014.10.06 - If blank set to date known and not set
                            If Trim(strField) = "" Then
                                .JobholderOptOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .JobholderOptOut = CDate(strField)
                            Else
                                .JobholderOptOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Jobholder Opt Out in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.06 End

                        Case 91
                            'ContractualEnrolment
                            '******************************************************************
                            '2014.10.06 - If blank set to date known and not set
                            If Trim(strField) = "" Then
                                .ContractualEnrolment = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .ContractualEnrolment = CDate(strField)
                            Else
                                .ContractualEnrolment = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Contractual Enrolment in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.06 End

                        Case 92
                            'OptoutRef
                            strField = Trim(strField)
                            If Len(strField) > 20 And Len(strField) <> 0 Then
                                ' The opt-out reference keeps at most 20 characters, and a blank
                                ' value leaves it unassigned.
                                .OptoutRef = Left(strField, 20)
                                WriteToFile("Payment Source truncated to 20 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            ElseIf Len(strField) = 0 Then
                                'do nothing
                            Else
                                .OptoutRef = strField
                            End If

                        Case 93
                            'WorkerPostponeDate
                            '******************************************************************
                            '2014.10.06 - If blank set to date known and not set
                            If Trim(strField) = "" Then
                                .WorkerPostponeDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .WorkerPostponeDate = CDate(strField)
                            Else
                                .WorkerPostponeDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Worker Postpone Date in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.06 End

                        Case 94
                            'EJPostponementDate
                            '******************************************************************
                            '2014.09.16 - Fault 18015
                            'If blank set to date known and not set
                            If Trim(strField) = "" Then
                                .EJPostponementDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .EJPostponementDate = CDate(strField)
                            Else
                                .EJPostponementDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("EJ Postponemen tDate in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.09.16 - Fault 18015 End

                        Case 95
                            'ExcludedFromAE
                            '2014.09.01 - fault 18003
                            If UCase(Trim(strField)) = "NO" Then
                                ' YES or Y, in any case, set True. NO, blank and anything else set
                                ' False. Columns 97, 98, 106 and 108 use the same mapping.
                                .ExludedFromAE = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .ExludedFromAE = True
                            Else
                                .ExludedFromAE = False
                            End If
                            '2014.09.01 End

                        Case 96
                            'AE Category
                            '******************************************************************
                            '2014.10.02 - Fault 17149
                            Select Case UCase(strField)
                                ' The category is matched without regard to case against the
                                ' enumeration names. For example, "eligiblejobholder" selects
                                ' EligibleJobholder, and a blank value maps to NotSet without a
                                ' message.
                                Case ""
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.NotSet
                                Case UCase("NotSet")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.NotSet
                                Case UCase("EntitledWorker")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.EntitledWorker
                                Case UCase("EligibleJobholder")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.EligibleJobholder
                                Case UCase("NonEligibleJobholder")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.NonEligibleJobholder
                                Case UCase("DOBMissing")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.DOBMissing
                                Case UCase("Worker")
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.Worker
                                ' An unknown category is logged and stored as NotSet.
                                Case Else
                                    .AECategory = GalneRen.Pensions.Enums.AECategory.NotSet
                                    WriteToFile("AE Category is in an invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End Select
                            '2014.10.02 - Fault 17149 End


                        Case 97
                            'ActiveAEPension
                            '2014.09.01 - fault 18003
                            If UCase(Trim(strField)) = "NO" Then
                                .ActiveAEPension = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .ActiveAEPension = True
                            Else
                                .ActiveAEPension = False
                            End If
                            '2014.09.01 End

                        Case 98
                            'AlreadyInQualifyingScheme
                            '2014.09.01 - fault 18003
                            If UCase(Trim(strField)) = "NO" Then
                                .AlreadyInQualifyingScheme = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .AlreadyInQualifyingScheme = True
                            Else
                                .AlreadyInQualifyingScheme = False
                            End If
                            '2014.09.01 End

                        Case 99
                            'DateEmpLastOptedOut
                            '******************************************************************
                            '2014.10.06 - If blank set to date known and not set
                            If Trim(strField) = "" Then
                                .DateEmpLastOptedOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .DateEmpLastOptedOut = CDate(strField)
                            Else
                                .DateEmpLastOptedOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("DateEmpLastOptedOut in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.06 End

                        Case 100
                            'enm_student_loan_plan_type
                            '2014.10.02 - new field
                            strField = Trim(strField)
                            If Trim(strField) = "" Then
                                ' The plan type is trimmed. Blank becomes 0, a numeric value is
                                ' stored through implicit conversion, and anything else is logged
                                ' and set to 0.
                                .StudentLoanPlanType = 0
                            ElseIf IsNumeric(strField) Then
                                .StudentLoanPlanType = strField
                            Else
                                .StudentLoanPlanType = 0
                                WriteToFile("enmStudentLoanPlanType in invalid format. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            End If
                            '2014.10.02 End

                        Case 101
                            'NoPostponement
                            strField = Trim(strField)
                            If UCase(Trim(strField)) = "NO" Then
                                .NoPostponement = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .NoPostponement = True
                            Else
                                ' When the value is neither yes nor no, including blank, the
                                ' caller's vblnPostponeAssessonStaging decides the result: True
                                ' stores False, and False stores True.
                                If vblnPostponeAssessonStaging Then
                                    'TFS Bug 11617 - Set to false if post-paone or assess on staging set
                                    .NoPostponement = False
                                Else
                                    'Cannot be false as field was just added
                                    .NoPostponement = True
                                End If

                            End If

                        Case 102
                            'BFAlreadyPayingintoAEScheme
                            strField = Trim(strField)
                            If strField = "" Then
                                ' Columns 102 to 105 use the default date setting for blank or
                                ' invalid input. Their warnings include the forenames instead of
                                ' the rejected text.
                                .BFAlreadyPayingintoAEScheme = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .BFAlreadyPayingintoAEScheme = CDate(strField)
                            Else
                                .BFAlreadyPayingintoAEScheme = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Enrolment Date BF is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames, False, "")
                            End If

                        Case 103
                            'EmpPostponementEndDate
                            strField = Trim(strField)
                            If strField = "" Then
                                .EmpPostponementEndDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .EmpPostponementEndDate = CDate(strField)
                            Else
                                .EmpPostponementEndDate = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Postponenment Date BF is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames, False, "")
                            End If

                        Case 104
                            'DateEmpLastOptedOut
                            strField = Trim(strField)
                            If strField = "" Then
                                ' Column 104 writes DateEmpLastOptedOut, the same property as
                                ' column 99, and it runs later, so its value is the one that
                                ' remains.
                                .DateEmpLastOptedOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .DateEmpLastOptedOut = CDate(strField)
                            Else
                                .DateEmpLastOptedOut = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Last Opt Out Date BF is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames, False, "")
                            End If
                        Case 105
                            'DateEmpCeasedContribs
                            strField = Trim(strField)
                            If strField = "" Then
                                .DateEmpCeasedContribs = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ElseIf IsDate(strField) Then
                                .DateEmpCeasedContribs = CDate(strField)
                            Else
                                .DateEmpCeasedContribs = Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                WriteToFile("Pension End Date BF is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames, False, "")
                            End If

                        Case 106
                            ' ApplyDirectorNIRules
                            strField = Trim(strField)
                            If UCase(Trim(strField)) = "NO" Then
                                .ApplyDirectorNIRules = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .ApplyDirectorNIRules = True
                            Else
                                .ApplyDirectorNIRules = False
                            End If
                        Case 107
                            'TaxableBenefitsYTD
                            If IsNumeric(Trim(strField)) Then
                                ' Double.Parse runs only after IsNumeric accepts the trimmed text.
                                ' Anything else sets the figure to 0 without logging.
                                .TaxableBenefitsYTD = Double.Parse(Trim(strField))
                            Else
                                .TaxableBenefitsYTD = 0
                            End If

                        Case 108
                            'OldPayrollIDUnknown
                            strField = Trim(strField)
                            If UCase(Trim(strField)) = "NO" Then
                                .OldPayrollIDUnknown = False
                            ElseIf UCase(Trim(strField)) = "YES" _
                             Or UCase(Trim(strField)) = "Y" Then
                                .OldPayrollIDUnknown = True
                            Else
                                .OldPayrollIDUnknown = False
                            End If

                        Case 109
                            'PayrollGroup
                            If Len(strField) > 50 Then
                                .PayrollGroup = Left(strField, 50)
                                WriteToFile("Payroll Group Name truncated to 50 characters. - " & .StaffNo & " " & .Surname & " , " & strField, False, "")
                            Else
                                If strField.Trim.Length = 0 Then
                                    ' A blank payroll group is stored as "(None)", so the payroll
                                    ' group list built below never receives an empty name.
                                    .PayrollGroup = "(None)"
                                Else
                                    .PayrollGroup = strField
                                End If
                            End If

                    End Select

                    ' When a comma remains, the row is cut to the text after it. When none
                    ' remains, the last column has been used and the row becomes empty.
                    If lngPos > 0 Then
                        ' For a quoted column lngPos already points past the closing quote, so
                        ' this also skips the comma after it.
                        strEmployeeData = Mid$(strEmployeeData, lngPos + 1)
                    Else
                        strEmployeeData = ""
                    End If
                    ' After column 109 the counter reaches 110, which ends the loop.
                    lngFieldCounter = lngFieldCounter + 1
                Loop Until lngFieldCounter > 109


                'Build list of Departments 
                blnOK = True
                ' Case-insensitive linear search over the 1-based VB Collection. The first
                ' spelling seen is kept, and later rows that differ only in case are not added
                ' again. A blank department name is added once as an empty entry.
                For idx = 1 To rcolSourceDepartments.Count
                    If UCase(.DepartmentName) = UCase(rcolSourceDepartments(idx)) Then
                        blnOK = False
                        Exit For
                    End If
                Next

                If blnOK Then
                    ' New names are appended in the order they are first met in the file.
                    rcolSourceDepartments.Add(.DepartmentName)
                End If

                'Build list of Divisions
                blnOK = True
                ' Division names are de-duplicated the same way as departments.
                For idx = 1 To rcolSourceDivisions.Count
                    If UCase(.DivisionName) = UCase(rcolSourceDivisions(idx)) Then
                        blnOK = False
                        Exit For
                    End If
                Next

                If blnOK Then
                    rcolSourceDivisions.Add(.DivisionName)
                End If

                'Build list of Locations
                blnOK = True
                ' Location names are de-duplicated the same way.
                For idx = 1 To rcolSourceLocations.Count
                    If UCase(.LocationName) = UCase(rcolSourceLocations(idx)) Then
                        blnOK = False
                        Exit For
                    End If
                Next

                If blnOK Then
                    rcolSourceLocations.Add(.LocationName)
                End If

                'Build list of Pay Groups
                blnOK = True
                ' Payroll groups are de-duplicated the same way. They are never blank here because
                ' column 109 replaces a blank value with "(None)".
                For idx = 1 To rcolSourcePayrollGroups.Count
                    If UCase(.PayrollGroup) = UCase(rcolSourcePayrollGroups(idx)) Then
                        blnOK = False
                        Exit For
                    End If
                Next

                If blnOK Then
                    rcolSourcePayrollGroups.Add(.PayrollGroup)
                End If
            End With

        Loop

        ' The stream is closed and both objects are released only on the normal path. The
        ' short-row exit and the error handler close the stream on their own.
        ts.Close()
        ts = Nothing
        fso = Nothing

        ' The digit count is given to the caller only after every row has been read.
        rlngEmployeeNoDigits = lngEmployeeNoDigits

        PopulateSourceEmployees = True
        Exit Function

' Any runtime error, such as a failed open, a conversion error or a property that rejects a value,
' jumps here from anywhere in the function.
PopulateSourceEmployees_Error:

        With Err

            ' Only errors whose source is the application's own title are relabelled with this
            ' function's name. Errors raised by other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modSource.PopulateSourceEmployees"
            End If

            ' The stream may still be Nothing if the error happened before or during OpenTextFile,
            ' so it is only closed when it exists.
            If Not ts Is Nothing Then ts.Close()

            ' The error is raised again with its original number and description, so the caller
            ' gets an exception and not a False return.
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

End Module
