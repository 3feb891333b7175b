' Loads company rows from an ADO recordset into a clsCompanys collection for the partial class
' clsQTACBL, through one private function that maps each named column to a property of clsCompany.
' The function builds a new collection in a local variable, walks rst from its first row to EOF,
' and fills one object per row, replacing NULL with a fixed default picked by the column's kind.
' Only after the loop does the collection reach the caller, through the ByRef rcol argument,
' together with a Boolean that says whether any rows were read. Option Strict Off matters
' throughout: every field Value arrives as Object and is converted to the property's type at run
' time, on assignment. One error handler serves the whole function; it resumes after absent
' columns and re-raises everything else.
Option Strict Off
Option Explicit On


Imports System.Math
Imports System.Data.SqlClient
Imports ADODB
Imports GALNETECDA.CommonUtils

Partial Public Class clsQTACBL
    ''' <summary>
    ''' Copies every row of rst into a new clsCompanys, one clsCompany per row, and hands it back
    ''' through rcol. Returns True when the recordset had rows and False when it was empty. rcol is
    ''' replaced in both cases, so an empty recordset still leaves the caller with an empty
    ''' collection rather than its old one. The cursor of rst is left at EOF afterwards. A NULL
    ''' column never reaches a property as DBNull: it becomes a fixed default instead. Ids, counts
    ''' and option values become -1, text becomes "", flags become 0 or False, amounts become 0.0
    ''' and dates become 1 January 1800. Callers must test for these values instead of for NULL.
    ''' </summary>
    Private Function CopyRstToCollForCompany(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanys) As Boolean
        ' Any failure jumps to the handler at the end. There, a missing field is skipped and
        ' everything else is re-raised to the caller.
        On Error GoTo CopyRstToColl_Error

        ' Holds the collection while it is being built. Because rcol is assigned from it only
        ' after the loop, the caller's variable keeps its previous collection for the whole load,
        ' and still has it if an error stops the load partway.
        Dim tmpCompanys As clsCompanys
        ' Reused for every row. Each pass points it at the object that Add returns, so after the
        ' loop it refers only to the last row's entry, and earlier entries are reachable only
        ' through the collection.
        Dim objCompany As clsCompany

        ' Starts as False, the default for a Boolean. It is set in exactly one branch of the BOF
        ' test, so the return value is fixed before any of the cleanup at the end runs.
        Dim blnOK As Boolean

        ' A fresh collection for each call. Rows are never appended to a collection the caller
        ' already holds.
        tmpCompanys = New clsCompanys

        objCompany = New clsCompany

        ' Every .BOF, .EOF, .MoveFirst, .MoveNext and .Fields call below acts on rst. If rst is
        ' Nothing or closed, the first of these raises an error other than 3265, the handler
        ' re-raises it, and the caller's rcol is left as it was.
        With rst

            ' BOF is True for a recordset with no rows. In that case nothing is read and the
            ' function returns False.
            If .BOF = False Then

                ' Rewinds to the first row, so the copy covers the whole recordset wherever the
                ' caller left the cursor.
                .MoveFirst()


                ' One clsCompany per row, in the recordset's own order. No row is skipped or
                ' merged, so duplicate rows give duplicate entries.
                Do While .EOF = False

                    ' Each row adds one entry to the collection through Add, and the object that
                    ' Add returns is the one whose properties are set below.
                    objCompany = tmpCompanys.Add("")
                    ' A NULL key is stored as -1. Code that looks a company up by PKCompany has to
                    ' allow for that value.
                    If IsDBNull(.Fields("lngPKCompany").Value) Then
                        objCompany.PKCompany = -1
                    Else
                        ' With Option Strict Off the Object in Value is assigned straight to the
                        ' property, and the conversion to the property's type happens here at run
                        ' time. A stored value that the property's type cannot hold raises a
                        ' conversion error. That error is not 3265, so it stops the whole load and
                        ' reaches the caller.
                        objCompany.PKCompany = .Fields("lngPKCompany").Value
                    End If
                    ' Foreign keys and lookup ids from here on use -1 for NULL, the same
                    ' convention as the primary key.
                    If IsDBNull(.Fields("lngFKBankAccount").Value) Then
                        ' FKBankAccount and FKBankAccountHMRC, further down, are read from
                        ' separate columns and defaulted separately. A company can therefore come
                        ' out with one of them set and the other -1.
                        objCompany.FKBankAccount = -1
                    Else
                        objCompany.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    ' Each column name is written twice, once in the NULL test and once in the
                    ' read. A renamed column needs both strings changed together. If only the test
                    ' were changed, the NULL check and the value read would come from two
                    ' different columns.
                    If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                        objCompany.FKLUPayFrequency = -1
                    Else
                        objCompany.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUBACSFileFormat").Value) Then
                        objCompany.FKLUBACSFileFormat = -1
                    Else
                        ' Non-NULL values are copied as stored. This method checks no key against
                        ' its lookup table and no number against a range, so a stored 0, or an id
                        ' with no matching lookup row, reaches the property unchanged.
                        objCompany.FKLUBACSFileFormat = .Fields("lngFKLUBACSFileFormat").Value
                    End If
                    If IsDBNull(.Fields("lngFKContact").Value) Then
                        objCompany.FKContact = -1
                    Else
                        objCompany.FKContact = .Fields("lngFKContact").Value
                    End If
                    If IsDBNull(.Fields("lngFKPayslipReport").Value) Then
                        objCompany.FKPayslipReport = -1
                    Else
                        objCompany.FKPayslipReport = .Fields("lngFKPayslipReport").Value
                    End If
                    ' Text columns fall back to "", so callers cannot tell a NULL value from a
                    ' stored empty string.
                    If IsDBNull(.Fields("strGLCode").Value) Then
                        objCompany.GLCode = ""
                    Else
                        ' Text is assigned exactly as the provider returns it, with no trimming,
                        ' case change or length check, so any spaces held in the column are kept
                        ' in the property.
                        objCompany.GLCode = .Fields("strGLCode").Value
                    End If
                    ' The GL code segment lengths and the positions that follow all become -1 when
                    ' NULL. That keeps "not configured" apart from a stored length or position of
                    ' 0.
                    If IsDBNull(.Fields("lngGLCodeCompanyLength").Value) Then
                        objCompany.GLCodeCompanyLength = -1
                    Else
                        objCompany.GLCodeCompanyLength = .Fields("lngGLCodeCompanyLength").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeDivisionLength").Value) Then
                        objCompany.GLCodeDivisionLength = -1
                    Else
                        objCompany.GLCodeDivisionLength = .Fields("lngGLCodeDivisionLength").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeDepartmentLength").Value) Then
                        objCompany.GLCodeDepartmentLength = -1
                    Else
                        objCompany.GLCodeDepartmentLength = .Fields("lngGLCodeDepartmentLength").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeLocationLength").Value) Then
                        objCompany.GLCodeLocationLength = -1
                    Else
                        objCompany.GLCodeLocationLength = .Fields("lngGLCodeLocationLength").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeEventLength").Value) Then
                        objCompany.GLCodeEventLength = -1
                    Else
                        objCompany.GLCodeEventLength = .Fields("lngGLCodeEventLength").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeCompanyPosition").Value) Then
                        ' The length and the position of each GL code segment are two columns with
                        ' two separate defaults. For example, a row with lngGLCodeCompanyLength =
                        ' 3 and lngGLCodeCompanyPosition NULL gives GLCodeCompanyLength = 3 and
                        ' GLCodeCompanyPosition = -1. Code that uses a length together with its
                        ' position has to test both values for -1.
                        objCompany.GLCodeCompanyPosition = -1
                    Else
                        objCompany.GLCodeCompanyPosition = .Fields("lngGLCodeCompanyPosition").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeDivisionPosition").Value) Then
                        objCompany.GLCodeDivisionPosition = -1
                    Else
                        objCompany.GLCodeDivisionPosition = .Fields("lngGLCodeDivisionPosition").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeDepartmentPosition").Value) Then
                        objCompany.GLCodeDepartmentPosition = -1
                    Else
                        objCompany.GLCodeDepartmentPosition = .Fields("lngGLCodeDepartmentPosition").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeLocationPosition").Value) Then
                        objCompany.GLCodeLocationPosition = -1
                    Else
                        objCompany.GLCodeLocationPosition = .Fields("lngGLCodeLocationPosition").Value
                    End If
                    If IsDBNull(.Fields("lngGLCodeEventPosition").Value) Then
                        objCompany.GLCodeEventPosition = -1
                    Else
                        objCompany.GLCodeEventPosition = .Fields("lngGLCodeEventPosition").Value
                    End If
                    If IsDBNull(.Fields("strVPCompanyRef").Value) Then
                        objCompany.VPCompanyRef = ""
                    Else
                        objCompany.VPCompanyRef = .Fields("strVPCompanyRef").Value
                    End If
                    If IsDBNull(.Fields("strCompanyName").Value) Then
                        objCompany.CompanyName = ""
                    Else
                        objCompany.CompanyName = .Fields("strCompanyName").Value
                    End If
                    If IsDBNull(.Fields("strAddress1").Value) Then
                        objCompany.Address1 = ""
                    Else
                        objCompany.Address1 = .Fields("strAddress1").Value
                    End If
                    If IsDBNull(.Fields("strAddress2").Value) Then
                        ' Each address line is defaulted on its own, and nothing shifts lines up.
                        ' A row with strAddress1 and strAddress3 filled and strAddress2 NULL gives
                        ' Address1 and Address3 with text and Address2 = "" between them.
                        objCompany.Address2 = ""
                    Else
                        objCompany.Address2 = .Fields("strAddress2").Value
                    End If
                    If IsDBNull(.Fields("strAddress3").Value) Then
                        objCompany.Address3 = ""
                    Else
                        objCompany.Address3 = .Fields("strAddress3").Value
                    End If
                    If IsDBNull(.Fields("strAddress4").Value) Then
                        objCompany.Address4 = ""
                    Else
                        objCompany.Address4 = .Fields("strAddress4").Value
                    End If
                    If IsDBNull(.Fields("strPostcode").Value) Then
                        objCompany.Postcode = ""
                    Else
                        objCompany.Postcode = .Fields("strPostcode").Value
                    End If
                    If IsDBNull(.Fields("strCountry").Value) Then
                        objCompany.Country = ""
                    Else
                        objCompany.Country = .Fields("strCountry").Value
                    End If
                    If IsDBNull(.Fields("strPhoneNumber").Value) Then
                        objCompany.PhoneNumber = ""
                    Else
                        objCompany.PhoneNumber = .Fields("strPhoneNumber").Value
                    End If
                    If IsDBNull(.Fields("strTaxRef").Value) Then
                        objCompany.TaxRef = ""
                    Else
                        objCompany.TaxRef = .Fields("strTaxRef").Value
                    End If
                    If IsDBNull(.Fields("strAutoPayRef").Value) Then
                        objCompany.AutoPayRef = ""
                    Else
                        objCompany.AutoPayRef = .Fields("strAutoPayRef").Value
                    End If
                    If IsDBNull(.Fields("strAutoPayAcNo").Value) Then
                        objCompany.AutoPayAcNo = ""
                    Else
                        objCompany.AutoPayAcNo = .Fields("strAutoPayAcNo").Value
                    End If
                    If IsDBNull(.Fields("strAutoPayCustomerNumber").Value) Then
                        objCompany.AutoPayCustomerNumber = ""
                    Else
                        objCompany.AutoPayCustomerNumber = .Fields("strAutoPayCustomerNumber").Value
                    End If
                    ' Flag columns fall back to 0 here and to False further down. Both give the
                    ' false value, so a NULL flag reads as switched off.
                    If IsDBNull(.Fields("blnDepartment").Value) Then
                        ' Under Option Strict Off, 0 converts to False if the property is Boolean.
                        ' Going the other way, a Boolean True read from the field converts to -1,
                        ' not 1, if the property is numeric. Code that compares one of these flag
                        ' properties with 1 can miss a flag that is set.
                        objCompany.Department = 0
                    Else
                        objCompany.Department = .Fields("blnDepartment").Value
                    End If
                    If IsDBNull(.Fields("blnDivision").Value) Then
                        objCompany.Division = 0
                    Else
                        objCompany.Division = .Fields("blnDivision").Value
                    End If
                    If IsDBNull(.Fields("blnLocation").Value) Then
                        objCompany.Location = 0
                    Else
                        objCompany.Location = .Fields("blnLocation").Value
                    End If
                    ' These view-by settings are stored as numbers, not flags, so NULL becomes -1
                    ' rather than 0.
                    If IsDBNull(.Fields("lngViewByDepartment").Value) Then
                        objCompany.ViewByDepartment = -1
                    Else
                        objCompany.ViewByDepartment = .Fields("lngViewByDepartment").Value
                    End If
                    If IsDBNull(.Fields("lngViewByDivision").Value) Then
                        objCompany.ViewByDivision = -1
                    Else
                        objCompany.ViewByDivision = .Fields("lngViewByDivision").Value
                    End If
                    If IsDBNull(.Fields("lngViewByLocation").Value) Then
                        objCompany.ViewByLocation = -1
                    Else
                        objCompany.ViewByLocation = .Fields("lngViewByLocation").Value
                    End If
                    If IsDBNull(.Fields("lngNICMethod").Value) Then
                        ' A Select Case on NICMethod, or on CalculationType below, that has no
                        ' Case for -1 reaches Case Else, or no branch at all, whenever the column
                        ' was NULL.
                        objCompany.NICMethod = -1
                    Else
                        objCompany.NICMethod = .Fields("lngNICMethod").Value
                    End If
                    If IsDBNull(.Fields("lngCalculationType").Value) Then
                        objCompany.CalculationType = -1
                    Else
                        objCompany.CalculationType = .Fields("lngCalculationType").Value
                    End If
                    If IsDBNull(.Fields("blnSERelief").Value) Then
                        objCompany.SERelief = 0
                    Else
                        objCompany.SERelief = .Fields("blnSERelief").Value
                    End If
                    If IsDBNull(.Fields("blnForenamesOnPayslip").Value) Then
                        objCompany.ForenamesOnPayslip = 0
                    Else
                        objCompany.ForenamesOnPayslip = .Fields("blnForenamesOnPayslip").Value
                    End If
                    If IsDBNull(.Fields("blnDisplayForenames").Value) Then
                        objCompany.DisplayForenames = 0
                    Else
                        objCompany.DisplayForenames = .Fields("blnDisplayForenames").Value
                    End If
                    If IsDBNull(.Fields("blnShowPayMethod").Value) Then
                        objCompany.ShowPayMethod = 0
                    Else
                        objCompany.ShowPayMethod = .Fields("blnShowPayMethod").Value
                    End If
                    If IsDBNull(.Fields("blnPrintZeroNetPay").Value) Then
                        objCompany.PrintZeroNetPay = 0
                    Else
                        objCompany.PrintZeroNetPay = .Fields("blnPrintZeroNetPay").Value
                    End If
                    If IsDBNull(.Fields("strEOYPermit").Value) Then
                        objCompany.EOYPermit = ""
                    Else
                        objCompany.EOYPermit = .Fields("strEOYPermit").Value
                    End If
                    ' Numeric amounts and rates fall back to 0.0. A NULL amount therefore cannot
                    ' be told apart from a stored zero.
                    If IsDBNull(.Fields("dblRounding").Value) Then
                        ' The # suffix makes the literal a Double. If code divides by Rounding, a
                        ' NULL column leads to division by 0.0, and in Double arithmetic that
                        ' gives infinity or NaN rather than an error.
                        objCompany.Rounding = 0.0#
                    Else
                        objCompany.Rounding = .Fields("dblRounding").Value
                    End If
                    If IsDBNull(.Fields("lngStaffNoLength").Value) Then
                        ' A NULL staff number length gives -1. Visual Basic string functions such
                        ' as Left and Right raise an error for a negative length, so this value
                        ' has to be tested before it is used as a width.
                        objCompany.StaffNoLength = -1
                    Else
                        objCompany.StaffNoLength = .Fields("lngStaffNoLength").Value
                    End If
                    If IsDBNull(.Fields("blnPayPeriodsAccepted").Value) Then
                        objCompany.PayPeriodsAccepted = 0
                    Else
                        objCompany.PayPeriodsAccepted = .Fields("blnPayPeriodsAccepted").Value
                    End If
                    If IsDBNull(.Fields("blnClosed").Value) Then
                        objCompany.Closed = 0
                    Else
                        objCompany.Closed = .Fields("blnClosed").Value
                    End If
                    If IsDBNull(.Fields("blnLocked").Value) Then
                        ' Closed and Locked, and LockedDate and LockedBy further down, are four
                        ' columns defaulted one by one. A NULL lock flag gives Locked = 0 even
                        ' when dtmLockedDate holds a real date, so the loaded values need not
                        ' agree with one another.
                        objCompany.Locked = 0
                    Else
                        objCompany.Locked = .Fields("blnLocked").Value
                    End If
                    If IsDBNull(.Fields("blnTaxCodesUplifted").Value) Then
                        objCompany.TaxCodesUplifted = 0
                    Else
                        objCompany.TaxCodesUplifted = .Fields("blnTaxCodesUplifted").Value
                    End If
                    If IsDBNull(.Fields("blnPrintSecurityPayslipBoxes").Value) Then
                        objCompany.PrintSecurityPayslipBoxes = 0
                    Else
                        objCompany.PrintSecurityPayslipBoxes = .Fields("blnPrintSecurityPayslipBoxes").Value
                    End If
                    If IsDBNull(.Fields("blnSortByStaffNumber").Value) Then
                        ' The three SortBy flags are read independently. Nothing checks that only
                        ' one of them is set, so a row can come out with all three set or with all
                        ' three clear.
                        objCompany.SortByStaffNumber = 0
                    Else
                        objCompany.SortByStaffNumber = .Fields("blnSortByStaffNumber").Value
                    End If
                    If IsDBNull(.Fields("blnSortByStaffName").Value) Then
                        objCompany.SortByStaffName = 0
                    Else
                        objCompany.SortByStaffName = .Fields("blnSortByStaffName").Value
                    End If
                    If IsDBNull(.Fields("blnSortByCurrentTaxPeriod").Value) Then
                        objCompany.SortByCurrentTaxPeriod = 0
                    Else
                        objCompany.SortByCurrentTaxPeriod = .Fields("blnSortByCurrentTaxPeriod").Value
                    End If
                    If IsDBNull(.Fields("blnIncludeLeavers").Value) Then
                        objCompany.IncludeLeavers = 0
                    Else
                        objCompany.IncludeLeavers = .Fields("blnIncludeLeavers").Value
                    End If
                    If IsDBNull(.Fields("blnAlwaysExpandDisplayTree").Value) Then
                        objCompany.AlwaysExpandDisplayTree = 0
                    Else
                        objCompany.AlwaysExpandDisplayTree = .Fields("blnAlwaysExpandDisplayTree").Value
                    End If
                    If IsDBNull(.Fields("lngMigrationToNextTaxYear").Value) Then
                        objCompany.MigrationToNextTaxYear = -1
                    Else
                        objCompany.MigrationToNextTaxYear = .Fields("lngMigrationToNextTaxYear").Value
                    End If
                    If IsDBNull(.Fields("blnSinglePayslipPerPage").Value) Then
                        objCompany.SinglePayslipPerPage = 0
                    Else
                        objCompany.SinglePayslipPerPage = .Fields("blnSinglePayslipPerPage").Value
                    End If
                    If IsDBNull(.Fields("blnShowBACSHeader").Value) Then
                        objCompany.ShowBACSHeader = 0
                    Else
                        objCompany.ShowBACSHeader = .Fields("blnShowBACSHeader").Value
                    End If
                    If IsDBNull(.Fields("lngSchemeType").Value) Then
                        objCompany.SchemeType = -1
                    Else
                        objCompany.SchemeType = .Fields("lngSchemeType").Value
                    End If
                    If IsDBNull(.Fields("strECON").Value) Then
                        ' ECON and ECONSuffix stay two separate strings, and nothing here joins
                        ' them. A row with strECON set and strECONSuffix NULL gives ECONSuffix =
                        ' "" next to a filled ECON.
                        objCompany.ECON = ""
                    Else
                        objCompany.ECON = .Fields("strECON").Value
                    End If
                    If IsDBNull(.Fields("strECONSuffix").Value) Then
                        objCompany.ECONSuffix = ""
                    Else
                        objCompany.ECONSuffix = .Fields("strECONSuffix").Value
                    End If
                    If IsDBNull(.Fields("lngECONSchemeType").Value) Then
                        objCompany.ECONSchemeType = -1
                    Else
                        objCompany.ECONSchemeType = .Fields("lngECONSchemeType").Value
                    End If
                    ' NULL dates become 1 January 1800. Any date comparison has to treat that
                    ' value as "not set", because it sorts before every real date.
                    If IsDBNull(.Fields("dtmLockedDate").Value) Then
                        ' #1/1/1800# is a Visual Basic date literal, always read in month/day/year
                        ' order whatever the machine's regional settings. So every NULL date in
                        ' this method becomes the same instant, midnight at the start of 1 January
                        ' 1800.
                        objCompany.LockedDate = #1/1/1800#
                    Else
                        objCompany.LockedDate = .Fields("dtmLockedDate").Value
                    End If
                    If IsDBNull(.Fields("strLockedBy").Value) Then
                        objCompany.LockedBy = ""
                    Else
                        objCompany.LockedBy = .Fields("strLockedBy").Value
                    End If
                    ' Creation and modification dates use the same 1 January 1800 default when
                    ' NULL.
                    If IsDBNull(.Fields("dtmCreationDate").Value) Then
                        ' If CreationDate is used in a DateDiff against the current date, an unset
                        ' creation date gives a span of more than two hundred years instead of an
                        ' error.
                        objCompany.CreationDate = #1/1/1800#
                    Else
                        objCompany.CreationDate = .Fields("dtmCreationDate").Value
                    End If
                    If IsDBNull(.Fields("dtmModificationDate").Value) Then
                        objCompany.ModificationDate = #1/1/1800#
                    Else
                        objCompany.ModificationDate = .Fields("dtmModificationDate").Value
                    End If
                    If IsDBNull(.Fields("strBACSDefaultPath").Value) Then
                        objCompany.BACSDefaultPath = ""
                    Else
                        objCompany.BACSDefaultPath = .Fields("strBACSDefaultPath").Value
                    End If
                    If IsDBNull(.Fields("blnShowHolidayPay").Value) Then
                        objCompany.ShowHolidayPay = 0
                    Else
                        objCompany.ShowHolidayPay = .Fields("blnShowHolidayPay").Value
                    End If
                    If IsDBNull(.Fields("blnShowEmployersPension").Value) Then
                        objCompany.ShowEmployersPension = 0
                    Else
                        objCompany.ShowEmployersPension = .Fields("blnShowEmployersPension").Value
                    End If
                    If IsDBNull(.Fields("blnPrintSalutation").Value) Then
                        objCompany.PrintSalutation = 0
                    Else
                        objCompany.PrintSalutation = .Fields("blnPrintSalutation").Value
                    End If
                    If IsDBNull(.Fields("blnSuppressTitles").Value) Then
                        objCompany.SuppressTitles = 0
                    Else
                        objCompany.SuppressTitles = .Fields("blnSuppressTitles").Value
                    End If
                    If IsDBNull(.Fields("blnShowAddressOnPayrollLabels").Value) Then
                        objCompany.ShowAddressOnPayrollLabels = 0
                    Else
                        objCompany.ShowAddressOnPayrollLabels = .Fields("blnShowAddressOnPayrollLabels").Value
                    End If
                    If IsDBNull(.Fields("blnPayifNoHours").Value) Then
                        objCompany.PayifNoHours = 0
                    Else
                        objCompany.PayifNoHours = .Fields("blnPayifNoHours").Value
                    End If
                    If IsDBNull(.Fields("dblHolidayGPPer").Value) Then
                        objCompany.HolidayGPPer = 0.0#
                    Else
                        objCompany.HolidayGPPer = .Fields("dblHolidayGPPer").Value
                    End If
                    If IsDBNull(.Fields("dblGrossPayLimit").Value) Then
                        objCompany.GrossPayLimit = 0.0#
                    Else
                        objCompany.GrossPayLimit = .Fields("dblGrossPayLimit").Value
                    End If
                    If IsDBNull(.Fields("lngTreeViewDisplayOrder").Value) Then
                        ' -1 sorts before 0 and before every positive value. If companies are
                        ' ordered by this number, a NULL order puts that company first: orders -1,
                        ' 0 and 2 come out in that sequence.
                        objCompany.TreeViewDisplayOrder = -1
                    Else
                        objCompany.TreeViewDisplayOrder = .Fields("lngTreeViewDisplayOrder").Value
                    End If
                    If IsDBNull(.Fields("blnShowHolidayCredits").Value) Then
                        objCompany.ShowHolidayCredits = 0
                    Else
                        objCompany.ShowHolidayCredits = .Fields("blnShowHolidayCredits").Value
                    End If
                    If IsDBNull(.Fields("strRemittersNarrative").Value) Then
                        objCompany.RemittersNarrative = ""
                    Else
                        objCompany.RemittersNarrative = .Fields("strRemittersNarrative").Value
                    End If
                    If IsDBNull(.Fields("strBeneficiaryNarrative").Value) Then
                        objCompany.BeneficiaryNarrative = ""
                    Else
                        objCompany.BeneficiaryNarrative = .Fields("strBeneficiaryNarrative").Value
                    End If
                    If IsDBNull(.Fields("blnPageThrowSections").Value) Then
                        objCompany.PageThrowSections = 0
                    Else
                        objCompany.PageThrowSections = .Fields("blnPageThrowSections").Value
                    End If
                    If IsDBNull(.Fields("blnSupressSupercededP11").Value) Then
                        objCompany.SupressSupercededP11 = 0
                    Else
                        objCompany.SupressSupercededP11 = .Fields("blnSupressSupercededP11").Value
                    End If
                    If IsDBNull(.Fields("blnParallelRun").Value) Then
                        objCompany.ParallelRun = 0
                    Else
                        objCompany.ParallelRun = .Fields("blnParallelRun").Value
                    End If
                    If IsDBNull(.Fields("blnBacsReportIncOpenedEmp").Value) Then
                        objCompany.BacsReportIncOpenedEmp = 0
                    Else
                        objCompany.BacsReportIncOpenedEmp = .Fields("blnBacsReportIncOpenedEmp").Value
                    End If
                    If IsDBNull(.Fields("dtmGoLiveDate").Value) Then
                        ' A NULL go-live date becomes 1 January 1800, which is earlier than any
                        ' current date. A test such as GoLiveDate <= Today is therefore True for a
                        ' company whose go-live date was never stored.
                        objCompany.GoLiveDate = #1/1/1800#
                    Else
                        objCompany.GoLiveDate = .Fields("dtmGoLiveDate").Value
                    End If
                    If IsDBNull(.Fields("lngFKTaxDistrict").Value) Then
                        objCompany.FKTaxDistrict = -1
                    Else
                        objCompany.FKTaxDistrict = .Fields("lngFKTaxDistrict").Value
                    End If
                    If IsDBNull(.Fields("strCompanyGLCode").Value) Then
                        ' CompanyGLCode comes from a different column from strGLCode, read
                        ' earlier. Each gets "" independently, and neither is built from the other
                        ' or from the segment lengths.
                        objCompany.CompanyGLCode = ""
                    Else
                        objCompany.CompanyGLCode = .Fields("strCompanyGLCode").Value
                    End If
                    If IsDBNull(.Fields("blnDisableHolCreditWarning").Value) Then
                        objCompany.DisableHolCreditWarning = 0
                    Else
                        objCompany.DisableHolCreditWarning = .Fields("blnDisableHolCreditWarning").Value
                    End If
                    If IsDBNull(.Fields("blnCalcAuditNINetRebate").Value) Then
                        objCompany.CalcAuditNINetRebate = 0
                    Else
                        objCompany.CalcAuditNINetRebate = .Fields("blnCalcAuditNINetRebate").Value
                    End If
                    If IsDBNull(.Fields("blnSuppressTitleShading").Value) Then
                        objCompany.SuppressTitleShading = 0
                    Else
                        objCompany.SuppressTitleShading = .Fields("blnSuppressTitleShading").Value
                    End If
                    If IsDBNull(.Fields("blnHolCreditsIncStatPayments").Value) Then
                        objCompany.HolCreditsIncStatPayments = 0
                    Else
                        objCompany.HolCreditsIncStatPayments = .Fields("blnHolCreditsIncStatPayments").Value
                    End If
                    If IsDBNull(.Fields("strSenderId").Value) Then
                        objCompany.SenderId = ""
                    Else
                        objCompany.SenderId = .Fields("strSenderId").Value
                    End If
                    If IsDBNull(.Fields("strAuthenicationValue").Value) Then
                        objCompany.AuthenicationValue = ""
                    Else
                        objCompany.AuthenicationValue = .Fields("strAuthenicationValue").Value
                    End If
                    If IsDBNull(.Fields("strP14UniqueID").Value) Then
                        objCompany.P14UniqueID = ""
                    Else
                        objCompany.P14UniqueID = .Fields("strP14UniqueID").Value
                    End If
                    If IsDBNull(.Fields("blnEOYAccepted").Value) Then
                        objCompany.EOYAccepted = 0
                    Else
                        objCompany.EOYAccepted = .Fields("blnEOYAccepted").Value
                    End If
                    If IsDBNull(.Fields("strClientNumber").Value) Then
                        objCompany.ClientNumber = ""
                    Else
                        objCompany.ClientNumber = .Fields("strClientNumber").Value
                    End If
                    If IsDBNull(.Fields("lngCompanyIndex").Value) Then
                        ' CompanyIndex is the stored column value, or -1 when NULL. It is not
                        ' derived from the row's position in rst, so it need not match the order
                        ' of entries in the collection.
                        objCompany.CompanyIndex = -1
                    Else
                        objCompany.CompanyIndex = .Fields("lngCompanyIndex").Value
                    End If
                    If IsDBNull(.Fields("lngAverageHoursPeriod").Value) Then
                        objCompany.AverageHoursPeriod = -1
                    Else
                        objCompany.AverageHoursPeriod = .Fields("lngAverageHoursPeriod").Value
                    End If
                    If IsDBNull(.Fields("lngFontSize").Value) Then
                        objCompany.FontSize = -1
                    Else
                        objCompany.FontSize = .Fields("lngFontSize").Value
                    End If
                    ' From here on, several flags default to False instead of 0. Both are the
                    ' false value when stored into a flag.
                    If IsDBNull(.Fields("blnShowEeCostIRRem").Value) Then
                        objCompany.ShowEeCostIRRem = False
                    Else
                        objCompany.ShowEeCostIRRem = .Fields("blnShowEeCostIRRem").Value
                    End If
                    If IsDBNull(.Fields("blnEmployeePayAdvice").Value) Then
                        objCompany.EmployeePayAdvice = False
                    Else
                        objCompany.EmployeePayAdvice = .Fields("blnEmployeePayAdvice").Value
                    End If
                    If IsDBNull(.Fields("lngFKSection").Value) Then
                        objCompany.FKSection = -1
                    Else
                        objCompany.FKSection = .Fields("lngFKSection").Value
                    End If
                    If IsDBNull(.Fields("strEmailAddress").Value) Then
                        objCompany.EmailAddress = ""
                    Else
                        objCompany.EmailAddress = .Fields("strEmailAddress").Value
                    End If
                    If IsDBNull(.Fields("strAccountOfficeRef").Value) Then
                        objCompany.AccountOfficeRef = ""
                    Else
                        objCompany.AccountOfficeRef = .Fields("strAccountOfficeRef").Value
                    End If
                    If IsDBNull(.Fields("strAccountOffice").Value) Then
                        objCompany.AccountOffice = ""
                    Else
                        objCompany.AccountOffice = .Fields("strAccountOffice").Value
                    End If
                    If IsDBNull(.Fields("strEmailPassword").Value) Then
                        objCompany.EmailPassword = ""
                    Else
                        objCompany.EmailPassword = .Fields("strEmailPassword").Value
                    End If
                    If IsDBNull(.Fields("dtmCessationDate").Value) Then
                        ' A company with no cessation date gets 1 January 1800 here. A check such
                        ' as CessationDate < Today is then True for it, so such a check cannot
                        ' tell an unset date from a real past one unless 1 January 1800 is tested
                        ' first.
                        objCompany.CessationDate = #1/1/1800#
                    Else
                        objCompany.CessationDate = .Fields("dtmCessationDate").Value
                    End If
                    If IsDBNull(.Fields("blnFBI2Registered").Value) Then
                        objCompany.FBI2Registered = 0
                    Else
                        objCompany.FBI2Registered = .Fields("blnFBI2Registered").Value
                    End If
                    If IsDBNull(.Fields("blnCHAPSAdviceIndicator").Value) Then
                        objCompany.CHAPSAdviceIndicator = 0
                    Else
                        objCompany.CHAPSAdviceIndicator = .Fields("blnCHAPSAdviceIndicator").Value
                    End If
                    If IsDBNull(.Fields("strCHAPSPaymentNarrative").Value) Then
                        objCompany.CHAPSPaymentNarrative = ""
                    Else
                        objCompany.CHAPSPaymentNarrative = .Fields("strCHAPSPaymentNarrative").Value
                    End If
                    ' Correlation ids, statuses and error text for the end-of-year submission and
                    ' its parts all default to "" when NULL. An empty status therefore also covers
                    ' a missing one.
                    If IsDBNull(.Fields("strEOYCorreleationID").Value) Then
                        objCompany.EOYCorreleationID = ""
                    Else
                        objCompany.EOYCorreleationID = .Fields("strEOYCorreleationID").Value
                    End If
                    If IsDBNull(.Fields("strEOYStatus").Value) Then
                        objCompany.EOYStatus = ""
                    Else
                        objCompany.EOYStatus = .Fields("strEOYStatus").Value
                    End If
                    If IsDBNull(.Fields("strEOYP35PartCorreleationID").Value) Then
                        objCompany.EOYP35PartCorreleationID = ""
                    Else
                        objCompany.EOYP35PartCorreleationID = .Fields("strEOYP35PartCorreleationID").Value
                    End If
                    If IsDBNull(.Fields("strEOYP35PartStatus").Value) Then
                        objCompany.EOYP35PartStatus = ""
                    Else
                        objCompany.EOYP35PartStatus = .Fields("strEOYP35PartStatus").Value
                    End If
                    If IsDBNull(.Fields("strEOYP14PartCorreleationID").Value) Then
                        objCompany.EOYP14PartCorreleationID = ""
                    Else
                        objCompany.EOYP14PartCorreleationID = .Fields("strEOYP14PartCorreleationID").Value
                    End If
                    If IsDBNull(.Fields("strEOYP14PartStatus").Value) Then
                        objCompany.EOYP14PartStatus = ""
                    Else
                        objCompany.EOYP14PartStatus = .Fields("strEOYP14PartStatus").Value
                    End If
                    If IsDBNull(.Fields("strEOYError").Value) Then
                        ' The three error texts are loaded separately from the status and
                        ' correlation columns above. An empty EOYError says nothing about
                        ' EOYStatus, which may still hold a stored value.
                        objCompany.EOYError = ""
                    Else
                        objCompany.EOYError = .Fields("strEOYError").Value
                    End If
                    If IsDBNull(.Fields("strEOYP35PartError").Value) Then
                        objCompany.EOYP35PartError = ""
                    Else
                        objCompany.EOYP35PartError = .Fields("strEOYP35PartError").Value
                    End If
                    If IsDBNull(.Fields("strEOYP14PartError").Value) Then
                        objCompany.EOYP14PartError = ""
                    Else
                        objCompany.EOYP14PartError = .Fields("strEOYP14PartError").Value
                    End If
                    If IsDBNull(.Fields("blnYTDIRRem").Value) Then
                        objCompany.YTDIRRem = 0
                    Else
                        objCompany.YTDIRRem = .Fields("blnYTDIRRem").Value
                    End If
                    If IsDBNull(.Fields("strUserDefinedLabel1").Value) Then
                        ' The five labels are separate columns, each defaulted to "" on its own. A
                        ' row can have label 3 set while labels 1 and 2 are empty, and nothing
                        ' here moves the filled labels together.
                        objCompany.UserDefinedLabel1 = ""
                    Else
                        objCompany.UserDefinedLabel1 = .Fields("strUserDefinedLabel1").Value
                    End If
                    If IsDBNull(.Fields("strUserDefinedLabel2").Value) Then
                        objCompany.UserDefinedLabel2 = ""
                    Else
                        objCompany.UserDefinedLabel2 = .Fields("strUserDefinedLabel2").Value
                    End If
                    If IsDBNull(.Fields("strUserDefinedLabel3").Value) Then
                        objCompany.UserDefinedLabel3 = ""
                    Else
                        objCompany.UserDefinedLabel3 = .Fields("strUserDefinedLabel3").Value
                    End If
                    If IsDBNull(.Fields("strUserDefinedLabel4").Value) Then
                        objCompany.UserDefinedLabel4 = ""
                    Else
                        objCompany.UserDefinedLabel4 = .Fields("strUserDefinedLabel4").Value
                    End If
                    If IsDBNull(.Fields("strUserDefinedLabel5").Value) Then
                        objCompany.UserDefinedLabel5 = ""
                    Else
                        objCompany.UserDefinedLabel5 = .Fields("strUserDefinedLabel5").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompanyExtension").Value) Then
                        objCompany.FKCompanyExtension = -1
                    Else
                        objCompany.FKCompanyExtension = .Fields("lngFKCompanyExtension").Value
                    End If
                    If IsDBNull(.Fields("blnWindowedOHPZ1").Value) Then
                        objCompany.WindowedOHPZ1 = 0
                    Else
                        objCompany.WindowedOHPZ1 = .Fields("blnWindowedOHPZ1").Value
                    End If
                    If IsDBNull(.Fields("strLogoLocation").Value) Then
                        objCompany.LogoLocation = ""
                    Else
                        objCompany.LogoLocation = .Fields("strLogoLocation").Value
                    End If
                    If IsDBNull(.Fields("strCoRegNo").Value) Then
                        ' CoRegNo, InvCellCoRegNo and CompaniesHouseNumber are three distinct
                        ' columns. This method copies each one as stored and does not make them
                        ' agree.
                        objCompany.CoRegNo = ""
                    Else
                        objCompany.CoRegNo = .Fields("strCoRegNo").Value
                    End If
                    If IsDBNull(.Fields("strVATNo").Value) Then
                        ' VATNo and VATApplicable are loaded independently. A NULL VATNo gives ""
                        ' even for a row whose VATApplicable comes out True.
                        objCompany.VATNo = ""
                    Else
                        objCompany.VATNo = .Fields("strVATNo").Value
                    End If
                    If IsDBNull(.Fields("strAccountNo").Value) Then
                        objCompany.AccountNo = ""
                    Else
                        objCompany.AccountNo = .Fields("strAccountNo").Value
                    End If
                    If IsDBNull(.Fields("blnPrePrintedStationary").Value) Then
                        objCompany.PrePrintedStationary = 0
                    Else
                        objCompany.PrePrintedStationary = .Fields("blnPrePrintedStationary").Value
                    End If
                    If IsDBNull(.Fields("blnNonDisclosure").Value) Then
                        objCompany.NonDisclosure = 0
                    Else
                        objCompany.NonDisclosure = .Fields("blnNonDisclosure").Value
                    End If
                    ' A NULL next invoice number becomes -1 and not 0, so code that increments it
                    ' must check for -1 first.
                    If IsDBNull(.Fields("lngNextInvoiceNo").Value) Then
                        objCompany.NextInvoiceNo = -1
                    Else
                        objCompany.NextInvoiceNo = .Fields("lngNextInvoiceNo").Value
                    End If
                    If IsDBNull(.Fields("strPaymentTerms").Value) Then
                        objCompany.PaymentTerms = ""
                    Else
                        objCompany.PaymentTerms = .Fields("strPaymentTerms").Value
                    End If
                    If IsDBNull(.Fields("strInvoiceSchedule").Value) Then
                        objCompany.InvoiceSchedule = ""
                    Else
                        objCompany.InvoiceSchedule = .Fields("strInvoiceSchedule").Value
                    End If
                    If IsDBNull(.Fields("strInvoiceTemplate").Value) Then
                        objCompany.InvoiceTemplate = ""
                    Else
                        objCompany.InvoiceTemplate = .Fields("strInvoiceTemplate").Value
                    End If
                    If IsDBNull(.Fields("lngInvoiceLines").Value) Then
                        ' If InvoiceLines is used as a loop bound, as in For i = 1 To
                        ' InvoiceLines, a NULL column gives 1 To -1, and that loop body runs zero
                        ' times.
                        objCompany.InvoiceLines = -1
                    Else
                        objCompany.InvoiceLines = .Fields("lngInvoiceLines").Value
                    End If
                    ' The InvCell columns are stored as text and default to "".
                    If IsDBNull(.Fields("strInvCellEmployeeNo").Value) Then
                        objCompany.InvCellEmployeeNo = ""
                    Else
                        objCompany.InvCellEmployeeNo = .Fields("strInvCellEmployeeNo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellEmployeeName").Value) Then
                        objCompany.InvCellEmployeeName = ""
                    Else
                        objCompany.InvCellEmployeeName = .Fields("strInvCellEmployeeName").Value
                    End If
                    If IsDBNull(.Fields("strInvCellPosition").Value) Then
                        objCompany.InvCellPosition = ""
                    Else
                        objCompany.InvCellPosition = .Fields("strInvCellPosition").Value
                    End If
                    If IsDBNull(.Fields("strInvCellDescription").Value) Then
                        objCompany.InvCellDescription = ""
                    Else
                        objCompany.InvCellDescription = .Fields("strInvCellDescription").Value
                    End If
                    If IsDBNull(.Fields("strInvCellRate").Value) Then
                        objCompany.InvCellRate = ""
                    Else
                        objCompany.InvCellRate = .Fields("strInvCellRate").Value
                    End If
                    If IsDBNull(.Fields("strInvCellHours").Value) Then
                        objCompany.InvCellHours = ""
                    Else
                        objCompany.InvCellHours = .Fields("strInvCellHours").Value
                    End If
                    If IsDBNull(.Fields("strInvCellValue").Value) Then
                        objCompany.InvCellValue = ""
                    Else
                        objCompany.InvCellValue = .Fields("strInvCellValue").Value
                    End If
                    If IsDBNull(.Fields("strInvCellReference").Value) Then
                        objCompany.InvCellReference = ""
                    Else
                        objCompany.InvCellReference = .Fields("strInvCellReference").Value
                    End If
                    If IsDBNull(.Fields("strInvCellCoRegNo").Value) Then
                        objCompany.InvCellCoRegNo = ""
                    Else
                        objCompany.InvCellCoRegNo = .Fields("strInvCellCoRegNo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellVATNo").Value) Then
                        objCompany.InvCellVATNo = ""
                    Else
                        objCompany.InvCellVATNo = .Fields("strInvCellVATNo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellInvoiceNo").Value) Then
                        objCompany.InvCellInvoiceNo = ""
                    Else
                        objCompany.InvCellInvoiceNo = .Fields("strInvCellInvoiceNo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellInvoiceDate").Value) Then
                        objCompany.InvCellInvoiceDate = ""
                    Else
                        objCompany.InvCellInvoiceDate = .Fields("strInvCellInvoiceDate").Value
                    End If
                    If IsDBNull(.Fields("strInvCellPONumber").Value) Then
                        objCompany.InvCellPONumber = ""
                    Else
                        objCompany.InvCellPONumber = .Fields("strInvCellPONumber").Value
                    End If
                    If IsDBNull(.Fields("strInvCellAccountNo").Value) Then
                        objCompany.InvCellAccountNo = ""
                    Else
                        objCompany.InvCellAccountNo = .Fields("strInvCellAccountNo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellPaymentTerms").Value) Then
                        objCompany.InvCellPaymentTerms = ""
                    Else
                        objCompany.InvCellPaymentTerms = .Fields("strInvCellPaymentTerms").Value
                    End If
                    If IsDBNull(.Fields("strInvCellLogo").Value) Then
                        objCompany.InvCellLogo = ""
                    Else
                        objCompany.InvCellLogo = .Fields("strInvCellLogo").Value
                    End If
                    If IsDBNull(.Fields("strInvCellTotalNet").Value) Then
                        objCompany.InvCellTotalNet = ""
                    Else
                        objCompany.InvCellTotalNet = .Fields("strInvCellTotalNet").Value
                    End If
                    If IsDBNull(.Fields("strInvCellTotalVAT").Value) Then
                        objCompany.InvCellTotalVAT = ""
                    Else
                        objCompany.InvCellTotalVAT = .Fields("strInvCellTotalVAT").Value
                    End If
                    If IsDBNull(.Fields("strInvCellInvoiceTotal").Value) Then
                        objCompany.InvCellInvoiceTotal = ""
                    Else
                        objCompany.InvCellInvoiceTotal = .Fields("strInvCellInvoiceTotal").Value
                    End If
                    ' The invoice detail start row is numeric and becomes -1 when NULL, unlike the
                    ' text cell columns above.
                    If IsDBNull(.Fields("lngInvoiceDetailStartRow").Value) Then
                        objCompany.InvoiceDetailStartRow = -1
                    Else
                        objCompany.InvoiceDetailStartRow = .Fields("lngInvoiceDetailStartRow").Value
                    End If
                    If IsDBNull(.Fields("strInvCellInvoiceHeading").Value) Then
                        objCompany.InvCellInvoiceHeading = ""
                    Else
                        objCompany.InvCellInvoiceHeading = .Fields("strInvCellInvoiceHeading").Value
                    End If
                    If IsDBNull(.Fields("strInvoiceFolder").Value) Then
                        objCompany.InvoiceFolder = ""
                    Else
                        objCompany.InvoiceFolder = .Fields("strInvoiceFolder").Value
                    End If
                    If IsDBNull(.Fields("strInvCellCustomerAddress").Value) Then
                        objCompany.InvCellCustomerAddress = ""
                    Else
                        objCompany.InvCellCustomerAddress = .Fields("strInvCellCustomerAddress").Value
                    End If
                    If IsDBNull(.Fields("blnSuppressTreeView").Value) Then
                        objCompany.SuppressTreeView = 0
                    Else
                        objCompany.SuppressTreeView = .Fields("blnSuppressTreeView").Value
                    End If
                    If IsDBNull(.Fields("strSubmissionSerialNo").Value) Then
                        objCompany.SubmissionSerialNo = ""
                    Else
                        objCompany.SubmissionSerialNo = .Fields("strSubmissionSerialNo").Value
                    End If
                    ' CompanyBacsNo is numeric and defaults to -1, while APACSBACSNumber below is
                    ' text and defaults to "".
                    If IsDBNull(.Fields("lngCompanyBacsNo").Value) Then
                        objCompany.CompanyBacsNo = -1
                    Else
                        objCompany.CompanyBacsNo = .Fields("lngCompanyBacsNo").Value
                    End If
                    If IsDBNull(.Fields("blnShowERNI").Value) Then
                        objCompany.ShowERNI = 0
                    Else
                        objCompany.ShowERNI = .Fields("blnShowERNI").Value
                    End If
                    If IsDBNull(.Fields("blnAllowHolAccRelease").Value) Then
                        objCompany.AllowHolAccRelease = 0
                    Else
                        objCompany.AllowHolAccRelease = .Fields("blnAllowHolAccRelease").Value
                    End If
                    If IsDBNull(.Fields("strTemplateRef").Value) Then
                        objCompany.TemplateRef = ""
                    Else
                        objCompany.TemplateRef = .Fields("strTemplateRef").Value
                    End If
                    If IsDBNull(.Fields("lngMAMUTCompanyDatabaseID").Value) Then
                        objCompany.MAMUTCompanyDatabaseID = -1
                    Else
                        objCompany.MAMUTCompanyDatabaseID = .Fields("lngMAMUTCompanyDatabaseID").Value
                    End If
                    If IsDBNull(.Fields("lngBasicPayAdjustment").Value) Then
                        ' BasicPayAdjustment takes -1 when NULL, not 0. If it is added to a pay
                        ' figure without a check, a NULL column lowers the result by one: 100 + -1
                        ' = 99.
                        objCompany.BasicPayAdjustment = -1
                    Else
                        objCompany.BasicPayAdjustment = .Fields("lngBasicPayAdjustment").Value
                    End If
                    If IsDBNull(.Fields("blnThreePartP45Stat").Value) Then
                        objCompany.ThreePartP45Stat = 0
                    Else
                        objCompany.ThreePartP45Stat = .Fields("blnThreePartP45Stat").Value
                    End If
                    If IsDBNull(.Fields("lngBacsPaymentType").Value) Then
                        objCompany.BacsPaymentType = -1
                    Else
                        objCompany.BacsPaymentType = .Fields("lngBacsPaymentType").Value
                    End If
                    If IsDBNull(.Fields("blnExcludeOnHold").Value) Then
                        objCompany.ExcludeOnHold = 0
                    Else
                        objCompany.ExcludeOnHold = .Fields("blnExcludeOnHold").Value
                    End If
                    If IsDBNull(.Fields("blnShowErsNIEarnOnCalcAudit").Value) Then
                        objCompany.ShowErsNIEarnOnCalcAudit = 0
                    Else
                        objCompany.ShowErsNIEarnOnCalcAudit = .Fields("blnShowErsNIEarnOnCalcAudit").Value
                    End If
                    If IsDBNull(.Fields("blnPrintBoxesOnMasterMailer").Value) Then
                        objCompany.PrintBoxesOnMasterMailer = 0
                    Else
                        objCompany.PrintBoxesOnMasterMailer = .Fields("blnPrintBoxesOnMasterMailer").Value
                    End If
                    If IsDBNull(.Fields("blnBankOfAmericaFormat").Value) Then
                        objCompany.BankOfAmericaFormat = 0
                    Else
                        objCompany.BankOfAmericaFormat = .Fields("blnBankOfAmericaFormat").Value
                    End If
                    If IsDBNull(.Fields("strCMECReference").Value) Then
                        objCompany.CMECReference = ""
                    Else
                        objCompany.CMECReference = .Fields("strCMECReference").Value
                    End If
                    If IsDBNull(.Fields("blnDEOFormat").Value) Then
                        objCompany.DEOFormat = 0
                    Else
                        objCompany.DEOFormat = .Fields("blnDEOFormat").Value
                    End If
                    If IsDBNull(.Fields("blnEncryptemail").Value) Then
                        objCompany.Encryptemail = 0
                    Else
                        objCompany.Encryptemail = .Fields("blnEncryptemail").Value
                    End If
                    If IsDBNull(.Fields("blnSuppressAddressOPHZ").Value) Then
                        objCompany.SuppressAddressOPHZ = 0
                    Else
                        objCompany.SuppressAddressOPHZ = .Fields("blnSuppressAddressOPHZ").Value
                    End If
                    If IsDBNull(.Fields("strAPACSBACSNumber").Value) Then
                        objCompany.APACSBACSNumber = ""
                    Else
                        objCompany.APACSBACSNumber = .Fields("strAPACSBACSNumber").Value
                    End If
                    If IsDBNull(.Fields("strAutoReportsFolder").Value) Then
                        objCompany.AutoReportsFolder = ""
                    Else
                        objCompany.AutoReportsFolder = .Fields("strAutoReportsFolder").Value
                    End If
                    If IsDBNull(.Fields("blnEmailPayslipToEmp").Value) Then
                        objCompany.EmailPayslipToEmp = 0
                    Else
                        objCompany.EmailPayslipToEmp = .Fields("blnEmailPayslipToEmp").Value
                    End If
                    If IsDBNull(.Fields("strPayFreqMigrated").Value) Then
                        objCompany.PayFreqMigrated = ""
                    Else
                        objCompany.PayFreqMigrated = .Fields("strPayFreqMigrated").Value
                    End If
                    If IsDBNull(.Fields("blnSalaried").Value) Then
                        objCompany.Salaried = 0
                    Else
                        objCompany.Salaried = .Fields("blnSalaried").Value
                    End If
                    If IsDBNull(.Fields("lngTargetPK").Value) Then
                        ' TargetPK, WPKCompany and PKCompany are three separate columns. This
                        ' method links none of them, and each becomes -1 on its own when NULL.
                        objCompany.TargetPK = -1
                    Else
                        objCompany.TargetPK = .Fields("lngTargetPK").Value
                    End If
                    If IsDBNull(.Fields("blnRTIEnabled").Value) Then
                        objCompany.RTIEnabled = False
                    Else
                        ' Else branches assign the field's Value as it is. For a Boolean property,
                        ' Option Strict Off converts a numeric 0 to False and any non-zero number
                        ' to True.
                        objCompany.RTIEnabled = .Fields("blnRTIEnabled").Value
                    End If
                    If IsDBNull(.Fields("blnBACSTELIP").Value) Then
                        objCompany.BACSTELIP = 0
                    Else
                        objCompany.BACSTELIP = .Fields("blnBACSTELIP").Value
                    End If
                    If IsDBNull(.Fields("lngFKRTILog").Value) Then
                        objCompany.FKRTILog = -1
                    Else
                        objCompany.FKRTILog = .Fields("lngFKRTILog").Value
                    End If
                    If IsDBNull(.Fields("blnRTIOnboarded").Value) Then
                        objCompany.RTIOnboarded = False
                    Else
                        objCompany.RTIOnboarded = .Fields("blnRTIOnboarded").Value
                    End If
                    If IsDBNull(.Fields("blnFinalSubmissionSubmitted").Value) Then
                        objCompany.FinalSubmissionSubmitted = False
                    Else
                        objCompany.FinalSubmissionSubmitted = .Fields("blnFinalSubmissionSubmitted").Value
                    End If
                    If IsDBNull(.Fields("blnIrregularPayment").Value) Then
                        objCompany.IrregularPayment = False
                    Else
                        objCompany.IrregularPayment = .Fields("blnIrregularPayment").Value
                    End If
                    If IsDBNull(.Fields("strNormalHoursWorked").Value) Then
                        ' NormalHoursWorked is read from a text column and defaults to "", while
                        ' StdHours below is numeric and defaults to 0.0. The two are not
                        ' reconciled here.
                        objCompany.NormalHoursWorked = ""
                    Else
                        objCompany.NormalHoursWorked = .Fields("strNormalHoursWorked").Value
                    End If
                    If IsDBNull(.Fields("blnHolidayHours").Value) Then
                        objCompany.HolidayHours = False
                    Else
                        objCompany.HolidayHours = .Fields("blnHolidayHours").Value
                    End If
                    If IsDBNull(.Fields("dblHolsAllowance").Value) Then
                        objCompany.HolsAllowance = 0.0#
                    Else
                        objCompany.HolsAllowance = .Fields("dblHolsAllowance").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPaymentMethod").Value) Then
                        objCompany.FKLUPaymentMethod = -1
                    Else
                        objCompany.FKLUPaymentMethod = .Fields("lngFKLUPaymentMethod").Value
                    End If
                    If IsDBNull(.Fields("dblPayRate").Value) Then
                        ' PayRate and StdHours both fall back to 0.0, so a product such as PayRate
                        ' * StdHours is 0.0 when either column is NULL, for example 12.5 * 0.0 =
                        ' 0.0.
                        objCompany.PayRate = 0.0#
                    Else
                        objCompany.PayRate = .Fields("dblPayRate").Value
                    End If
                    If IsDBNull(.Fields("dblStdHours").Value) Then
                        objCompany.StdHours = 0.0#
                    Else
                        objCompany.StdHours = .Fields("dblStdHours").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPensionSchemeType").Value) Then
                        objCompany.FKLUPensionSchemeType = -1
                    Else
                        objCompany.FKLUPensionSchemeType = .Fields("lngFKLUPensionSchemeType").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUNICode").Value) Then
                        objCompany.FKLUNICode = -1
                    Else
                        objCompany.FKLUNICode = .Fields("lngFKLUNICode").Value
                    End If
                    If IsDBNull(.Fields("lngFKPensionFund").Value) Then
                        objCompany.FKPensionFund = -1
                    Else
                        objCompany.FKPensionFund = .Fields("lngFKPensionFund").Value
                    End If
                    If IsDBNull(.Fields("strFaxNumber").Value) Then
                        objCompany.FaxNumber = ""
                    Else
                        objCompany.FaxNumber = .Fields("strFaxNumber").Value
                    End If
                    If IsDBNull(.Fields("strWebsite").Value) Then
                        objCompany.Website = ""
                    Else
                        objCompany.Website = .Fields("strWebsite").Value
                    End If
                    If IsDBNull(.Fields("blnHMRCPaymentQuarterly").Value) Then
                        objCompany.HMRCPaymentQuarterly = False
                    Else
                        objCompany.HMRCPaymentQuarterly = .Fields("blnHMRCPaymentQuarterly").Value
                    End If
                    If IsDBNull(.Fields("strWorkTimes").Value) Then
                        objCompany.WorkTimes = ""
                    Else
                        objCompany.WorkTimes = .Fields("strWorkTimes").Value
                    End If
                    If IsDBNull(.Fields("strQuarterlyRptText").Value) Then
                        objCompany.QuarterlyRptText = ""
                    Else
                        objCompany.QuarterlyRptText = .Fields("strQuarterlyRptText").Value
                    End If
                    If IsDBNull(.Fields("strQuartRptModified").Value) Then
                        objCompany.QuartRptModified = ""
                    Else
                        objCompany.QuartRptModified = .Fields("strQuartRptModified").Value
                    End If
                    If IsDBNull(.Fields("strSignature").Value) Then
                        objCompany.Signature = ""
                    Else
                        objCompany.Signature = .Fields("strSignature").Value
                    End If
                    If IsDBNull(.Fields("blnPayDirect").Value) Then
                        objCompany.PayDirect = False
                    Else
                        objCompany.PayDirect = .Fields("blnPayDirect").Value
                    End If
                    If IsDBNull(.Fields("dblTotalDue").Value) Then
                        ' TotalDue and EOYTotalSSPRecovery keep the stored Double unchanged. No
                        ' rounding is applied here, even though a Rounding value is loaded for the
                        ' same company.
                        objCompany.TotalDue = 0.0#
                    Else
                        objCompany.TotalDue = .Fields("dblTotalDue").Value
                    End If
                    If IsDBNull(.Fields("dblEOYTotalSSPRecovery").Value) Then
                        objCompany.EOYTotalSSPRecovery = 0.0#
                    Else
                        objCompany.EOYTotalSSPRecovery = .Fields("dblEOYTotalSSPRecovery").Value
                    End If
                    If IsDBNull(.Fields("strFooter").Value) Then
                        objCompany.Footer = ""
                    Else
                        objCompany.Footer = .Fields("strFooter").Value
                    End If
                    If IsDBNull(.Fields("lngFKContactBureau").Value) Then
                        ' FKContact and FKContactBureau are separate keys, both -1 when NULL. One
                        ' being set says nothing about the other.
                        objCompany.FKContactBureau = -1
                    Else
                        objCompany.FKContactBureau = .Fields("lngFKContactBureau").Value
                    End If
                    If IsDBNull(.Fields("blnTotalLinesOnUmbrella").Value) Then
                        objCompany.TotalLinesOnUmbrella = False
                    Else
                        objCompany.TotalLinesOnUmbrella = .Fields("blnTotalLinesOnUmbrella").Value
                    End If
                    If IsDBNull(.Fields("dtmDutyStart").Value) Then
                        ' DutyStart and DBPasingEnd each default to 1 January 1800 on their own.
                        ' When both are NULL they compare equal. When only DBPasingEnd is NULL, it
                        ' falls before a real DutyStart.
                        objCompany.DutyStart = #1/1/1800#
                    Else
                        objCompany.DutyStart = .Fields("dtmDutyStart").Value
                    End If
                    If IsDBNull(.Fields("dtmDBPasingEnd").Value) Then
                        objCompany.DBPasingEnd = #1/1/1800#
                    Else
                        objCompany.DBPasingEnd = .Fields("dtmDBPasingEnd").Value
                    End If
                    ' Postponement values for each pay frequency become -1 when NULL, which keeps
                    ' "not set" apart from a stored 0.
                    If IsDBNull(.Fields("lngWeeklyPostponement").Value) Then
                        objCompany.WeeklyPostponement = -1
                    Else
                        objCompany.WeeklyPostponement = .Fields("lngWeeklyPostponement").Value
                    End If
                    If IsDBNull(.Fields("lngTwoWeeklyPostponement").Value) Then
                        objCompany.TwoWeeklyPostponement = -1
                    Else
                        objCompany.TwoWeeklyPostponement = .Fields("lngTwoWeeklyPostponement").Value
                    End If
                    If IsDBNull(.Fields("lngFourWeeklyPostponement").Value) Then
                        objCompany.FourWeeklyPostponement = -1
                    Else
                        objCompany.FourWeeklyPostponement = .Fields("lngFourWeeklyPostponement").Value
                    End If
                    If IsDBNull(.Fields("lngMonthlyPostponement").Value) Then
                        objCompany.MonthlyPostponement = -1
                    Else
                        objCompany.MonthlyPostponement = .Fields("lngMonthlyPostponement").Value
                    End If
                    If IsDBNull(.Fields("lngEASNumberOfParts").Value) Then
                        ' EASNumberOfParts and EASUniquePartID are read independently, so a part
                        ' id can be present while the part count is -1.
                        objCompany.EASNumberOfParts = -1
                    Else
                        objCompany.EASNumberOfParts = .Fields("lngEASNumberOfParts").Value
                    End If
                    If IsDBNull(.Fields("strEASUniquePartID").Value) Then
                        objCompany.EASUniquePartID = ""
                    Else
                        objCompany.EASUniquePartID = .Fields("strEASUniquePartID").Value
                    End If
                    If IsDBNull(.Fields("dtmEPSInactivityDate").Value) Then
                        objCompany.EPSInactivityDate = #1/1/1800#
                    Else
                        objCompany.EPSInactivityDate = .Fields("dtmEPSInactivityDate").Value
                    End If
                    If IsDBNull(.Fields("lngAnnualTaxMonth").Value) Then
                        objCompany.AnnualTaxMonth = -1
                    Else
                        objCompany.AnnualTaxMonth = .Fields("lngAnnualTaxMonth").Value
                    End If
                    If IsDBNull(.Fields("lngHMRCPayment").Value) Then
                        ' HMRCPayment is numeric and becomes -1 for NULL, while
                        ' HMRCPaymentQuarterly above is a flag and becomes False for NULL. Neither
                        ' is derived from the other.
                        objCompany.HMRCPayment = -1
                    Else
                        objCompany.HMRCPayment = .Fields("lngHMRCPayment").Value
                    End If
                    If IsDBNull(.Fields("blnSplitPAYEScheme").Value) Then
                        objCompany.SplitPAYEScheme = False
                    Else
                        objCompany.SplitPAYEScheme = .Fields("blnSplitPAYEScheme").Value
                    End If
                    If IsDBNull(.Fields("blnOnePageCalcAuditReport").Value) Then
                        objCompany.OnePageCalcAuditReport = False
                    Else
                        objCompany.OnePageCalcAuditReport = .Fields("blnOnePageCalcAuditReport").Value
                    End If
                    If IsDBNull(.Fields("blnForiegnTaxDeduction").Value) Then
                        ' The flag and the key that follows are separate columns.
                        ' ForiegnTaxDeduction may be True while FKAdditionDeductionForiegnTax is
                        ' -1, and both reach callers unchanged.
                        objCompany.ForiegnTaxDeduction = False
                    Else
                        objCompany.ForiegnTaxDeduction = .Fields("blnForiegnTaxDeduction").Value
                    End If
                    If IsDBNull(.Fields("lngFKAdditionDeductionForiegnTax").Value) Then
                        objCompany.FKAdditionDeductionForiegnTax = -1
                    Else
                        objCompany.FKAdditionDeductionForiegnTax = .Fields("lngFKAdditionDeductionForiegnTax").Value
                    End If
                    If IsDBNull(.Fields("blnAllowTalmevikToAssessWorkers").Value) Then
                        objCompany.AllowTalmevikToAssessWorkers = False
                    Else
                        objCompany.AllowTalmevikToAssessWorkers = .Fields("blnAllowTalmevikToAssessWorkers").Value
                    End If
                    If IsDBNull(.Fields("lngFKAEPensionSchemeType").Value) Then
                        ' FKAEPensionSchemeType and FKLUPensionSchemeType, read earlier, are two
                        ' different keys with the same -1 default. Loading one does not fill the
                        ' other.
                        objCompany.FKAEPensionSchemeType = -1
                    Else
                        objCompany.FKAEPensionSchemeType = .Fields("lngFKAEPensionSchemeType").Value
                    End If
                    If IsDBNull(.Fields("dtmThreeYearAnniversary").Value) Then
                        ' ThreeYearAnniversary and NextThreeYearAnniversary are stored separately,
                        ' and this method does not derive one from the other. A NULL next date
                        ' gives 1 January 1800 even when ThreeYearAnniversary holds a real date.
                        objCompany.ThreeYearAnniversary = #1/1/1800#
                    Else
                        objCompany.ThreeYearAnniversary = .Fields("dtmThreeYearAnniversary").Value
                    End If
                    If IsDBNull(.Fields("blnStagingAssesmentRun").Value) Then
                        objCompany.StagingAssesmentRun = False
                    Else
                        objCompany.StagingAssesmentRun = .Fields("blnStagingAssesmentRun").Value
                    End If
                    If IsDBNull(.Fields("lngEmploymentAllowance").Value) Then
                        ' EmploymentAllowance is read as a whole number with -1 for NULL, while
                        ' BFEmpAllowance later is a Double with 0.0 for NULL. The two allowance
                        ' values therefore use different markers for "not set".
                        objCompany.EmploymentAllowance = -1
                    Else
                        objCompany.EmploymentAllowance = .Fields("lngEmploymentAllowance").Value
                    End If
                    If IsDBNull(.Fields("strCOTAXUTR").Value) Then
                        objCompany.COTAXUTR = ""
                    Else
                        objCompany.COTAXUTR = .Fields("strCOTAXUTR").Value
                    End If
                    If IsDBNull(.Fields("strSAUTR").Value) Then
                        objCompany.SAUTR = ""
                    Else
                        objCompany.SAUTR = .Fields("strSAUTR").Value
                    End If
                    If IsDBNull(.Fields("lngFKBankAccountHMRC").Value) Then
                        objCompany.FKBankAccountHMRC = -1
                    Else
                        objCompany.FKBankAccountHMRC = .Fields("lngFKBankAccountHMRC").Value
                    End If
                    If IsDBNull(.Fields("blnUseBankForHMRCREpayments").Value) Then
                        ' UseBankForHMRCREpayments reads False for NULL whatever FKBankAccountHMRC
                        ' holds. A company can have the bank key set and this flag clear, or the
                        ' flag set and the key -1.
                        objCompany.UseBankForHMRCREpayments = False
                    Else
                        objCompany.UseBankForHMRCREpayments = .Fields("blnUseBankForHMRCREpayments").Value
                    End If
                    If IsDBNull(.Fields("blnBankAccountDetailsSentToHMRC").Value) Then
                        objCompany.BankAccountDetailsSentToHMRC = False
                    Else
                        objCompany.BankAccountDetailsSentToHMRC = .Fields("blnBankAccountDetailsSentToHMRC").Value
                    End If
                    If IsDBNull(.Fields("dtmEmpAllowSubmissionDate").Value) Then
                        objCompany.EmpAllowSubmissionDate = #1/1/1800#
                    Else
                        objCompany.EmpAllowSubmissionDate = .Fields("dtmEmpAllowSubmissionDate").Value
                    End If
                    If IsDBNull(.Fields("blnMicroEmployerTempRelaxation").Value) Then
                        objCompany.MicroEmployerTempRelaxation = False
                    Else
                        objCompany.MicroEmployerTempRelaxation = .Fields("blnMicroEmployerTempRelaxation").Value
                    End If
                    If IsDBNull(.Fields("blnPostponeAssessonStaging").Value) Then
                        objCompany.PostponeAssessonStaging = False
                    Else
                        objCompany.PostponeAssessonStaging = .Fields("blnPostponeAssessonStaging").Value
                    End If
                    If IsDBNull(.Fields("blnPostponeNewEmployees").Value) Then
                        ' PostponeNewEmployees is a flag, False when NULL, while
                        ' PostponeAllNewEmps below is a number, -1 when NULL. They are separate
                        ' columns and are not checked against each other.
                        objCompany.PostponeNewEmployees = False
                    Else
                        objCompany.PostponeNewEmployees = .Fields("blnPostponeNewEmployees").Value
                    End If
                    If IsDBNull(.Fields("blnEnableEJPostponement").Value) Then
                        objCompany.EnableEJPostponement = False
                    Else
                        objCompany.EnableEJPostponement = .Fields("blnEnableEJPostponement").Value
                    End If
                    If IsDBNull(.Fields("blnPRPalignedToTaxperiod").Value) Then
                        objCompany.PRPalignedToTaxperiod = False
                    Else
                        objCompany.PRPalignedToTaxperiod = .Fields("blnPRPalignedToTaxperiod").Value
                    End If
                    If IsDBNull(.Fields("blnProRataAgreement").Value) Then
                        objCompany.ProRataAgreement = False
                    Else
                        objCompany.ProRataAgreement = .Fields("blnProRataAgreement").Value
                    End If
                    If IsDBNull(.Fields("dtmDelayAssessmentDate").Value) Then
                        objCompany.DelayAssessmentDate = #1/1/1800#
                    Else
                        objCompany.DelayAssessmentDate = .Fields("dtmDelayAssessmentDate").Value
                    End If
                    ' The postponement values for new employees follow the same -1 default as the
                    ' general ones above.
                    If IsDBNull(.Fields("lngWeeklyPostponementNewEmp").Value) Then
                        objCompany.WeeklyPostponementNewEmp = -1
                    Else
                        objCompany.WeeklyPostponementNewEmp = .Fields("lngWeeklyPostponementNewEmp").Value
                    End If
                    If IsDBNull(.Fields("lngTwoWeeklyPostponementNewEmp").Value) Then
                        objCompany.TwoWeeklyPostponementNewEmp = -1
                    Else
                        objCompany.TwoWeeklyPostponementNewEmp = .Fields("lngTwoWeeklyPostponementNewEmp").Value
                    End If
                    If IsDBNull(.Fields("lngFourWeeklyPostponementNewEmp").Value) Then
                        objCompany.FourWeeklyPostponementNewEmp = -1
                    Else
                        objCompany.FourWeeklyPostponementNewEmp = .Fields("lngFourWeeklyPostponementNewEmp").Value
                    End If
                    If IsDBNull(.Fields("lngMonthlyPostponementNewEmp").Value) Then
                        objCompany.MonthlyPostponementNewEmp = -1
                    Else
                        objCompany.MonthlyPostponementNewEmp = .Fields("lngMonthlyPostponementNewEmp").Value
                    End If
                    If IsDBNull(.Fields("lngPostponeAllNewEmps").Value) Then
                        objCompany.PostponeAllNewEmps = -1
                    Else
                        objCompany.PostponeAllNewEmps = .Fields("lngPostponeAllNewEmps").Value
                    End If
                    ' The postponement values suffixed EJ use the same -1 default.
                    If IsDBNull(.Fields("lngWeeklyPostponementEJ").Value) Then
                        objCompany.WeeklyPostponementEJ = -1
                    Else
                        objCompany.WeeklyPostponementEJ = .Fields("lngWeeklyPostponementEJ").Value
                    End If
                    If IsDBNull(.Fields("lngTwoWeeklyPostponementEJ").Value) Then
                        objCompany.TwoWeeklyPostponementEJ = -1
                    Else
                        objCompany.TwoWeeklyPostponementEJ = .Fields("lngTwoWeeklyPostponementEJ").Value
                    End If
                    If IsDBNull(.Fields("lngFourWeeklyPostponementEJ").Value) Then
                        objCompany.FourWeeklyPostponementEJ = -1
                    Else
                        objCompany.FourWeeklyPostponementEJ = .Fields("lngFourWeeklyPostponementEJ").Value
                    End If
                    If IsDBNull(.Fields("lngMonthlyPostponementEJ").Value) Then
                        objCompany.MonthlyPostponementEJ = -1
                    Else
                        objCompany.MonthlyPostponementEJ = .Fields("lngMonthlyPostponementEJ").Value
                    End If
                    If IsDBNull(.Fields("lngPostponeAllEJs").Value) Then
                        objCompany.PostponeAllEJs = -1
                    Else
                        objCompany.PostponeAllEJs = .Fields("lngPostponeAllEJs").Value
                    End If
                    If IsDBNull(.Fields("blnDefineOwnPostponementOnStaging").Value) Then
                        objCompany.DefineOwnPostponementOnStaging = False
                    Else
                        objCompany.DefineOwnPostponementOnStaging = .Fields("blnDefineOwnPostponementOnStaging").Value
                    End If
                    If IsDBNull(.Fields("blnWholeMonthPostponementOnNewEmp").Value) Then
                        objCompany.WholeMonthPostponementOnNewEmp = False
                    Else
                        objCompany.WholeMonthPostponementOnNewEmp = .Fields("blnWholeMonthPostponementOnNewEmp").Value
                    End If
                    If IsDBNull(.Fields("blnWholeMonthPostponementOnEJ").Value) Then
                        objCompany.WholeMonthPostponementOnEJ = False
                    Else
                        objCompany.WholeMonthPostponementOnEJ = .Fields("blnWholeMonthPostponementOnEJ").Value
                    End If
                    If IsDBNull(.Fields("lngEffectiveDateOption").Value) Then
                        objCompany.EffectiveDateOption = -1
                    Else
                        objCompany.EffectiveDateOption = .Fields("lngEffectiveDateOption").Value
                    End If
                    ' The email delivery method and port are numeric and default to -1. The
                    ' server, login and sender text default to "".
                    If IsDBNull(.Fields("lngEmailDeliveryMethodEnum").Value) Then
                        objCompany.EmailDeliveryMethodEnum = -1
                    Else
                        objCompany.EmailDeliveryMethodEnum = .Fields("lngEmailDeliveryMethodEnum").Value
                    End If
                    If IsDBNull(.Fields("strEmailSmtpServer").Value) Then
                        objCompany.EmailSmtpServer = ""
                    Else
                        objCompany.EmailSmtpServer = .Fields("strEmailSmtpServer").Value
                    End If
                    If IsDBNull(.Fields("lngEmailSmtpPortNo").Value) Then
                        ' -1 lies outside the 0 to 65535 range of a TCP port, so a NULL port can
                        ' never be confused with a stored port number.
                        objCompany.EmailSmtpPortNo = -1
                    Else
                        objCompany.EmailSmtpPortNo = .Fields("lngEmailSmtpPortNo").Value
                    End If
                    If IsDBNull(.Fields("strEmailLoginName").Value) Then
                        objCompany.EmailLoginName = ""
                    Else
                        objCompany.EmailLoginName = .Fields("strEmailLoginName").Value
                    End If
                    If IsDBNull(.Fields("strEmailLoginPassword").Value) Then
                        objCompany.EmailLoginPassword = ""
                    Else
                        objCompany.EmailLoginPassword = .Fields("strEmailLoginPassword").Value
                    End If
                    If IsDBNull(.Fields("strEmailSenderName").Value) Then
                        objCompany.EmailSenderName = ""
                    Else
                        objCompany.EmailSenderName = .Fields("strEmailSenderName").Value
                    End If
                    If IsDBNull(.Fields("dblBFEmpAllowance").Value) Then
                        objCompany.BFEmpAllowance = 0.0#
                    Else
                        objCompany.BFEmpAllowance = .Fields("dblBFEmpAllowance").Value
                    End If
                    If IsDBNull(.Fields("lngEASetAndEPSSubmittedPeriod").Value) Then
                        ' Periods default to -1, so a test such as period >= 1 is False for a NULL
                        ' column. A stored period 0 also fails that test, and only -1 tells the
                        ' NULL case apart.
                        objCompany.EASetAndEPSSubmittedPeriod = -1
                    Else
                        objCompany.EASetAndEPSSubmittedPeriod = .Fields("lngEASetAndEPSSubmittedPeriod").Value
                    End If
                    If IsDBNull(.Fields("blnEmailSmtpSSL").Value) Then
                        objCompany.EmailSmtpSSL = False
                    Else
                        objCompany.EmailSmtpSSL = .Fields("blnEmailSmtpSSL").Value
                    End If
                    If IsDBNull(.Fields("strEmailSenderAddress").Value) Then
                        objCompany.EmailSenderAddress = ""
                    Else
                        objCompany.EmailSenderAddress = .Fields("strEmailSenderAddress").Value
                    End If
                    If IsDBNull(.Fields("dtmLastDateOfReportedInactivity").Value) Then
                        objCompany.LastDateOfReportedInactivity = #1/1/1800#
                    Else
                        objCompany.LastDateOfReportedInactivity = .Fields("dtmLastDateOfReportedInactivity").Value
                    End If
                    If IsDBNull(.Fields("strEmailSubject").Value) Then
                        objCompany.EmailSubject = ""
                    Else
                        objCompany.EmailSubject = .Fields("strEmailSubject").Value
                    End If
                    If IsDBNull(.Fields("strEmailMessage").Value) Then
                        objCompany.EmailMessage = ""
                    Else
                        objCompany.EmailMessage = .Fields("strEmailMessage").Value
                    End If
                    If IsDBNull(.Fields("lngWPKCompany").Value) Then
                        objCompany.WPKCompany = -1
                    Else
                        objCompany.WPKCompany = .Fields("lngWPKCompany").Value
                    End If
                    ' The columns prefixed lngenm are read into properties prefixed enm, and each
                    ' becomes -1 when NULL. Code that switches on these values has to handle -1 as
                    ' well as the stored options.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        objCompany.enmPortalRowStatus = -1
                    Else
                        objCompany.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If
                    If IsDBNull(.Fields("lngEABroughtForwardPeriod").Value) Then
                        objCompany.EABroughtForwardPeriod = -1
                    Else
                        objCompany.EABroughtForwardPeriod = .Fields("lngEABroughtForwardPeriod").Value
                    End If
                    If IsDBNull(.Fields("blnAEActionPlanCreated").Value) Then
                        ' Each step flag in this group reads False when NULL, so a row whose step
                        ' columns are all NULL comes out as if no step had been recorded.
                        objCompany.AEActionPlanCreated = False
                    Else
                        objCompany.AEActionPlanCreated = .Fields("blnAEActionPlanCreated").Value
                    End If
                    If IsDBNull(.Fields("blnAECostAnalysisProduced").Value) Then
                        objCompany.AECostAnalysisProduced = False
                    Else
                        objCompany.AECostAnalysisProduced = .Fields("blnAECostAnalysisProduced").Value
                    End If
                    If IsDBNull(.Fields("blnAEEmployerDataVerified").Value) Then
                        objCompany.AEEmployerDataVerified = False
                    Else
                        objCompany.AEEmployerDataVerified = .Fields("blnAEEmployerDataVerified").Value
                    End If
                    If IsDBNull(.Fields("blnAEDeclarationOfComplianceSubmitted").Value) Then
                        objCompany.AEDeclarationOfComplianceSubmitted = False
                    Else
                        objCompany.AEDeclarationOfComplianceSubmitted = .Fields("blnAEDeclarationOfComplianceSubmitted").Value
                    End If
                    If IsDBNull(.Fields("blnTalmevikToSubmitAEComms").Value) Then
                        objCompany.TalmevikToSubmitAEComms = False
                    Else
                        objCompany.TalmevikToSubmitAEComms = .Fields("blnTalmevikToSubmitAEComms").Value
                    End If
                    If IsDBNull(.Fields("blnTalmevikToProduceAELetters").Value) Then
                        objCompany.TalmevikToProduceAELetters = False
                    Else
                        objCompany.TalmevikToProduceAELetters = .Fields("blnTalmevikToProduceAELetters").Value
                    End If
                    If IsDBNull(.Fields("strCompanyEmailSubject").Value) Then
                        objCompany.CompanyEmailSubject = ""
                    Else
                        objCompany.CompanyEmailSubject = .Fields("strCompanyEmailSubject").Value
                    End If
                    If IsDBNull(.Fields("strCompanyEmailMessage").Value) Then
                        objCompany.CompanyEmailMessage = ""
                    Else
                        objCompany.CompanyEmailMessage = .Fields("strCompanyEmailMessage").Value
                    End If
                    If IsDBNull(.Fields("blnNestRetrieveCurrentSetupDetails").Value) Then
                        objCompany.NestRetrieveCurrentSetupDetails = False
                    Else
                        objCompany.NestRetrieveCurrentSetupDetails = .Fields("blnNestRetrieveCurrentSetupDetails").Value
                    End If
                    ' The payslip date settings (day of month, week in month, day of week) each
                    ' default to -1 on their own. Any mix of set and unset values can come out of
                    ' this load.
                    If IsDBNull(.Fields("lngenmMonthlyPayslipDateSetting").Value) Then
                        objCompany.enmMonthlyPayslipDateSetting = -1
                    Else
                        objCompany.enmMonthlyPayslipDateSetting = .Fields("lngenmMonthlyPayslipDateSetting").Value
                    End If
                    If IsDBNull(.Fields("lngDayOfMonth").Value) Then
                        ' A NULL day gives DayOfMonth = -1. If that were passed unchecked to
                        ' DateSerial as the day, Visual Basic would count back from the first of
                        ' the month, two days before it, instead of raising an error.
                        objCompany.DayOfMonth = -1
                    Else
                        objCompany.DayOfMonth = .Fields("lngDayOfMonth").Value
                    End If
                    If IsDBNull(.Fields("lngenmWeekInMonth").Value) Then
                        objCompany.enmWeekInMonth = -1
                    Else
                        objCompany.enmWeekInMonth = .Fields("lngenmWeekInMonth").Value
                    End If
                    If IsDBNull(.Fields("lngenmDayOfWeek").Value) Then
                        objCompany.enmDayOfWeek = -1
                    Else
                        objCompany.enmDayOfWeek = .Fields("lngenmDayOfWeek").Value
                    End If
                    If IsDBNull(.Fields("strAutoEnrolmentNotes").Value) Then
                        objCompany.AutoEnrolmentNotes = ""
                    Else
                        objCompany.AutoEnrolmentNotes = .Fields("strAutoEnrolmentNotes").Value
                    End If
                    If IsDBNull(.Fields("dtmNextThreeYearAnniversary").Value) Then
                        objCompany.NextThreeYearAnniversary = #1/1/1800#
                    Else
                        objCompany.NextThreeYearAnniversary = .Fields("dtmNextThreeYearAnniversary").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUInvoiceFrequency").Value) Then
                        objCompany.FKLUInvoiceFrequency = -1
                    Else
                        objCompany.FKLUInvoiceFrequency = .Fields("lngFKLUInvoiceFrequency").Value
                    End If
                    If IsDBNull(.Fields("lngenmInvoiceMethod").Value) Then
                        objCompany.enmInvoiceMethod = -1
                    Else
                        objCompany.enmInvoiceMethod = .Fields("lngenmInvoiceMethod").Value
                    End If
                    If IsDBNull(.Fields("lngInvoiceDueDays").Value) Then
                        ' If InvoiceDueDays is added to an invoice date without a check, a NULL
                        ' column gives a due date one day before the invoice date instead of
                        ' leaving it unset.
                        objCompany.InvoiceDueDays = -1
                    Else
                        objCompany.InvoiceDueDays = .Fields("lngInvoiceDueDays").Value
                    End If
                    If IsDBNull(.Fields("lngenmAutoChaseLevel").Value) Then
                        objCompany.enmAutoChaseLevel = -1
                    Else
                        objCompany.enmAutoChaseLevel = .Fields("lngenmAutoChaseLevel").Value
                    End If
                    If IsDBNull(.Fields("blnVATApplicable").Value) Then
                        objCompany.VATApplicable = False
                    Else
                        objCompany.VATApplicable = .Fields("blnVATApplicable").Value
                    End If
                    If IsDBNull(.Fields("blnEnableInvoicing").Value) Then
                        ' Invoice settings such as method, due days, chase level, prefix and seed
                        ' are loaded whatever EnableInvoicing holds. No column here is skipped
                        ' because of a flag, so every property is set on every row.
                        objCompany.EnableInvoicing = False
                    Else
                        objCompany.EnableInvoicing = .Fields("blnEnableInvoicing").Value
                    End If
                    If IsDBNull(.Fields("strInvoicePrefix").Value) Then
                        ' Prefix and suffix both default to "". Joining InvoicePrefix, a number
                        ' and InvoiceSuffix for a row where both are NULL gives the bare number,
                        ' for example "" & 42 & "" = "42".
                        objCompany.InvoicePrefix = ""
                    Else
                        objCompany.InvoicePrefix = .Fields("strInvoicePrefix").Value
                    End If
                    If IsDBNull(.Fields("strInvoiceSuffix").Value) Then
                        objCompany.InvoiceSuffix = ""
                    Else
                        objCompany.InvoiceSuffix = .Fields("strInvoiceSuffix").Value
                    End If
                    ' The invoice number seed defaults to -1 when NULL, in the same way as
                    ' NextInvoiceNo.
                    If IsDBNull(.Fields("lngInvoiceNumberSeed").Value) Then
                        objCompany.InvoiceNumberSeed = -1
                    Else
                        objCompany.InvoiceNumberSeed = .Fields("lngInvoiceNumberSeed").Value
                    End If
                    If IsDBNull(.Fields("lngenmPayPeriodPRPType").Value) Then
                        ' enmPayPeriodPRPType is an option value with -1 for NULL, while
                        ' PRPalignedToTaxperiod, read earlier, is a flag with False for NULL. The
                        ' two are loaded without reference to each other.
                        objCompany.enmPayPeriodPRPType = -1
                    Else
                        objCompany.enmPayPeriodPRPType = .Fields("lngenmPayPeriodPRPType").Value
                    End If
                    If IsDBNull(.Fields("strAutoEnrolmentLetter").Value) Then
                        objCompany.AutoEnrolmentLetter = ""
                    Else
                        objCompany.AutoEnrolmentLetter = .Fields("strAutoEnrolmentLetter").Value
                    End If
                    If IsDBNull(.Fields("strAutoEnrolmentInsert").Value) Then
                        objCompany.AutoEnrolmentInsert = ""
                    Else
                        objCompany.AutoEnrolmentInsert = .Fields("strAutoEnrolmentInsert").Value
                    End If
                    If IsDBNull(.Fields("strNonEnrolmentLetter").Value) Then
                        objCompany.NonEnrolmentLetter = ""
                    Else
                        objCompany.NonEnrolmentLetter = .Fields("strNonEnrolmentLetter").Value
                    End If
                    If IsDBNull(.Fields("strPostponementLetter").Value) Then
                        objCompany.PostponementLetter = ""
                    Else
                        objCompany.PostponementLetter = .Fields("strPostponementLetter").Value
                    End If
                    If IsDBNull(.Fields("dtmLastSyncedWithPensionProvider").Value) Then
                        ' With 1 January 1800 as the last sync date, any elapsed-time check
                        ' against it reports a gap of more than two centuries, not an error.
                        objCompany.LastSyncedWithPensionProvider = #1/1/1800#
                    Else
                        objCompany.LastSyncedWithPensionProvider = .Fields("dtmLastSyncedWithPensionProvider").Value
                    End If
                    If IsDBNull(.Fields("dtmReEnrolmentDate").Value) Then
                        objCompany.ReEnrolmentDate = #1/1/1800#
                    Else
                        objCompany.ReEnrolmentDate = .Fields("dtmReEnrolmentDate").Value
                    End If
                    If IsDBNull(.Fields("strCompaniesHouseNumber").Value) Then
                        objCompany.CompaniesHouseNumber = ""
                    Else
                        objCompany.CompaniesHouseNumber = .Fields("strCompaniesHouseNumber").Value
                    End If
                    If IsDBNull(.Fields("strPensionsRegulatorLetterCode").Value) Then
                        objCompany.PensionsRegulatorLetterCode = ""
                    Else
                        objCompany.PensionsRegulatorLetterCode = .Fields("strPensionsRegulatorLetterCode").Value
                    End If
                    If IsDBNull(.Fields("blnCompanyAutoEnrolmentSettingsSelected").Value) Then
                        objCompany.CompanyAutoEnrolmentSettingsSelected = False
                    Else
                        objCompany.CompanyAutoEnrolmentSettingsSelected = .Fields("blnCompanyAutoEnrolmentSettingsSelected").Value
                    End If
                    If IsDBNull(.Fields("blnQualifyingEarningsConfigured").Value) Then
                        objCompany.QualifyingEarningsConfigured = False
                    Else
                        objCompany.QualifyingEarningsConfigured = .Fields("blnQualifyingEarningsConfigured").Value
                    End If
                    If IsDBNull(.Fields("lngenmNetToGrossPensionOperation").Value) Then
                        objCompany.enmNetToGrossPensionOperation = -1
                    Else
                        objCompany.enmNetToGrossPensionOperation = .Fields("lngenmNetToGrossPensionOperation").Value
                    End If
                    If IsDBNull(.Fields("strAccountingReference").Value) Then
                        objCompany.AccountingReference = ""
                    Else
                        objCompany.AccountingReference = .Fields("strAccountingReference").Value
                    End If
                    If IsDBNull(.Fields("lngenmBillingModel").Value) Then
                        objCompany.enmBillingModel = -1
                    Else
                        objCompany.enmBillingModel = .Fields("lngenmBillingModel").Value
                    End If
                    If IsDBNull(.Fields("lngWFKPortalRegistration").Value) Then
                        objCompany.WFKPortalRegistration = -1
                    Else
                        objCompany.WFKPortalRegistration = .Fields("lngWFKPortalRegistration").Value
                    End If
                    If IsDBNull(.Fields("lngenmApprenticeLevyClaimStatus").Value) Then
                        objCompany.enmApprenticeLevyClaimStatus = -1
                    Else
                        objCompany.enmApprenticeLevyClaimStatus = .Fields("lngenmApprenticeLevyClaimStatus").Value
                    End If
                    ' Apprentice levy amounts and overrides default to 0.0, so a NULL override
                    ' reads the same as an override of zero.
                    If IsDBNull(.Fields("dblApprenticeLevyAllowance").Value) Then
                        objCompany.ApprenticeLevyAllowance = 0.0#
                    Else
                        objCompany.ApprenticeLevyAllowance = .Fields("dblApprenticeLevyAllowance").Value
                    End If
                    If IsDBNull(.Fields("dblBFApprenticeLevyPaid").Value) Then
                        objCompany.BFApprenticeLevyPaid = 0.0#
                    Else
                        objCompany.BFApprenticeLevyPaid = .Fields("dblBFApprenticeLevyPaid").Value
                    End If
                    ' The brought-forward period is a number and becomes -1 when NULL, which keeps
                    ' it apart from period 0.
                    If IsDBNull(.Fields("lngApprenticeLevyBFPeriod").Value) Then
                        objCompany.ApprenticeLevyBFPeriod = -1
                    Else
                        objCompany.ApprenticeLevyBFPeriod = .Fields("lngApprenticeLevyBFPeriod").Value
                    End If
                    If IsDBNull(.Fields("blnAERedeclarationOfComplianceSubmitted").Value) Then
                        objCompany.AERedeclarationOfComplianceSubmitted = False
                    Else
                        objCompany.AERedeclarationOfComplianceSubmitted = .Fields("blnAERedeclarationOfComplianceSubmitted").Value
                    End If
                    If IsDBNull(.Fields("dblInvoiceDiscountAmount").Value) Then
                        ' A NULL discount becomes 0.0, so subtracting it from a total leaves the
                        ' total unchanged, for example 250.0 - 0.0 = 250.0.
                        objCompany.InvoiceDiscountAmount = 0.0#
                    Else
                        objCompany.InvoiceDiscountAmount = .Fields("dblInvoiceDiscountAmount").Value
                    End If
                    If IsDBNull(.Fields("blnBasicPlusHolidayInUmbrellaEarnings").Value) Then
                        objCompany.BasicPlusHolidayInUmbrellaEarnings = False
                    Else
                        objCompany.BasicPlusHolidayInUmbrellaEarnings = .Fields("blnBasicPlusHolidayInUmbrellaEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblApprenticeLevyOverride").Value) Then
                        objCompany.ApprenticeLevyOverride = 0.0#
                    Else
                        objCompany.ApprenticeLevyOverride = .Fields("dblApprenticeLevyOverride").Value
                    End If
                    If IsDBNull(.Fields("dblApprenticeLevyAllowanceOverride").Value) Then
                        objCompany.ApprenticeLevyAllowanceOverride = 0.0#
                    Else
                        objCompany.ApprenticeLevyAllowanceOverride = .Fields("dblApprenticeLevyAllowanceOverride").Value
                    End If
                    If IsDBNull(.Fields("lngenmInvoiceDateOption").Value) Then
                        objCompany.enmInvoiceDateOption = -1
                    Else
                        objCompany.enmInvoiceDateOption = .Fields("lngenmInvoiceDateOption").Value
                    End If
                    If IsDBNull(.Fields("strBACSReference").Value) Then
                        objCompany.BACSReference = ""
                    Else
                        objCompany.BACSReference = .Fields("strBACSReference").Value
                    End If
                    If IsDBNull(.Fields("lngenmPortalSynchronisation").Value) Then
                        objCompany.enmPortalSynchronisation = -1
                    Else
                        objCompany.enmPortalSynchronisation = .Fields("lngenmPortalSynchronisation").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompanyPreviousYear").Value) Then
                        objCompany.FKCompanyPreviousYear = -1
                    Else
                        objCompany.FKCompanyPreviousYear = .Fields("lngFKCompanyPreviousYear").Value
                    End If
                    If IsDBNull(.Fields("lngenmEmployeePortalAccess").Value) Then
                        ' Each portal access and release timing setting is read on its own. Access
                        ' may be -1 while the release timings hold stored values, or the other way
                        ' round.
                        objCompany.enmEmployeePortalAccess = -1
                    Else
                        objCompany.enmEmployeePortalAccess = .Fields("lngenmEmployeePortalAccess").Value
                    End If
                    If IsDBNull(.Fields("lngenmEmployeePayslipReleaseTiming").Value) Then
                        objCompany.enmEmployeePayslipReleaseTiming = -1
                    Else
                        objCompany.enmEmployeePayslipReleaseTiming = .Fields("lngenmEmployeePayslipReleaseTiming").Value
                    End If
                    If IsDBNull(.Fields("lngenmEmployeeP60ReleaseTiming").Value) Then
                        objCompany.enmEmployeeP60ReleaseTiming = -1
                    Else
                        objCompany.enmEmployeeP60ReleaseTiming = .Fields("lngenmEmployeeP60ReleaseTiming").Value
                    End If
                    If IsDBNull(.Fields("lngenmEmployeeP45ReleaseTiming").Value) Then
                        objCompany.enmEmployeeP45ReleaseTiming = -1
                    Else
                        objCompany.enmEmployeeP45ReleaseTiming = .Fields("lngenmEmployeeP45ReleaseTiming").Value
                    End If
                    If IsDBNull(.Fields("lngenmPayslipType").Value) Then
                        objCompany.enmPayslipType = -1
                    Else
                        objCompany.enmPayslipType = .Fields("lngenmPayslipType").Value
                    End If
                    If IsDBNull(.Fields("lngenmCompanyPortalAccess").Value) Then
                        objCompany.enmCompanyPortalAccess = -1
                    Else
                        objCompany.enmCompanyPortalAccess = .Fields("lngenmCompanyPortalAccess").Value
                    End If
                    If IsDBNull(.Fields("lngenmAllowCompanyToSetRemittancePaid").Value) Then
                        objCompany.enmAllowCompanyToSetRemittancePaid = -1
                    Else
                        objCompany.enmAllowCompanyToSetRemittancePaid = .Fields("lngenmAllowCompanyToSetRemittancePaid").Value
                    End If
                    If IsDBNull(.Fields("blnUsePayrollGroupsForReportDistribution").Value) Then
                        objCompany.UsePayrollGroupsForReportDistribution = False
                    Else
                        objCompany.UsePayrollGroupsForReportDistribution = .Fields("blnUsePayrollGroupsForReportDistribution").Value
                    End If
                    ' ID is read as text and becomes "" when NULL, unlike PKCompany, which becomes
                    ' -1.
                    If IsDBNull(.Fields("strID").Value) Then
                        objCompany.ID = ""
                    Else
                        objCompany.ID = .Fields("strID").Value
                    End If
                    If IsDBNull(.Fields("lngenmTriAnnualReEnrolmentType").Value) Then
                        objCompany.enmTriAnnualReEnrolmentType = -1
                    Else
                        objCompany.enmTriAnnualReEnrolmentType = .Fields("lngenmTriAnnualReEnrolmentType").Value
                    End If

                    ' This must remain the last statement in the loop. Without it the loop would
                    ' never reach EOF and would add the same row again and again.
                    .MoveNext()

                Loop

                ' Clears only the local reference to the last row's object. The entry stays in the
                ' collection.
                objCompany = Nothing

                ' True only when at least one row was present when the loop started.
                blnOK = True

            Else

                ' An empty recordset is reported as False, but rcol still receives the new, empty
                ' collection below.
                blnOK = False

            End If

        End With

        ' The collection is assigned only here on the normal exit, after every row has been read.
        ' A caller never sees a half-filled result from this path.
        rcol = tmpCompanys
        objCompany = Nothing
        ' rcol now holds the collection, so clearing these local variables does not empty what the
        ' caller receives.
        tmpCompanys = Nothing
        ' Callers can use this result to tell an empty load from a populated one without counting
        ' the collection.
        CopyRstToCollForCompany = blnOK
        ' Without this exit, the normal path would run on into the error handler below even though
        ' no error has occurred.
        Exit Function

' Control reaches this label only through the On Error GoTo at the top. Resume Next from here
' carries on at the statement after the one that failed, still inside the With block and the row
' loop, so a missing column is raised once for every row read.
CopyRstToColl_Error:
        ' Err here is the error that sent control to this label. Its Number, Source and
        ' Description are read before Raise replaces them with the new error.
        With Err
            ' Error 3265 is ADO's item-not-found error, raised when a named field is absent from
            ' the recordset. Execution resumes after the failing statement, so a query that omits
            ' a column does not stop the remaining fields or rows from loading. Every other error
            ' is re-raised below.
            If Err.Number = 3265 Then Resume Next
            ' Only errors whose source is this application get the method name as their source.
            ' Errors raised inside ADO or other libraries keep their own source, so the origin
            ' stays visible to the caller.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                ' The test ignores case on both sides because of UCase, so a source of "abc"
                ' matches a title of "ABC" and is renamed.
                .Source = "clsQTACBL.CopyRstToCollForCompany"
            End If
            ' The original error number and description are passed on unchanged. On this path rcol
            ' is never assigned, so the caller's collection is left as it was, and the rows copied
            ' so far are dropped.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
