' Two private helpers of the partial clsQTACBL class move EmployeeBF data between ADO objects and
' in-memory objects. CopyRstToCollForEmployeeBF reads every row of an open Recordset into a new
' clsEmployeeBFs collection. It stores -1 for null key columns and 0 for null amounts.
' AppendEmployeeBFNIQueryParams adds the fields of a clsEmployeeBFNI object to an ADO Command as
' named input parameters, in a fixed order. The two methods share no state, and each rethrows
' errors with its own name as the source when the error came from this application.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

#Region "Private Methods for Clone Collection Methods"

    ''' <summary>
    ''' Builds a new collection from all rows of rst and hands it back through rcol, so the caller's
    ''' collection is replaced, never merged into. Returns True when the recordset had rows and
    ''' False when it was empty. In both cases rcol receives a collection, possibly with no items.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeBF(ByRef rst As Recordset, ByRef rcol As clsEmployeeBFs) As Boolean
        'Copy records from rst to rcol with same field names. Return True if any records were found

        On Error GoTo PROC_ERR

        ' A fresh collection is filled and only assigned to rcol at the end, so an error raised
        ' part way leaves the caller's rcol untouched.
        Dim cols As New clsEmployeeBFs
        ' Holds the return value: set to True when at least one row was read, False otherwise.
        Dim col As Boolean
        Dim objEmployeeBF As New clsEmployeeBF

        With rst
            ' An empty recordset has BOF and EOF both true, so this test separates "no rows" from
            ' "rows present".
            If Not .BOF Then
                ' Rewinds to the first row so rows before the current cursor position are not
                ' skipped. This needs a cursor that can move backwards.
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets the object returned by cols.Add(""), and the assignments below
                    ' fill that object's properties.
                    objEmployeeBF = cols.Add("")
                    ' Key columns use -1 as the "no value" marker rather than 0. For example, a
                    ' null lngPKEmployeeBF gives PKEmployeeBF = -1.
                    If IsDBNull(.Fields("lngPKEmployeeBF").Value) Then
                        objEmployeeBF.PKEmployeeBF = -1
                    Else
                        objEmployeeBF.PKEmployeeBF = CLng(.Fields("lngPKEmployeeBF").Value)
                    End If

                    ' Null employee link follows the same -1 rule as the primary key.
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objEmployeeBF.FKEmployee = -1
                    Else
                        objEmployeeBF.FKEmployee = CLng(.Fields("lngFKEmployee").Value)
                    End If
                    ' lngTaxWM is a Long column but is treated like a key here, defaulting to -1
                    ' when null rather than 0.
                    If IsDBNull(.Fields("lngTaxWM").Value) Then
                        objEmployeeBF.TaxWM = -1
                    Else
                        objEmployeeBF.TaxWM = CLng(.Fields("lngTaxWM").Value)
                    End If
                    ' Monetary and quantity columns default to 0 when null, so a missing value
                    ' adds nothing to totals. For example, a null dblTax gives Tax = 0, not an
                    ' error from CDbl(DBNull).
                    If IsDBNull(.Fields("dblGP").Value) Then
                        objEmployeeBF.GP = 0
                    Else
                        objEmployeeBF.GP = CDbl(.Fields("dblGP").Value)
                    End If

                    ' CDbl is reached only for non-null values, because CDbl on DBNull would raise
                    ' a conversion error.
                    If IsDBNull(.Fields("dblTax").Value) Then
                        objEmployeeBF.Tax = 0
                    Else
                        objEmployeeBF.Tax = CDbl(.Fields("dblTax").Value)
                    End If
                    If IsDBNull(.Fields("dblNetPay").Value) Then
                        objEmployeeBF.NetPay = 0
                    Else
                        objEmployeeBF.NetPay = CDbl(.Fields("dblNetPay").Value)
                    End If
                    If IsDBNull(.Fields("dblRound").Value) Then
                        objEmployeeBF.Round = 0
                    Else
                        objEmployeeBF.Round = CDbl(.Fields("dblRound").Value)
                    End If
                    If IsDBNull(.Fields("dblSSP").Value) Then
                        objEmployeeBF.SSP = 0
                    Else
                        objEmployeeBF.SSP = CDbl(.Fields("dblSSP").Value)
                    End If

                    If IsDBNull(.Fields("dblSMP").Value) Then
                        objEmployeeBF.SMP = 0
                    Else
                        objEmployeeBF.SMP = CDbl(.Fields("dblSMP").Value)
                    End If
                    If IsDBNull(.Fields("dblSMPReclaim").Value) Then
                        objEmployeeBF.SMPReclaim = 0
                    Else
                        objEmployeeBF.SMPReclaim = CDbl(.Fields("dblSMPReclaim").Value)
                    End If
                    If IsDBNull(.Fields("dblSAP").Value) Then
                        objEmployeeBF.SAP = 0
                    Else
                        objEmployeeBF.SAP = CDbl(.Fields("dblSAP").Value)
                    End If
                    If IsDBNull(.Fields("dblSAPReclaim").Value) Then
                        objEmployeeBF.SAPReclaim = 0
                    Else
                        objEmployeeBF.SAPReclaim = CDbl(.Fields("dblSAPReclaim").Value)
                    End If
                    If IsDBNull(.Fields("dblSPP").Value) Then
                        objEmployeeBF.SPP = 0
                    Else
                        objEmployeeBF.SPP = CDbl(.Fields("dblSPP").Value)
                    End If
                    If IsDBNull(.Fields("dblSPPReclaim").Value) Then
                        objEmployeeBF.SPPReclaim = 0
                    Else
                        objEmployeeBF.SPPReclaim = CDbl(.Fields("dblSPPReclaim").Value)
                    End If
                    If IsDBNull(.Fields("dblSLoan").Value) Then
                        objEmployeeBF.SLoan = 0
                    Else
                        objEmployeeBF.SLoan = CDbl(.Fields("dblSLoan").Value)
                    End If
                    If IsDBNull(.Fields("dblWFTC").Value) Then
                        objEmployeeBF.WFTC = 0
                    Else
                        objEmployeeBF.WFTC = CDbl(.Fields("dblWFTC").Value)
                    End If
                    If IsDBNull(.Fields("dblNICars").Value) Then
                        objEmployeeBF.NICars = 0
                    Else
                        objEmployeeBF.NICars = CDbl(.Fields("dblNICars").Value)
                    End If
                    If IsDBNull(.Fields("dblNIHoliday").Value) Then
                        objEmployeeBF.NIHoliday = 0
                    Else
                        objEmployeeBF.NIHoliday = CDbl(.Fields("dblNIHoliday").Value)
                    End If
                    If IsDBNull(.Fields("dblTaxGrs").Value) Then
                        objEmployeeBF.TaxGrs = 0
                    Else
                        objEmployeeBF.TaxGrs = CDbl(.Fields("dblTaxGrs").Value)
                    End If
                    If IsDBNull(.Fields("dblHolidayCredits").Value) Then
                        objEmployeeBF.HolidayCredits = 0
                    Else
                        objEmployeeBF.HolidayCredits = CDbl(.Fields("dblHolidayCredits").Value)
                    End If
                    If IsDBNull(.Fields("dblHolidayAccrued").Value) Then
                        objEmployeeBF.HolidayAccrued = 0
                    Else
                        objEmployeeBF.HolidayAccrued = CDbl(.Fields("dblHolidayAccrued").Value)
                    End If
                    If IsDBNull(.Fields("dblFreePay").Value) Then
                        objEmployeeBF.FreePay = 0
                    Else
                        objEmployeeBF.FreePay = CDbl(.Fields("dblFreePay").Value)
                    End If
                    'BFNI fields
                    If IsDBNull(.Fields("dblLELToSecTEarnings").Value) Then
                        ' These NI band earnings use the same null-to-0 rule as the other amounts.
                        objEmployeeBF.LELToSecTEarnings = 0
                    Else
                        objEmployeeBF.LELToSecTEarnings = CDbl(.Fields("dblLELToSecTEarnings").Value)
                    End If
                    If IsDBNull(.Fields("dblSecTToPriTEarnings").Value) Then
                        objEmployeeBF.SecTToPriTEarnings = 0
                    Else
                        objEmployeeBF.SecTToPriTEarnings = CDbl(.Fields("dblSecTToPriTEarnings").Value)
                    End If
                    If IsDBNull(.Fields("dblPriTToUAPEarnings").Value) Then
                        objEmployeeBF.PriTToUAPEarnings = 0
                    Else
                        objEmployeeBF.PriTToUAPEarnings = CDbl(.Fields("dblPriTToUAPEarnings").Value)
                    End If
                    If IsDBNull(.Fields("dblOSPP").Value) Then
                        objEmployeeBF.OSPP = 0
                    Else
                        objEmployeeBF.OSPP = CDbl(.Fields("dblOSPP").Value)
                    End If
                    If IsDBNull(.Fields("dblASPP").Value) Then
                        objEmployeeBF.ASPP = 0
                    Else
                        objEmployeeBF.ASPP = CDbl(.Fields("dblASPP").Value)
                    End If
                    If IsDBNull(.Fields("dblOSPPReclaim").Value) Then
                        objEmployeeBF.OSPPReclaim = 0
                    Else
                        objEmployeeBF.OSPPReclaim = CDbl(.Fields("dblOSPPReclaim").Value)
                    End If
                    If IsDBNull(.Fields("dblASPPReclaim").Value) Then
                        objEmployeeBF.ASPPReclaim = 0
                    Else
                        objEmployeeBF.ASPPReclaim = CDbl(.Fields("dblASPPReclaim").Value)
                    End If
                    If IsDBNull(.Fields("dblShPP").Value) Then
                        objEmployeeBF.ShPP = 0
                    Else
                        objEmployeeBF.ShPP = CDbl(.Fields("dblShPP").Value)
                    End If
                    If IsDBNull(.Fields("dblShPPReclaim").Value) Then
                        objEmployeeBF.ShPPReclaim = 0
                    Else
                        objEmployeeBF.ShPPReclaim = CDbl(.Fields("dblShPPReclaim").Value)
                    End If
                    ' A null taxable benefit becomes 0 like the other amounts.
                    If IsDBNull(.Fields("dblTaxableBenefit").Value) Then
                        objEmployeeBF.TaxableBenefit = 0
                    Else
                        objEmployeeBF.TaxableBenefit = CDbl(.Fields("dblTaxableBenefit").Value)
                    End If
                    ' The link to the previous year's record is a key, so it falls back to -1 like
                    ' the other foreign keys when null.
                    If IsDBNull(.Fields("lngFKEmployeeBFPreviousYear").Value) Then
                        objEmployeeBF.FKEmployeeBFPreviousYear = -1
                    Else
                        ' CLng rounds any fractional value to the nearest whole number. Key
                        ' columns are expected to hold whole values.
                        objEmployeeBF.FKEmployeeBFPreviousYear = CLng(.Fields("lngFKEmployeeBFPreviousYear").Value)
                    End If
                    ' Advancing is required; without MoveNext the loop would never reach EOF.
                    .MoveNext()
                Loop
                objEmployeeBF = Nothing
                ' Reached only after the loop, so True means at least one row was copied.
                col = True
            Else
                col = False
            End If
        End With

        ' rcol is assigned in both branches, so after a normal return it always holds the
        ' collection built here.
        rcol = cols
        objEmployeeBF = Nothing
        cols = Nothing

        ' The result depends only on whether rows existed, not on how many fields were found.
        CopyRstToCollForEmployeeBF = col

        Exit Function

