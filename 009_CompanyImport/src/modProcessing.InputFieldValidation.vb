' Checks that the header row of an import CSV file lists the expected columns in the expected
' order. ValidInputFields picks the expected column names and count for the requested kind of
' input file, then reads the first line of "<directory>\<NAME>.csv" through the Scripting
' FileSystemObject. It splits that line one field at a time, and a leading quote keeps a comma
' inside quotes within its field. Each field is cleaned and upper-cased, then compared with the
' expected name at the same position. The caller gets back the verdict, the position where
' checking stopped and the expected name at the first mismatch, and any error is re-raised with
' this routine named as its source.
Option Strict Off
Option Explicit On

Imports QuadraticQTACLib
Imports QTACBus1819BLL
Imports QTACBus1819DAL
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports CompanyImport.modEnums
Imports Scripting
Imports Microsoft.VisualBasic.FileIO

Module modProcessing
    ''' <summary>
    ''' Returns True when the header is acceptable. rlngFieldCount receives the 1-based position
    ''' where checking stopped, and rstrInvalidFieldName receives the expected name at the first
    ''' mismatch, or an empty string when the failure is only about the number of columns, or when
    ''' there is no failure.
    ''' </summary>
    Public Function ValidInputFields(vstrSourceDirectory As String,
                                    vlngInputFile As qgInputFileEnum,
                                    ByRef rlngFieldCount As Integer,
                                    ByRef rstrInvalidFieldName As String) As Boolean

        Dim mblnIsValidInputFile As Boolean
        Dim strInputFileName As String = ""

        ' Every runtime error jumps to ErrLabel, which re-raises it; the normal path leaves
        ' through Return before that label.
        On Error GoTo ErrLabel

        ' Starting value only; each branch after the loop assigns this again.
        mblnIsValidInputFile = True

        ' Collection indexes start at 1, so Item(lngStartPos) lines up with the loop counter; the
        ' names are stored upper-case because the file field is upper-cased before the comparison.
        Dim colFields As Collection = New Collection()

        Dim strField As String
        ' Set when the current field has no comma after it, so it is the last one on the line and
        ' the loop stops after checking it.
        Dim blnField As Boolean
        ' Holds the result of the latest comparison only; it defaults to False and is read after
        ' the loop to tell a mismatch from a count problem.
        Dim blnValidFields As Boolean
        ' Serves as the loop counter and is also read after the loop: it is the failing or last
        ' column on an early exit, or the expected count plus one when the loop runs to the end.
        Dim lngStartPos As Integer
        ' Position of the delimiter that ends the current field; the next field starts at the
        ' character after it.
        Dim lngEndPos As Integer
        ' Holds only the first character of the remaining line, used to detect a quoted field.
        Dim strValidField As String

        ' Must equal the number of names added in the matching case, because the loop reads Item
        ' up to this index; adding a column means changing both.
        Dim lngNumberOfFields As Integer

        ' Each case sets the expected column count, the base file name (read as "<name>.csv") and
        ' the column names in file order.
        Select Case vlngInputFile
            Case qgInputFileEnum.qgInputFileCompany
                ' 68 matches the 68 names added below.
                lngNumberOfFields = 68
                strInputFileName = "COMPANY"


                colFields.Add("COMPANYNAME")
                colFields.Add("ADDRESS1")
                colFields.Add("ADDRESS2")
                colFields.Add("ADDRESS3")
                colFields.Add("ADDRESS4")
                colFields.Add("POSTCODE")
                colFields.Add("COUNTRY")
                colFields.Add("PHONENUMBER")
                colFields.Add("TAXDISTRICT")
                colFields.Add("TAXREF")
                colFields.Add("TAXDISTNAME")
                colFields.Add("LNGNICMETHOD")
                colFields.Add("LNGCALCULATIONTYPE")
                colFields.Add("BANKNAME")
                colFields.Add("BANKSORTCODE")
                colFields.Add("BANKBRANCH")
                colFields.Add("BANKACCOUNTNO")
                colFields.Add("BANKACCOUNTNAME")
                colFields.Add("BSOCROLLNO")
                colFields.Add("BOBSAUTOPAYNO")
                colFields.Add("PAYFREQUENCY")
                colFields.Add("CLIENTNUMBER")
                colFields.Add("SECTION")
                colFields.Add("EMAILADDRESS")
                colFields.Add("ACCOUNTOFFICEREF")
                colFields.Add("ACCOUNTOFFICE")
                colFields.Add("EMAILPASSWORD")
                colFields.Add("USERDEFINEDLABEL1")
                colFields.Add("USERDEFINEDLABEL2")
                colFields.Add("USERDEFINEDLABEL3")
                colFields.Add("USERDEFINEDLABEL4")
                colFields.Add("USERDEFINEDLABEL5")
                colFields.Add("ECON")
                colFields.Add("ECONSUFFIX")
                colFields.Add("PAYSLIPTYPE")
                colFields.Add("COTAXUTR")
                colFields.Add("SAUTR")
                colFields.Add("DUTYSTART")
                colFields.Add("DEFAULTAEPENSION")
                colFields.Add("ALLOWTALMEVIKASSESSWORKERS")
                colFields.Add("AEGROUP")
                colFields.Add("PAYMENTSOURCE")
                colFields.Add("POSTPONEASSESSONDUTYSTART")
                colFields.Add("WEEKLYPOSTPONEMENT")
                colFields.Add("TWOWEEKLYPOSTPONEMENT")
                colFields.Add("FOURWEEKLYPOSTPONEMENT")
                colFields.Add("MONTHLYPOSTPONEMENT")
                colFields.Add("DEFINEOWNPOSTPONEMENTONDUTYSTART")
                colFields.Add("DELAYASSESSMENTDATE")
                colFields.Add("POSTPONENEWEMPLOYEES")
                colFields.Add("WEEKLYPOSTPONEMENTNEWEMP")
                colFields.Add("TWOWEEKLYPOSTPONEMENTNEWEMP")
                colFields.Add("FOURWEEKLYPOSTPONEMENTNEWEMP")
                colFields.Add("MONTHLYPOSTPONEMENTNEWEMP")
                colFields.Add("WHOLEMONTHPOSTPONEMENTONNEWEMP")
                colFields.Add("POSTPONEALLNEWEMPS")
                colFields.Add("ENABLEEJPOSTPONEMENT")
                colFields.Add("WEEKLYPOSTPONEMENTEJ")
                colFields.Add("TWOWEEKLYPOSTPONEMENTEJ")
                colFields.Add("FOURWEEKLYPOSTPONEMENTEJ")
                colFields.Add("MONTHLYPOSTPONEMENTEJ")
                colFields.Add("WHOLEMONTHPOSTPONEMENTONEJ")
                colFields.Add("POSTPONEALLEJS")
                colFields.Add("PRORATAAGREEMENT")
                colFields.Add("PAYPERIODPRPTYPE")
                colFields.Add("USEPAYROLLGROUPSFORREPORTDISTRIBUTION")
                colFields.Add("EMPLOYMENTALLOWANCEBFAMOUNT")
                colFields.Add("EMPLOYMENTALLOWANCEBFPERIOD")


            Case qgInputFileEnum.qgInputFileAdditionDeduction

                lngNumberOfFields = 20
                strInputFileName = "ADDITIONDEDUCTION"

                colFields.Add("PKADDITIONDEDUCTION")
                colFields.Add("DESCRIPTION")
                colFields.Add("SHORTDESC")
                colFields.Add("ADDITION")
                colFields.Add("TAX")
                colFields.Add("NIC")
                colFields.Add("PENSION")
                colFields.Add("HOLIDAY")
                colFields.Add("GROSSUP")
                colFields.Add("MULTIPLIER")
                colFields.Add("OPTIONALRATE")
                colFields.Add("REDUCINGBALANCE")
                colFields.Add("CARRYFORWARDDEFICIT")
                colFields.Add("PAYSLIPPRIORITY")
                colFields.Add("BACSDEDUCTION")
                colFields.Add("BLNHOLIDAYCREDITS")
                colFields.Add("BLNHOLIDAYPAY")
                colFields.Add("BLNATTACHABLEEARNINGS")
                colFields.Add("VARIABLE")
                colFields.Add("QE")

            Case qgInputFileEnum.qgInputFilePension
                lngNumberOfFields = 27
                strInputFileName = "PENSION"

                colFields.Add("PKPENSIONFUND")
                colFields.Add("PENSIONFUNDNAME")
                colFields.Add("SCHEMEREF")
                colFields.Add("SCONCOMP")
                colFields.Add("SCONCOMPSUFFIX")
                colFields.Add("SCONCOMPSCHEMETYPE")
                colFields.Add("SCONCOSR")
                colFields.Add("SCONCOSRSUFFIX")
                colFields.Add("SCONCOSRSCHEMETYPE")
                colFields.Add("IRAPP")
                colFields.Add("ECONSCONSELECTION")
                colFields.Add("GROSSLESSBASICRATETAX")
                colFields.Add("HOLIDAY")
                colFields.Add("DEFAULTAEPENSION")
                colFields.Add("QUALIFYINGSCHEME")
                colFields.Add("BENEFICIARY")
                colFields.Add("AEPENSIONTYPE")
                colFields.Add("SALARYEXCHANGE")
                colFields.Add("ERNICREINVESTMENT")
                colFields.Add("MAXCONTRIBUTION")
                colFields.Add("MAXIMUMCONTRIBUTION")
                colFields.Add("EMPLOYEECALCBETWEENAELOWERANDUPPER")
                colFields.Add("ERCALCBETWEENAELOWERANDUPPER")
                colFields.Add("EEPERCENTAGE")
                colFields.Add("ERPERCENTAGE")
                colFields.Add("AEGROUP")
                colFields.Add("PAYMENTSOURCE")


            Case qgInputFileEnum.qgInputFileEmployee
                ' 109 matches the names below; only the first 50 are checked by name, because from
                ' position 51 on the loop accepts any heading for this file.
                lngNumberOfFields = 109
                strInputFileName = "EMPLOYEE"

                colFields.Add("STAFFNO")
                colFields.Add("TITLE")
                colFields.Add("SURNAME")
                colFields.Add("FORENAMES")
                colFields.Add("SALUTATION")
                colFields.Add("GENDER")
                colFields.Add("EMAILADDRESS")
                colFields.Add("ADDRESS1")
                colFields.Add("ADDRESS2")
                colFields.Add("ADDRESS3")
                colFields.Add("ADDRESS4")
                colFields.Add("POSTCODE")
                colFields.Add("PHONENUMBER")
                colFields.Add("MARITALSTATUS")
                colFields.Add("DOB")
                colFields.Add("JOINDATE")
                colFields.Add("LEAVEDATE")
                colFields.Add("DIRECTOR")
                colFields.Add("DIRECTORDATE")
                colFields.Add("CURTAXCODE")
                colFields.Add("CUMULATIVETAXBASIS")
                colFields.Add("CALCULATIONTYPE")
                colFields.Add("NINUMBER")
                colFields.Add("NICODE")
                colFields.Add("PAYRATE")
                colFields.Add("SALARIED")
                colFields.Add("SALARY")
                colFields.Add("PAYDATE")
                colFields.Add("STDHOURS")
                colFields.Add("CURTAXPERIODWM")
                colFields.Add("HOLIDAYHOURS")
                colFields.Add("HOLSALLOWANCE")
                colFields.Add("HOLSTAKEN")
                colFields.Add("P45GP")
                colFields.Add("P45TAX")
                colFields.Add("PAYROLLID")
                colFields.Add("BANKNAME")
                colFields.Add("BANKSORTCODE")
                colFields.Add("BANKBRANCH")
                colFields.Add("BANKACCOUNTNO")
                colFields.Add("BANKACCOUNTNAME")
                colFields.Add("BSOCROLLNO")
                colFields.Add("BOBSAUTOPAYNO")
                colFields.Add("DEPARTMENTNAME")
                colFields.Add("DIVISIONNAME")
                colFields.Add("LOCATIONNAME")
                colFields.Add("PAYROLLSTATUS")
                colFields.Add("PAYMENTMETHOD")
                colFields.Add("PAYFREQUENCY")
                colFields.Add("PAYMENTTYPE")
                ' USERDEFINEDFLAG1 is position 51, the first column whose heading is no longer
                ' compared for the employee file.
                colFields.Add("USERDEFINEDFLAG1")
                colFields.Add("USERDEFINEDFLAG2")
                colFields.Add("USERDEFINEDFLAG3")
                colFields.Add("USERDEFINEDFLAG4")
                colFields.Add("USERDEFINEDFLAG5")

                colFields.Add("NEWTAXCODE")
                colFields.Add("NEWTAXCODETAXBASIS")
                colFields.Add("NEWTAXCODEEFFECTIVEDATE")
                colFields.Add("SLOANSTOPDATE")
                colFields.Add("EMAILPASSWORD")
                colFields.Add("CLIENTNUMBER") 'PASSED AS INTEGER THOUGH IS 7 CHARACTER TEXT 31/05/2011
                colFields.Add("SLOAN")
                colFields.Add("SUBCONTRACTOR")
                colFields.Add("BUSINESSTYPE")
                colFields.Add("SUBCONUTR")
                colFields.Add("VERIFICATIONNO")
                colFields.Add("TRADINGNAME")
                colFields.Add("COREGNO")
                colFields.Add("PARTNERSHIPUTR")
                colFields.Add("PARTNERSHIPNAME")
                colFields.Add("P46OPTION")
                ' UCase gives the same upper-case form as the literal names above, which the
                ' comparison needs.
                colFields.Add(UCase("PassportNo"))
                colFields.Add(UCase("ForeignCountry"))
                colFields.Add(UCase("IrregularPayment"))
                colFields.Add(UCase("NormalHoursWorked"))
                colFields.Add(UCase("CFHolidayCreditsAccrued"))
                colFields.Add(UCase("HolidayGPPer"))
                colFields.Add(UCase("TaxDistrict"))
                colFields.Add(UCase("DateLeft"))
                colFields.Add(UCase("TaxCode"))
                colFields.Add(UCase("PrevEmpCumulativeTaxBasis"))
                colFields.Add(UCase("PrevEmpSloan"))
                colFields.Add(UCase("TaxRef"))
                colFields.Add(UCase("Weekly"))
                colFields.Add(UCase("NoPayUntilApril"))
                colFields.Add(UCase("LastPayPeriod"))
                colFields.Add(UCase("AEGROUP"))
                colFields.Add(UCase("PAYMENTSOURCE"))
                colFields.Add(UCase("OPTINENROLMENT"))
                colFields.Add(UCase("JOBHOLDEROPTOUT"))
                colFields.Add(UCase("CONTRACTUALENROLMENT"))
                colFields.Add(UCase("OPTOUTREF"))
                colFields.Add(UCase("WORKERPOSTPONEDATE"))
                colFields.Add(UCase("EJPOSTPONEMENTDATE"))
                colFields.Add(UCase("EXLUDEDFROMAE"))
                colFields.Add(UCase("AECATEGORY"))
                colFields.Add(UCase("ACTIVEAEPENSION"))
                colFields.Add(UCase("ALLREADYINQUALIFYINGSCHEME"))
                colFields.Add(UCase("DATEEMPLASTOPTEDOUT"))
                colFields.Add(UCase("STUDENTLOANPLANTYPE"))
                colFields.Add(UCase("NOPOSTPONEMENT"))
                colFields.Add(UCase("ENROLMENTDATEBF"))
                colFields.Add(UCase("POSTPONEMENTDATEBF"))
                colFields.Add(UCase("LASTOPTOUTDATEBF"))
                colFields.Add(UCase("PENSIONENDDATEBF"))
                colFields.Add(UCase("APPLYDIRECTORNIRULES"))
                'FootNote#  1660
                colFields.Add(UCase("TAXABLEBENEFITSYTD"))
                'FootNote # 291
                colFields.Add(UCase("PAYROLLIDUNKNOWN"))
                'Footnote #1173
                colFields.Add(UCase("PAYROLLGROUP"))

            Case qgInputFileEnum.qgInputFileEmployeeBF
                lngNumberOfFields = 21
                strInputFileName = "EMPLOYEEBF"

                colFields.Add("STAFFNO")
                colFields.Add("TAXWM")
                colFields.Add("GP")
                colFields.Add("TAXGRS")
                colFields.Add("TAX")
                colFields.Add("NETPAY")
                colFields.Add("ROUND")
                colFields.Add("SSP")
                colFields.Add("SMP")
                colFields.Add("SMPRECLAIM")
                colFields.Add("SAP")
                colFields.Add("SAPRECLAIM")
                colFields.Add("OSPP")
                colFields.Add("OSPPRECLAIM")
                colFields.Add("SLOAN")
                colFields.Add("WFTC")
                colFields.Add("HOLIDAYCREDITSACCRUED")
                colFields.Add("HOLIDAYCREDITSTAKEN")
                colFields.Add("HOLIDAYCREDITSGPPERC")
                colFields.Add("SHAREDPL")
                colFields.Add("SHAREDPLRECLAIM")

            Case qgInputFileEnum.qgInputFileEmployeeBFNI
                lngNumberOfFields = 16
                strInputFileName = "EMPLOYEEBFNI"

                colFields.Add("STAFFNO")
                colFields.Add("NICODE")
                colFields.Add("NIGROSS")
                colFields.Add("NIEE")
                colFields.Add("NIER")
                colFields.Add("NITOTAL")
                colFields.Add("NIEEREBATE")
                colFields.Add("NIERREBATE")
                colFields.Add("NIEARNINGS")
                colFields.Add("ETTOUAPTOUELEARNINGS")
                colFields.Add("UAPTOUELEARNINGS")
                colFields.Add("ABOVEUEL")
                colFields.Add("NOCODEORDER")
                colFields.Add("LELTOSECTEARNINGS")
                colFields.Add("SECTTOPRITEARNINGS")
                colFields.Add("PRITTOUAPEARNINGS")

            Case qgInputFileEnum.qgInputFileEmployeeAdditionDeduction
                lngNumberOfFields = 10
                strInputFileName = "EMPLOYEEADDITIONDEDUCTION"

                colFields.Add("STAFFNO")
                colFields.Add("FKADDITIONDEDUCTION")
                colFields.Add("PAYMENTMETHOD")
                colFields.Add("HOURS")
                colFields.Add("VALUE")
                colFields.Add("LOANAMOUNT")
                colFields.Add("BFLOANAMOUNT")
                colFields.Add("LOANDEDUCTION")
                colFields.Add("BFLOANDEDUCTION")
                colFields.Add("RBSTARTDATE")

            Case qgInputFileEnum.qgInputFileEmployeePension
                ' 23 counts BLNEMPLOYEEPERCENTAGE twice, at positions 8 and 9; a Collection
                ' without keys accepts the repeat, so the file must carry that heading in both
                ' places.
                lngNumberOfFields = 23
                strInputFileName = "EMPLOYEEPENSION"

                colFields.Add("STAFFNO")
                colFields.Add("LNGFKPENSIONFUND")
                colFields.Add("PENSIONSCHEMETYPE")
                colFields.Add("STREMPLOYEESCHEMEREF")
                colFields.Add("DBLMPEE")
                colFields.Add("DBLMPER")
                colFields.Add("BLNMAINPENSION")
                colFields.Add("BLNEMPLOYEEPERCENTAGE")
                colFields.Add("BLNEMPLOYEEPERCENTAGE")
                colFields.Add("DBLEEPERCENT")
                colFields.Add("DBLERPERCENT")
                colFields.Add("BLNLIMITS")
                colFields.Add("BLNEMPLOYERPAYSEENIREBATE")
                colFields.Add("BLNEMPLOYEEAEAVCPERCENTAGE")
                colFields.Add("DBLEMPLOYEEAEAVCVALUE")
                colFields.Add("DBLEMPLOYEEPERAVCVALUE")
                colFields.Add("DTMPENSIONENDDATE")
                colFields.Add("BLNSALARYEXCHANGE")
                colFields.Add("DBLERNICREINVESTMENT")
                colFields.Add("BLNDBTRANSITIONALPERIOD")
                colFields.Add("BLNAEPENSION") ' Foot note 1046
                colFields.Add("AEGROUP") 'FootNote add 1425
                colFields.Add("PAYMENTSOURCE")

            Case qgInputFileEnum.qgInputFileEmployeeAEO
                ' 16 includes PROTECTEDEARNINGS added after the comment below.
                lngNumberOfFields = 16
                strInputFileName = "EMPLOYEEAEO"

                colFields.Add("STAFFNO")
                colFields.Add("AEOTYPE")
                colFields.Add("LOANAMOUNT")
                colFields.Add("BFLOANAMOUNT")
                colFields.Add("LOANDEDUCTION")
                colFields.Add("BFLOANDEDUCTION")
                colFields.Add("RBSTARTDATE")
                colFields.Add("AEOREFERENCENUMBER")     'Footnote 668
                colFields.Add("AEODATEOFISSUE")         'Footnote 668
                colFields.Add("AEODATERECEIVED")        'Footnote 668
                colFields.Add("FINISHDATE")
                colFields.Add("AEOISSUINGBODYREFERENCE")
                colFields.Add("AEOAPPLYADMINCHARGE")
                'Footnote 1309
                colFields.Add("PROTECTEDEARNINGS")
                colFields.Add("PAYMENTSFINISHED")
                colFields.Add("CAOEAREQUIRED")

        End Select

        Dim strLine As String
        Dim strDirectory As String
        Dim objSourceCompany As clsSourceCompany
        Dim objTextStream As Scripting.TextStream
        Dim mobjFileObject As Scripting.FileSystemObject

        ' Appending an empty string turns a Nothing argument into an empty string before the path
        ' is built.
        strDirectory = vstrSourceDirectory & ""

        objSourceCompany = New clsSourceCompany
        mobjFileObject = New Scripting.FileSystemObject

        With mobjFileObject
            ' The third argument True creates the file if it is missing; ReadLine on such an empty
            ' stream raises an error, which reaches ErrLabel.
            objTextStream = .OpenTextFile(strDirectory & "\" & strInputFileName & ".csv",
                Scripting.IOMode.ForReading, True)

            With objSourceCompany
                With objTextStream

                    ' Only the header line is read; no data rows are examined here.
                    strLine = .ReadLine()
                    blnField = False
                    ' One pass per expected column; the loop leaves early on a mismatch or when
                    ' the line has no more commas.
                    For lngStartPos = 1 To lngNumberOfFields

                        ' An empty remaining line gives an empty string here, and it becomes an
                        ' empty field that fails the comparison unless the employee tolerance
                        ' applies.
                        strValidField = Left(strLine, 1)
                        ' The first comma marks the end of an unquoted field; for a quoted field
                        ' it may fall inside the quotes and is corrected below.
                        lngEndPos = InStr(1, strLine, ",")
                        If lngEndPos > 0 Then
                            strField = Left(strLine, lngEndPos - 1)
                        Else
                            ' No comma left, so the whole remaining text is the last field.
                            blnField = True
                            strField = strLine
                        End If

                        ' For a quoted field the end is moved to the closing quote. Example: for
                        ' the line "A,B",C the first comma is at 3, the closing quote is found at
                        ' 5, the field becomes A,B and the remaining line is C.
                        If strValidField = """" Then
                            ' A quoted field with no comma after it is already the whole remaining
                            ' line; its quotes are removed below.
                            If lngEndPos = 0 Then

                            Else
                                ' The search starts at 2 to skip the opening quote; if no closing
                                ' quote exists, the field stays cut at the first comma.
                                lngEndPos = InStr(2, strLine, """")
                                If lngEndPos > 0 Then
                                    strField = Left(strLine, lngEndPos)
                                    ' Moves the end to the character after the closing quote,
                                    ' normally the comma, so the next field starts after it.
                                    lngEndPos = lngEndPos + 1
                                End If

                            End If

                            ' Removes every quote character in the field, including any inside it.
                            strField = Replace(strField, """", "")

                        End If

                        ' Surrounding spaces are ignored, so a heading such as " SURNAME " still
                        ' matches.
                        strField = Trim(strField)
                        ' Drops the U+FEFF byte-order-mark character, which can lead the first
                        ' heading and would otherwise make column 1 fail.
                        strField = strField.Replace(ChrW(65279), "")

                        ' The comparison ignores case, because both sides are upper-case.
                        If UCase(strField) <> colFields.Item(lngStartPos) Then


                            ' For the employee file a differing heading at position 51 or later is
                            ' accepted, and checking goes on.
                            If (vlngInputFile = qgInputFileEnum.qgInputFileEmployee And lngStartPos >= 51) Then
                                blnValidFields = True
                            Else

                                ' A mismatch ends the loop with lngStartPos at the failing column,
                                ' which the code after the loop uses to report the expected name.
                                blnValidFields = False

                                Exit For
                            End If
                        Else
                            blnValidFields = True
                        End If

                        ' Exit For keeps lngStartPos at this column's number for the count check
                        ' below; otherwise the text after lngEndPos becomes the next field.
                        If blnField = True Then

                            'Last field on the line
                            Exit For

                        End If

                        'Bump to the next field
                        strLine = Mid(strLine, lngEndPos + 1)

                    Next

                End With
            End With
        End With

        ' Only the header was needed, so the stream is closed before the result is worked out.
        objTextStream.Close()


        ' The loop stopped on a mismatch: report the expected name at that position. Example: a
        ' company file whose third heading is ADDR3 returns False with ADDRESS2 as the invalid
        ' name.
        If (Not blnValidFields) And lngStartPos <= lngNumberOfFields Then
            rstrInvalidFieldName = colFields.Item(lngStartPos)
            mblnIsValidInputFile = False
        Else

            ' All compared headings matched, so the verdict now depends only on how many columns
            ' were seen.
            rstrInvalidFieldName = ""
            'Added this check so that they can include additional fields on the import screen that are not in the input files
            If lngStartPos <> lngNumberOfFields Then

                ' lngStartPos equals the number of header columns when it has fewer than expected,
                ' or the expected count plus one when it has more.
                Select Case vlngInputFile

                    Case qgInputFileEnum.qgInputFileEmployee

                        ' The employee file accepts at least 50 columns, or more than 109.
                        ' Example: 60 headings stop the loop at 60, which is not 109 but is at
                        ' least 50, so the result is True; 45 headings give False with an empty
                        ' invalid name.
                        If lngStartPos >= 50 Then
                            mblnIsValidInputFile = True
                        Else
                            mblnIsValidInputFile = False
                        End If


                    Case Else

                        ' The other files need exactly the expected count. Example: a company
                        ' header of 68 headings plus a trailing comma runs the loop to the end,
                        ' leaving 69, so the result is False with an empty invalid name.
                        mblnIsValidInputFile = False

                End Select
            Else
                ' The last field had no comma and sat exactly at the expected count.
                mblnIsValidInputFile = True
            End If


        End If

        ' Reports the stop position: the mismatching column, the number of header columns, or the
        ' expected count plus one.
        rlngFieldCount = lngStartPos
        Return mblnIsValidInputFile

ErrLabel:

        With Err
            ' Errors whose Source is the application title are relabelled with this routine's
            ' name; errors from any other source keep theirs.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.ValidInputFields"
            End If
            ' Re-raises with the original number and description, so the caller's own handler sees
            ' the same error; no result is returned on this path.
            .Raise(Err.Number, .Source, Err.Description)
        End With

End Function
End Module
