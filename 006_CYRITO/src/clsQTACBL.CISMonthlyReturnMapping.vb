' Turns ADODB recordsets into typed collections of beneficiary types and CIS monthly returns, and
' turns one monthly return into input parameters on an ADODB command. Each copy function walks the
' recordset from its first row and adds one object per row to a new collection. Database nulls
' become -1 for keys, False for flags and an empty string for text. The finished collection goes
' back through the ByRef argument. Errors raised by the application itself get the method name as
' their source before being rethrown, and the copy functions carry on past error 3265 instead of
' stopping.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math

Imports GALNETECDA
Imports GalneRen.Shared

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset has rows and False when it is empty. In both cases rcol ends
    ''' up as a new collection, which is empty in the False case.
    ''' </summary>
    Private Function CopyRstToCollForBeneficiaryType _
                     (ByRef rst As ADODB.Recordset, _
                      ByRef rcol As clsBeneficiaryTypes) _
                      As Boolean
        ' Error 3265 resumes with the next statement, so a column missing from the recordset does
        ' not stop the copy. Any other error leaves rcol unchanged.
        On Error GoTo PROC_ERR

        Dim rcolOut As clsBeneficiaryTypes

        Dim objOut As clsBeneficiaryType

        Dim rstTemp As ADODB.Recordset

        rcolOut = New clsBeneficiaryTypes

        objOut = New clsBeneficiaryType


        ' rstTemp refers to the caller's recordset, so moving the cursor here moves the caller's
        ' cursor too. After a successful copy the caller's recordset sits at EOF.
        rstTemp = rst

        With rstTemp

            ' Only BOF is tested: an empty recordset has BOF set, and so does one whose cursor was
            ' left before its first row, so both return False.
            If Not .BOF Then
                ' Starts from the first row whatever position earlier code left the cursor in.
                .MoveFirst()
                Do While Not .EOF
                    ' Add returns the new member, and the loop fills it in place. This replaces
                    ' the object created before the loop on the first pass.
                    objOut = rcolOut.Add("")
                    If IsDBNull(.Fields("lngPKBeneficiaryType").Value) Then
                        ' -1 marks a row whose key is null, since the property holds a number
                        ' rather than a null.
                        objOut.PKBeneficiaryType = -1
                    Else
                        objOut.PKBeneficiaryType = .Fields("lngPKBeneficiaryType").Value
                    End If
                    If IsDBNull(.Fields("strBeneficiaryType").Value) Then
                        objOut.BeneficiaryType = ""
                    Else
                        objOut.BeneficiaryType = .Fields("strBeneficiaryType").Value
                    End If

                    If IsDBNull(.Fields("blnPensionSync").Value) Then
                        objOut.PensionSync = False
                    Else
                        objOut.PensionSync = .Fields("blnPensionSync").Value
                    End If

                    ' A row with no previous-year link reads -1, the same marker the keys use.
                    If IsDBNull(.Fields("lngFKBeneficiaryTypePreviousYear").Value) Then
                        objOut.FKBeneficiaryTypePreviousYear = -1
                    Else
                        objOut.FKBeneficiaryTypePreviousYear = .Fields("lngFKBeneficiaryTypePreviousYear").Value
                    End If

                    .MoveNext()
                Loop

                objOut = Nothing

                CopyRstToCollForBeneficiaryType = True

            Else

                CopyRstToCollForBeneficiaryType = False

            End If

        End With

        rstTemp = Nothing

        ' Reached only when no error was raised, so a failed copy never hands back a partly filled
        ' collection.
        rcol = rcolOut

        objOut = Nothing

        rcolOut = Nothing

PROC_EXIT:

        Exit Function

PROC_ERR:

        If Err.Number = 3265 Then ' Problem found in field list.
            ' Ignored, as some field lists are superfluous.
            Resume Next
        Else
            ' The source is renamed only when it matches the application title, ignoring case, so
            ' errors from ADO keep their own source.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForBeneficiaryType"
            End If
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

        Resume PROC_EXIT


    End Function