PROC_ERR:
        ' Only the item-not-found error is swallowed. Every other error is passed up to the
        ' caller.
        If Err.Number = 3265 Then
            Resume Next
        Else
            ' The source is renamed only when it matches the application title, compared
            ' case-insensitively. Errors raised by ADO or other components keep their original
            ' source.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForEmployeeBF"
            End If
            ' Re-raising keeps the original number and description, so callers can still test
            ' Err.Number.
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function

    ''' <summary>
    ''' Appends 27 input parameters, taken from vobjEmployeeBFNI, to rcmdTorteTec in a fixed order.
    ''' The command text must expect them in this same order and with these types. The function
    ''' returns True on success; on error it raises instead of returning False.
    ''' </summary>
    Private Function AppendEmployeeBFNIQueryParams(ByRef rcmdTorteTec As Command, vobjEmployeeBFNI As clsEmployeeBFNI) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' Keys and counters are sent as adInteger and amounts as adDouble. The size argument
            ' is omitted because both are fixed-length types.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjEmployeeBFNI.FKEmployee))
            ' The NI code is passed as a foreign key, so its value is whatever the object holds,
            ' including any -1 marker.
            .Parameters.Append(.CreateParameter("lngFKLUNICode:", adInteger, adParamInput, , vobjEmployeeBFNI.FKLUNICode))
            .Parameters.Append(.CreateParameter("dblNIGross:", adDouble, adParamInput, , vobjEmployeeBFNI.NIGross))
            .Parameters.Append(.CreateParameter("dblNIEe:", adDouble, adParamInput, , vobjEmployeeBFNI.NIEe))
            .Parameters.Append(.CreateParameter("dblNIEr:", adDouble, adParamInput, , vobjEmployeeBFNI.NIEr))
            .Parameters.Append(.CreateParameter("dblNITotal:", adDouble, adParamInput, , vobjEmployeeBFNI.NITotal))
            .Parameters.Append(.CreateParameter("dblNIEeRebate:", adDouble, adParamInput, , vobjEmployeeBFNI.NIEeRebate))
            .Parameters.Append(.CreateParameter("dblNIErRebate:", adDouble, adParamInput, , vobjEmployeeBFNI.NIErRebate))
            .Parameters.Append(.CreateParameter("dblNIEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.NIEarnings))
            .Parameters.Append(.CreateParameter("dblLELToETEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.LELToETEarnings))
            .Parameters.Append(.CreateParameter("dblETToUELEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.ETToUELEarnings))
            .Parameters.Append(.CreateParameter("dblAboveUEL:", adDouble, adParamInput, , vobjEmployeeBFNI.AboveUEL))
            .Parameters.Append(.CreateParameter("dblUpToLELEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.UpToLELEarnings))
            .Parameters.Append(.CreateParameter("dblLELToEeTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.LELToEeTEarnings))
            .Parameters.Append(.CreateParameter("dblEeTToErTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.EeTToErTEarnings))
            .Parameters.Append(.CreateParameter("dblErTToUELEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.ErTToUELEarnings))
            ' NICodeOrder is the only non-key integer in the list and sits between the
            ' double-valued band amounts.
            .Parameters.Append(.CreateParameter("lngNICodeOrder:", adInteger, adParamInput, , vobjEmployeeBFNI.NICodeOrder))
            .Parameters.Append(.CreateParameter("dblET2UAP:", adDouble, adParamInput, , vobjEmployeeBFNI.ET2UAP))
            .Parameters.Append(.CreateParameter("dblUAP2UEL:", adDouble, adParamInput, , vobjEmployeeBFNI.UAP2UEL))
            ' These three bands match the BFNI fields read in CopyRstToCollForEmployeeBF under the
            ' same column names.
            .Parameters.Append(.CreateParameter("dblLELToSecTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.LELToSecTEarnings))
            .Parameters.Append(.CreateParameter("dblSecTToPriTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.SecTToPriTEarnings))
            .Parameters.Append(.CreateParameter("dblPriTToUAPEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.PriTToUAPEarnings))
            .Parameters.Append(.CreateParameter("dblLELToPriTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.LELToPriTEarnings))
            .Parameters.Append(.CreateParameter("dblPriTToSecTEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.PriTToSecTEarnings))
            .Parameters.Append(.CreateParameter("dblSecTToUAPEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.SecTToUAPEarnings))
            .Parameters.Append(.CreateParameter("dblSecTToUELEarnings:", adDouble, adParamInput, , vobjEmployeeBFNI.SecTToUELEarnings))
            ' The previous-year link is appended last. Any command text using these parameters
            ' must place it at the end.
            .Parameters.Append(.CreateParameter("lngFKEmployeeBFNIPreviousYear:", adInteger, adParamInput, , vobjEmployeeBFNI.FKEmployeeBFNIPreviousYear))
        End With
        ' Set only after every Append succeeds; any failure jumps to PROC_ERR first.
        AppendEmployeeBFNIQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Unlike CopyRstToCollForEmployeeBF, this check compares against the assembly name and is
        ' case-sensitive, so the source is renamed only on an exact match.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendEmployeeBFNIQueryParams"
        End If
        ' Every error is re-raised; there is no resumed case here, so a failed Append leaves the
        ' command with only the parameters added before the failure.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

#End Region

End Class
