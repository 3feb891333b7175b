' Moves employee NI and pension data between ADO and the business objects. One routine walks a
' recordset and copies each row's NI fields into a new employee NI collection. It substitutes -1
' for null key and order columns and 0 for null amounts, so the objects never receive DBNull. The
' other routine loads an ADO command with one input parameter per pension fund property, and may
' set the fund's scheme reference and ID before binding them. Both re-raise errors after tagging
' the source with their own name.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports GALNETECDA
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum


Partial Public Class clsQTACBL
    ''' <summary>
    ''' Returns True when the recordset has at least one row and False when it is empty. In both
    ''' cases rcol is replaced by a newly built collection, which is empty in the second case. After
    ''' a normal copy the recordset is left at EOF.
    ''' </summary>
    Private Function CopyRstToCollForEmployeeBFNI(ByRef rst As Recordset, ByRef rcol As clsEmployeeBFNIs) As Boolean

        On Error GoTo ErrorHandler

        ' The collection is built locally and handed to rcol only at the end, so an error raised
        ' out of the handler leaves the caller's rcol untouched.
        Dim lcol As New clsEmployeeBFNIs
        Dim lobj As New clsEmployeeBFNI

        With rst
            ' An empty recordset has BOF set, so this test alone separates the empty case, and
            ' MoveFirst is never called on it.
            If Not .BOF Then

                ' MoveFirst rewinds a recordset the caller may already have read from, so every
                ' row is copied whatever the current position.
                .MoveFirst()
                Do While Not .EOF
                    ' Add is called once per row and the object it returns receives that row's
                    ' values, giving one entry per record in recordset order.
                    lobj = lcol.Add("")
                    ' Key columns map null to -1 rather than 0. For example, a row with a null
                    ' lngFKEmployee yields FKEmployee = -1, while a missing amount below reads as
                    ' 0.
                    If IsDBNull(.Fields("lngPKEmployeeBFNI").Value) Then
                        lobj.PKEmployeeBFNI = -1
                    Else
                        lobj.PKEmployeeBFNI = .Fields("lngPKEmployeeBFNI").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        lobj.FKEmployee = -1
                    Else
                        lobj.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUNICode").Value) Then
                        lobj.FKLUNICode = -1
                    Else
                        lobj.FKLUNICode = .Fields("lngFKLUNICode").Value
                    End If
                    ' Money and earnings columns map null to 0. A row with only dblNIEe set copies
                    ' that value and leaves NIEr, NITotal and the other amounts at 0.
                    If IsDBNull(.Fields("dblNIGross").Value) Then
                        lobj.NIGross = 0
                    Else
                        lobj.NIGross = .Fields("dblNIGross").Value
                    End If
                    If IsDBNull(.Fields("dblNIEe").Value) Then
                        lobj.NIEe = 0
                    Else
                        lobj.NIEe = .Fields("dblNIEe").Value
                    End If
                    If IsDBNull(.Fields("dblNIEr").Value) Then
                        lobj.NIEr = 0
                    Else
                        lobj.NIEr = .Fields("dblNIEr").Value
                    End If
                    If IsDBNull(.Fields("dblNITotal").Value) Then
                        lobj.NITotal = 0
                    Else
                        lobj.NITotal = .Fields("dblNITotal").Value
                    End If
                    If IsDBNull(.Fields("dblNIEeRebate").Value) Then
                        lobj.NIEeRebate = 0
                    Else
                        lobj.NIEeRebate = .Fields("dblNIEeRebate").Value
                    End If
                    If IsDBNull(.Fields("dblNIErRebate").Value) Then
                        lobj.NIErRebate = 0
                    Else
                        lobj.NIErRebate = .Fields("dblNIErRebate").Value
                    End If
                    If IsDBNull(.Fields("dblNIEarnings").Value) Then
                        lobj.NIEarnings = 0
                    Else
                        lobj.NIEarnings = .Fields("dblNIEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblLELToETEarnings").Value) Then
                        lobj.LELToETEarnings = 0
                    Else
                        lobj.LELToETEarnings = .Fields("dblLELToETEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblETToUELEarnings").Value) Then
                        lobj.ETToUELEarnings = 0
                    Else
                        lobj.ETToUELEarnings = .Fields("dblETToUELEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblAboveUEL").Value) Then
                        lobj.AboveUEL = 0
                    Else
                        lobj.AboveUEL = .Fields("dblAboveUEL").Value
                    End If
                    If IsDBNull(.Fields("dblUpToLELEarnings").Value) Then
                        lobj.UpToLELEarnings = 0
                    Else
                        lobj.UpToLELEarnings = .Fields("dblUpToLELEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblLELToEeTEarnings").Value) Then
                        lobj.LELToEeTEarnings = 0
                    Else
                        lobj.LELToEeTEarnings = .Fields("dblLELToEeTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblEeTToErTEarnings").Value) Then
                        lobj.EeTToErTEarnings = 0
                    Else
                        lobj.EeTToErTEarnings = .Fields("dblEeTToErTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblErTToUELEarnings").Value) Then
                        lobj.ErTToUELEarnings = 0
                    Else
                        lobj.ErTToUELEarnings = .Fields("dblErTToUELEarnings").Value
                    End If
                    ' This integer order column defaults to -1 when null, like the keys, not 0
                    ' like the amounts.
                    If IsDBNull(.Fields("lngNICodeOrder").Value) Then
                        lobj.NICodeOrder = -1
                    Else
                        lobj.NICodeOrder = .Fields("lngNICodeOrder").Value
                    End If
                    If IsDBNull(.Fields("dblET2UAP").Value) Then
                        lobj.ET2UAP = 0
                    Else
                        lobj.ET2UAP = .Fields("dblET2UAP").Value
                    End If
                    If IsDBNull(.Fields("dblUAP2UEL").Value) Then
                        lobj.UAP2UEL = 0
                    Else
                        lobj.UAP2UEL = .Fields("dblUAP2UEL").Value
                    End If
                    If IsDBNull(.Fields("dblLELToSecTEarnings").Value) Then
                        lobj.LELToSecTEarnings = 0
                    Else
                        lobj.LELToSecTEarnings = .Fields("dblLELToSecTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblSecTToPriTEarnings").Value) Then
                        lobj.SecTToPriTEarnings = 0
                    Else
                        lobj.SecTToPriTEarnings = .Fields("dblSecTToPriTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblPriTToUAPEarnings").Value) Then
                        lobj.PriTToUAPEarnings = 0
                    Else
                        lobj.PriTToUAPEarnings = .Fields("dblPriTToUAPEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblLELToPriTEarnings").Value) Then
                        lobj.LELToPriTEarnings = 0
                    Else
                        lobj.LELToPriTEarnings = .Fields("dblLELToPriTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblPriTToSecTEarnings").Value) Then
                        lobj.PriTToSecTEarnings = 0
                    Else
                        lobj.PriTToSecTEarnings = .Fields("dblPriTToSecTEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblSecTToUAPEarnings").Value) Then
                        lobj.SecTToUAPEarnings = 0
                    Else
                        lobj.SecTToUAPEarnings = .Fields("dblSecTToUAPEarnings").Value
                    End If
                    If IsDBNull(.Fields("dblSecTToUELEarnings").Value) Then
                        lobj.SecTToUELEarnings = 0
                    Else
                        lobj.SecTToUELEarnings = .Fields("dblSecTToUELEarnings").Value
                    End If
                    ' This is the last mapped column, and a null previous-year link is stored as
                    ' -1.
                    If IsDBNull(.Fields("lngFKEmployeeBFNIPreviousYear").Value) Then
                        lobj.FKEmployeeBFNIPreviousYear = -1
                    Else
                        lobj.FKEmployeeBFNIPreviousYear = .Fields("lngFKEmployeeBFNIPreviousYear").Value
                    End If

                    ' Without MoveNext the loop would never reach EOF and would keep rewriting new
                    ' entries from the same row.
                    .MoveNext()
                Loop
                lobj = Nothing
                ' True means only that at least one row was read; it says nothing about which
                ' columns were present.
                CopyRstToCollForEmployeeBFNI = True
            Else
                CopyRstToCollForEmployeeBFNI = False
            End If
        End With

        ' This assignment runs for both branches, passing back either the filled collection or an
        ' empty one.
        rcol = lcol
        lobj = Nothing
        lcol = Nothing
        Exit Function

ErrorHandler:
        With Err
            ' Error 3265 is ADO's item-not-found error, raised when a named field is not in the
            ' recordset. Resume Next continues after the failing statement instead of aborting, so
            ' a recordset lacking one of these columns still has its other fields copied.
            If Err.Number = 3265 Then
                'v1.0.145
                Resume Next
            End If
            ' The source is rewritten only when it equals this application's title, compared
            ' case-insensitively, so errors from ADO or other components keep their original
            ' source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForEmployeeBFNI"
            End If
            ' Re-raising ends the function with the error, so the caller never gets a False from
            ' this path.
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function
    '21.119
    Private Function AppendEmployeePensionFundQueryParams(ByRef rcmdTorteTec As Command, ByVal vobjEmployeePensionFund As clsEmployeePensionFund) As Boolean

        ' The command is filled with input parameters from the fund and True is returned; any
        ' failure is re-raised instead of returning False.
        On Error GoTo ErrorHandler

        With rcmdTorteTec
            ' ADO passes parameters in the order they are appended, so inserting or reordering
            ' these calls changes which value lands in which slot of the command. Size 0 is given
            ' for the integer, double, boolean and date parameters because the type fixes their
            ' size.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKPensionFund))
            .Parameters.Append(.CreateParameter("lngFKLUPensionSchemeType:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKLUPensionSchemeType))
            ' A Nothing reference is replaced with an empty string on the fund object itself. The
            ' varchar parameter therefore always gets a string, and the object keeps ""
            ' afterwards.
            If vobjEmployeePensionFund.EmployeeSchemeRef Is Nothing Then
                vobjEmployeePensionFund.EmployeeSchemeRef = ""
            End If
            ' 25 is the declared width of this varchar parameter.
            .Parameters.Append(.CreateParameter("strEmployeeSchemeRef:", adVarChar, adParamInput, 25, vobjEmployeePensionFund.EmployeeSchemeRef))
            .Parameters.Append(.CreateParameter("dblMPEE:", adDouble, adParamInput, 0, vobjEmployeePensionFund.MPEE))
            .Parameters.Append(.CreateParameter("dblMPER:", adDouble, adParamInput, 0, vobjEmployeePensionFund.MPER))
            .Parameters.Append(.CreateParameter("blnMainPension:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.MainPension))
            .Parameters.Append(.CreateParameter("blnEmployeePercentage:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.EmployeePercentage))
            .Parameters.Append(.CreateParameter("blnEmployerPercentage:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.EmployerPercentage))
            .Parameters.Append(.CreateParameter("dblEePercent:", adDouble, adParamInput, 0, vobjEmployeePensionFund.EePercent))
            .Parameters.Append(.CreateParameter("dblErPercent:", adDouble, adParamInput, 0, vobjEmployeePensionFund.ErPercent))
            .Parameters.Append(.CreateParameter("blnLimits:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.Limits))
            .Parameters.Append(.CreateParameter("blnEmployerPaysEeNIRebate:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.EmployerPaysEeNIRebate))
            .Parameters.Append(.CreateParameter("lngPenNo:", adInteger, adParamInput, 0, vobjEmployeePensionFund.PenNo))
            .Parameters.Append(.CreateParameter("blnOptedOut:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.OptedOut))
            .Parameters.Append(.CreateParameter("blnAEPension:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.AEPension))
            .Parameters.Append(.CreateParameter("dtmPensionEndDate:", adDate, adParamInput, 0, vobjEmployeePensionFund.PensionEndDate))
            .Parameters.Append(.CreateParameter("blnEeAVCPercentage:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.EeAVCPercentage))
            .Parameters.Append(.CreateParameter("dblEmpAVCValue:", adDouble, adParamInput, 0, vobjEmployeePensionFund.EmpAVCValue))
            .Parameters.Append(.CreateParameter("dblEEPerAVCValue:", adDouble, adParamInput, 0, vobjEmployeePensionFund.EEPerAVCValue))
            .Parameters.Append(.CreateParameter("blnDBTransitionalPeriod:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.DBTransitionalPeriod))
            .Parameters.Append(.CreateParameter("blnSalaryExchange:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.SalaryExchange))
            .Parameters.Append(.CreateParameter("dblErNICReinvestment:", adDouble, adParamInput, 0, vobjEmployeePensionFund.ErNICReinvestment))
            .Parameters.Append(.CreateParameter("lngOptIn:", adInteger, adParamInput, 0, vobjEmployeePensionFund.OptIn))
            .Parameters.Append(.CreateParameter("lngFKAEGroup:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKAEGroup))
            .Parameters.Append(.CreateParameter("lngFKPaymentSource:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKPaymentSource))
            .Parameters.Append(.CreateParameter("lngenmPostponementState:", adInteger, adParamInput, 0, vobjEmployeePensionFund.enmPostponementState))
            .Parameters.Append(.CreateParameter("lngWPKEmployeePensionFund:", adInteger, adParamInput, 0, vobjEmployeePensionFund.WPKEmployeePensionFund))
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", adInteger, adParamInput, 0, vobjEmployeePensionFund.enmPortalRowStatus))
            .Parameters.Append(.CreateParameter("lngenmAERateUpliftState:", adInteger, adParamInput, 0, vobjEmployeePensionFund.enmAERateUpliftState))                                              'v1.0.179
            .Parameters.Append(.CreateParameter("lngFKEmployeePensionFundPreviousYear:", adInteger, adParamInput, 0, vobjEmployeePensionFund.FKEmployeePensionFundPreviousYear))            'v3.0.8
            .Parameters.Append(.CreateParameter("blnReinvestAllEmployeeSavings:", adBoolean, adParamInput, 0, vobjEmployeePensionFund.ReinvestAllEmployeeSavings))                                  'v3.1.2
            ' A GUID is generated only for a fund whose PK is below 1 and that has no ID yet. For
            ' example, PK 0 with ID Nothing gets a new GUID, while PK 5 with an empty ID keeps ""
            ' and sends it unchanged. And and Or evaluate both operands, and comparing a Nothing
            ' ID to "" does not throw, since Visual Basic treats Nothing as an empty string there.
            If vobjEmployeePensionFund.PKEmployeePensionFund < 1 And (vobjEmployeePensionFund.ID Is Nothing Or vobjEmployeePensionFund.ID = "") Then
                vobjEmployeePensionFund.ID = System.Guid.NewGuid().ToString()
            End If
            ' Width 36 matches the hyphenated GUID text that Guid.ToString() produces above.
            .Parameters.Append(.CreateParameter("strID:", adVarChar, adParamInput, 36, vobjEmployeePensionFund.ID))
        End With

        ' Returning here keeps the normal path from falling into the handler below.
        Return True

ErrorHandler:
        With Err
            ' Unlike the copy routine, this compares against the assembly name and is
            ' case-sensitive, so only an error whose source is exactly that name is renamed.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendEmployeePensionFundQueryParams"
            End If
            ' The original number and description pass through unchanged, so callers can still
            ' test Err.Number.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
End Class