#Region "CISMonthlyReturn"

    ''' <summary>
    ''' Appends the return's company, flags and previous-year link to rcmdTorteTec as input parameters
    ''' for saving. The return's own key is not appended.
    ''' </summary>
    Private Function AppendCISMonthlyReturnQueryParams _
                     (ByRef rcmdTorteTec As ADODB.Command, _
                      ByVal vobjCISMonthlyReturn As clsCISMonthlyReturn) _
                      As Boolean

        ' Any error here is rethrown, including 3265. True is returned only after all seven
        ' parameters are appended.
        On Error GoTo PROC_ERR

        With rcmdTorteTec

            ' Parameters are added after any already on the command and in this fixed sequence. A
            ' command built from the same object therefore always receives company, five flags and
            ' the previous-year key in that order.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:",
                              ADODB.DataTypeEnum.adInteger,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.FKCompany))

            .Parameters.Append( _
            .CreateParameter("blnNilReturnIndicator:",
                              ADODB.DataTypeEnum.adBoolean,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.NilReturnIndicator))


            .Parameters.Append( _
            .CreateParameter("blnEmploymentStatus:",
                              ADODB.DataTypeEnum.adBoolean,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.EmploymentStatus))

            .Parameters.Append( _
            .CreateParameter("blnSubcontractorVerification:",
                              ADODB.DataTypeEnum.adBoolean,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.SubcontractorVerification))

            .Parameters.Append( _
            .CreateParameter("blnInformationCorrect:",
                              ADODB.DataTypeEnum.adBoolean,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.InformationCorrect))

            .Parameters.Append( _
            .CreateParameter("blnInactivityIndicator:",
                              ADODB.DataTypeEnum.adBoolean,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.InactivityIndicator))


            ' A return loaded from a null column carries -1 here, and that -1 is passed as the
            ' value rather than a null.
            .Parameters.Append( _
            .CreateParameter("lngFKCISMonthlyReturnPreviousYear:",
                              ADODB.DataTypeEnum.adInteger,
                              ADODB.ParameterDirectionEnum.adParamInput,
                              0,
                              vobjCISMonthlyReturn.FKCISMonthlyReturnPreviousYear))

        End With

        AppendCISMonthlyReturnQueryParams = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err

            ' Unlike the copy functions, this compares the source with the assembly name, and the
            ' comparison is case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendCISMonthlyReturnQueryParams"
            End If

            .Raise(Err.Number, .Source, .Description)

        End With

        Resume PROC_EXIT

    End Function


    ''' <summary>
    ''' Works like the beneficiary-type copy, mapping eight columns per row into clsCISMonthlyReturn
    ''' objects.
    ''' </summary>
    Private Function CopyRstToCollForCISMonthlyReturn _
                     (ByRef rst As ADODB.Recordset, _
                      ByRef rcol As clsCISMonthlyReturns) _
                      As Boolean
        On Error GoTo PROC_ERR

        Dim rcolOut As clsCISMonthlyReturns

        Dim objOut As clsCISMonthlyReturn

        Dim rstTemp As ADODB.Recordset

        rcolOut = New clsCISMonthlyReturns

        objOut = New clsCISMonthlyReturn


        rstTemp = rst

        With rstTemp

            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    objOut = rcolOut.Add("")
                    ' The key is read here even though the parameter function does not send it
                    ' back.
                    If IsDBNull(.Fields("lngPKCISMonthlyReturn").Value) Then
                        objOut.PKCISMonthlyReturn = -1
                    Else
                        objOut.PKCISMonthlyReturn = .Fields("lngPKCISMonthlyReturn").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objOut.FKCompany = -1
                    Else
                        objOut.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    ' Each of the five flag columns falls back to False when null. A null flag
                    ' therefore cannot be told apart from a stored False once copied.
                    If IsDBNull(.Fields("blnNilReturnIndicator").Value) Then
                        objOut.NilReturnIndicator = False
                    Else
                        objOut.NilReturnIndicator = .Fields("blnNilReturnIndicator").Value
                    End If


                    If IsDBNull(.Fields("blnEmploymentStatus").Value) Then
                        objOut.EmploymentStatus = False
                    Else
                        objOut.EmploymentStatus = .Fields("blnEmploymentStatus").Value
                    End If

                    If IsDBNull(.Fields("blnSubcontractorVerification").Value) Then
                        objOut.SubcontractorVerification = False
                    Else
                        objOut.SubcontractorVerification = .Fields("blnSubcontractorVerification").Value
                    End If

                    If IsDBNull(.Fields("blnInformationCorrect").Value) Then
                        objOut.InformationCorrect = False
                    Else
                        objOut.InformationCorrect = .Fields("blnInformationCorrect").Value
                    End If


                    If IsDBNull(.Fields("blnInactivityIndicator").Value) Then
                        objOut.InactivityIndicator = False
                    Else
                        objOut.InactivityIndicator = .Fields("blnInactivityIndicator").Value
                    End If


                    ' A null previous-year key becomes -1. If the object is later saved, the
                    ' parameter function sends that -1 as the key.
                    If IsDBNull(.Fields("lngFKCISMonthlyReturnPreviousYear").Value) Then
                        objOut.FKCISMonthlyReturnPreviousYear = -1
                    Else
                        objOut.FKCISMonthlyReturnPreviousYear = .Fields("lngFKCISMonthlyReturnPreviousYear").Value
                    End If

                    .MoveNext()
                Loop

                objOut = Nothing

                CopyRstToCollForCISMonthlyReturn = True

            Else

                CopyRstToCollForCISMonthlyReturn = False

            End If

        End With

        rstTemp = Nothing

        ' As with beneficiary types, the caller gets the new collection only when no error was
        ' raised.
        rcol = rcolOut

        objOut = Nothing

        rcolOut = Nothing

PROC_EXIT:

        Exit Function

PROC_ERR:

        If Err.Number = 3265 Then ' Problem found in field list.
            ' Ignored, as some field lists are superfluous.
            Resume Next
        Else
            ' A source equal to the application title, in any case, is replaced with this method's
            ' name before the error is rethrown.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                Err.Source = "clsQTACBL.CopyRstToCollForCISMonthlyReturn"
            End If
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

        Resume PROC_EXIT


    End Function

#End Region


End Class
