' Builds the input parameter list for an ADODB command from one clsTempPayslipAdditions object,
' appending 68 parameters in a fixed order. The order is five header values, then fifteen groups
' of description, hours, rate and amount, then expenses, the non-taxable additions total and its
' name. Any unset description or name is first replaced with an empty string on the passed object,
' so the caller's object also shows the change afterwards. The function returns True once every
' parameter is appended; on any error it raises again rather than returning False.
Imports ADODB
Imports GALNETECDA
Imports GalneRen.clsShared

Partial Public Class clsQTACBL

#Region "Append Query Parameters"

    '--------------------------------------------------------------
    'Name:          AppendTempPayslipAdditionsQueryParams
    'Description:   Appends fields to additions query
    'MTS:           N
    'Arguments:     rcmdTorteTec As ADODB.Command - Command object to add parameters to
    '               vobjTempPayslipAdditions As clsTempPayslipAdditions - Class containing additions infomation
    'Returns:       True if the parameters were appended
    'History:       04/07/2007 - Added function
    '--------------------------------------------------------------
    Private Function AppendTempPayslipAdditionsQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjTempPayslipAdditions As clsTempPayslipAdditions) As Boolean

        ' Any failure while creating or appending a parameter jumps to PROC_ERR. Parameters
        ' appended before the failing one stay on the command, because nothing removes them.
        On Error GoTo PROC_ERR

        ' Every parameter below is appended in the order written here. The command text the caller
        ' runs must expect exactly this sequence and count, so adding, removing or reordering a
        ' line changes which value lands in which placeholder.
        With rcmdTorteTec

            ' The numeric parameters leave the size argument empty, because adInteger and adDouble
            ' have a fixed width. Only the adVarChar parameters give a size.
            .Parameters.Append(.CreateParameter("lngFKUser:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.FKUser))
            .Parameters.Append(.CreateParameter("lngFKPay:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.FKPay))
            .Parameters.Append(.CreateParameter("lngPayWM:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.PayWM))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.FKEmployee))
            ' RemainingAdditions closes the five header values. The first description group
            ' follows, so this is parameter 5 of 68.
            .Parameters.Append(.CreateParameter("dblRemainingAdditions:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.RemainingAdditions))

            ' This check makes the description parameter always receive a string. An unset
            ' Description1 is sent as "" and is also written back onto the object itself.
            If vobjTempPayslipAdditions.Description1 Is Nothing Then
                vobjTempPayslipAdditions.Description1 = ""
            End If

            ' Each varchar parameter declares a size of 50. Every description group is this
            ' pattern of four: description, hours, rate, amount. For group n, the description is
            ' parameter 6 + 4 × (n − 1), so group 1 starts at 6 and group 2 at 10.
            .Parameters.Append(.CreateParameter("strDescription1:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description1))
            ' The hours, rate and amount are passed exactly as stored on the object. Nothing here
            ' computes amount from hours and rate or checks that the three agree.
            .Parameters.Append(.CreateParameter("dblNoHours1:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours1))
            .Parameters.Append(.CreateParameter("dblRate1:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate1))
            .Parameters.Append(.CreateParameter("dblAmount1:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount1))

            ' This is the same empty-string substitution, applied to group 2 before its
            ' description parameter is created.
            If vobjTempPayslipAdditions.Description2 Is Nothing Then
                vobjTempPayslipAdditions.Description2 = ""
            End If

            ' Group 2 occupies parameters 10 to 13, following the same layout as group 1.
            .Parameters.Append(.CreateParameter("strDescription2:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description2))
            .Parameters.Append(.CreateParameter("dblNoHours2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours2))
            .Parameters.Append(.CreateParameter("dblRate2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate2))
            .Parameters.Append(.CreateParameter("dblAmount2:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount2))

            If vobjTempPayslipAdditions.Description3 Is Nothing Then
                vobjTempPayslipAdditions.Description3 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription3:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description3))
            .Parameters.Append(.CreateParameter("dblNoHours3:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours3))
            .Parameters.Append(.CreateParameter("dblRate3:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate3))
            .Parameters.Append(.CreateParameter("dblAmount3:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount3))

            ' The substitution repeats for each of the fifteen descriptions, always just before
            ' that group's description parameter is appended.
            If vobjTempPayslipAdditions.Description4 Is Nothing Then
                vobjTempPayslipAdditions.Description4 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription4:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description4))
            .Parameters.Append(.CreateParameter("dblNoHours4:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours4))
            .Parameters.Append(.CreateParameter("dblRate4:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate4))
            .Parameters.Append(.CreateParameter("dblAmount4:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount4))

            If vobjTempPayslipAdditions.Description5 Is Nothing Then
                vobjTempPayslipAdditions.Description5 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription5:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description5))
            .Parameters.Append(.CreateParameter("dblNoHours5:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours5))
            .Parameters.Append(.CreateParameter("dblRate5:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate5))
            .Parameters.Append(.CreateParameter("dblAmount5:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount5))

            ' Group 6 starts at parameter 6 + 4 × 5 = 26.
            If vobjTempPayslipAdditions.Description6 Is Nothing Then
                vobjTempPayslipAdditions.Description6 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription6:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description6))
            .Parameters.Append(.CreateParameter("dblNoHours6:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours6))
            .Parameters.Append(.CreateParameter("dblRate6:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate6))
            .Parameters.Append(.CreateParameter("dblAmount6:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount6))

            If vobjTempPayslipAdditions.Description7 Is Nothing Then
                vobjTempPayslipAdditions.Description7 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription7:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description7))
            .Parameters.Append(.CreateParameter("dblNoHours7:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours7))
            .Parameters.Append(.CreateParameter("dblRate7:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate7))
            .Parameters.Append(.CreateParameter("dblAmount7:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount7))

            If vobjTempPayslipAdditions.Description8 Is Nothing Then
                vobjTempPayslipAdditions.Description8 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription8:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description8))
            .Parameters.Append(.CreateParameter("dblNoHours8:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours8))
            .Parameters.Append(.CreateParameter("dblRate8:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate8))
            .Parameters.Append(.CreateParameter("dblAmount8:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount8))

            If vobjTempPayslipAdditions.Description9 Is Nothing Then
                vobjTempPayslipAdditions.Description9 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription9:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description9))
            .Parameters.Append(.CreateParameter("dblNoHours9:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours9))
            .Parameters.Append(.CreateParameter("dblRate9:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate9))
            .Parameters.Append(.CreateParameter("dblAmount9:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount9))

            ' Group 10 starts at parameter 6 + 4 × 9 = 42. Names from here on carry a two-digit
            ' suffix, such as strDescription10.
            If vobjTempPayslipAdditions.Description10 Is Nothing Then
                vobjTempPayslipAdditions.Description10 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription10:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description10))
            .Parameters.Append(.CreateParameter("dblNoHours10:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours10))
            .Parameters.Append(.CreateParameter("dblRate10:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate10))
            .Parameters.Append(.CreateParameter("dblAmount10:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount10))

            ' Group 11 uses the same substitution and starts at parameter 46.
            If vobjTempPayslipAdditions.Description11 Is Nothing Then
                vobjTempPayslipAdditions.Description11 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription11:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description11))
            .Parameters.Append(.CreateParameter("dblNoHours11:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours11))
            .Parameters.Append(.CreateParameter("dblRate11:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate11))
            .Parameters.Append(.CreateParameter("dblAmount11:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount11))

            If vobjTempPayslipAdditions.Description12 Is Nothing Then
                vobjTempPayslipAdditions.Description12 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription12:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description12))
            .Parameters.Append(.CreateParameter("dblNoHours12:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours12))
            .Parameters.Append(.CreateParameter("dblRate12:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate12))
            .Parameters.Append(.CreateParameter("dblAmount12:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount12))

            ' Group 13 starts at parameter 54. Only two groups remain after it.
            If vobjTempPayslipAdditions.Description13 Is Nothing Then
                vobjTempPayslipAdditions.Description13 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription13:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description13))
            .Parameters.Append(.CreateParameter("dblNoHours13:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours13))
            .Parameters.Append(.CreateParameter("dblRate13:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate13))
            .Parameters.Append(.CreateParameter("dblAmount13:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount13))

            If vobjTempPayslipAdditions.Description14 Is Nothing Then
                vobjTempPayslipAdditions.Description14 = ""
            End If

            .Parameters.Append(.CreateParameter("strDescription14:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description14))
            .Parameters.Append(.CreateParameter("dblNoHours14:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours14))
            .Parameters.Append(.CreateParameter("dblRate14:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate14))
            .Parameters.Append(.CreateParameter("dblAmount14:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount14))

            ' This is the last description group. Its description is parameter 6 + 4 × 14 = 62.
            If vobjTempPayslipAdditions.Description15 Is Nothing Then
                vobjTempPayslipAdditions.Description15 = ""
            End If

            ' Group 15 fills parameters 62 to 65, which ends the repeated block.
            .Parameters.Append(.CreateParameter("strDescription15:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.Description15))
            .Parameters.Append(.CreateParameter("dblNoHours15:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NoHours15))
            .Parameters.Append(.CreateParameter("dblRate15:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Rate15))
            ' Amount15 is parameter 65, the last value belonging to any description group.
            .Parameters.Append(.CreateParameter("dblAmount15:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Amount15))
            ' Expenses is parameter 66. It and the two values after it are not part of any
            ' numbered group.
            .Parameters.Append(.CreateParameter("dblExpenses:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.Expenses))
            ' The non-taxable additions total is parameter 67. It is appended before its name,
            ' which reverses the description-first order of the numbered groups.
            .Parameters.Append(.CreateParameter("dblNonTaxableAdditions:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , vobjTempPayslipAdditions.NonTaxableAdditions))

            ' The name gets the same treatment as the descriptions: an unset value becomes "" on
            ' the object before it is sent.
            If vobjTempPayslipAdditions.NonTaxableAdditionName Is Nothing Then
                vobjTempPayslipAdditions.NonTaxableAdditionName = ""
            End If

            ' This is parameter 68 and the last one. Any new parameter added after it must also be
            ' added at the matching position in the command text.
            .Parameters.Append(.CreateParameter("strNonTaxableAdditionName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjTempPayslipAdditions.NonTaxableAdditionName))
        End With

        ' The function reaches this line only after all 68 appends succeed, so True means the full
        ' list is on the command.
        AppendTempPayslipAdditionsQueryParams = True
        ' Exit Function keeps the success path from falling through into the error handler below.
        Exit Function

' Control arrives here only through On Error. The function's return value is never set on this
' path; the error is raised again instead.
PROC_ERR:
        With Err
            ' When the error's Source is this assembly's name, it is replaced with the class and
            ' method name so the caller can see where it happened. Errors whose Source is anything
            ' else, such as one reported by ADO, keep their original Source.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendTempPayslipAdditionsQueryParams"
            End If
            ' Raising again with the same number and description passes the failure to the caller.
            ' The caller must handle an error, not test for a False return.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
