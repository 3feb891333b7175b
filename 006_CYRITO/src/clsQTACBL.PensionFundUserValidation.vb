' Validates pension fund and user records before they are accepted, appending any problems to a
' caller-supplied error collection and returning True only when that collection is empty
' afterwards. Pension fund errors are clsQTACError objects that record the offending property, a
' message and critical importance. User errors are plain message strings in a VB Collection, with
' a second comments collection counted alongside them. Both methods create a missing collection
' and hand it back through ByRef. They re-raise any runtime error after tagging it with the method
' name.
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' All four rule groups always run, so one call reports every problem found rather than
    ''' stopping at the first.
    ''' </summary>
    Public Function TorteTecValidatePensionFund(ByVal vobjPensionfund As clsPensionFund, ByRef rcolErrors As clsQTACErrors) As Boolean

        On Error GoTo ErrorHandler

        Dim objError As clsQTACError
        Dim strErrorMessage As String

        ' Because the parameter is ByRef, the new collection replaces the caller's Nothing and the
        ' caller can read the errors afterwards.
        If rcolErrors Is Nothing Then
            rcolErrors = New clsQTACErrors
        End If

        With vobjPensionfund

            'Name - must be present
            '-----------------------
            If Trim(.PensionFundName) = "" Then
                strErrorMessage = "Pension Fund Name must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "PensionFundName"
                    .ErrorDescription = strErrorMessage
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                ' Uniqueness is only checked for a non-blank name, so a blank name produces one
                ' error rather than two.
                If Not TorteTecIsUniqueEntityDescription("PensionFund", vobjPensionfund) Then
                    strErrorMessage = "Pension Fund Name must be unique"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "PensionFundName"
                        .ErrorDescription = strErrorMessage
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            'SCONCOSR/SCONCOSRSuffix - both must be present if either one is present. 
            'If both are present, they must be valid
            '---------------------------------------------------------------
            If (Trim(.SCONCOSR) = "" And Trim(.SCONCOSRSuffix) <> "") Or (Trim(.SCONCOSR) <> "" And Trim(.SCONCOSRSuffix) = "") Then
                ' This is an exclusive-or on blankness, e.g. SCONCOSR "" with suffix "A" flags
                ' SCONCOSR, while number "S123" with a blank suffix flags SCONCOSRSuffix.
                objError = rcolErrors.Add("")
                With objError
                    If Trim(vobjPensionfund.SCONCOSR) = "" Then
                        .ErrorPropertyName = "SCONCOSR"
                        strErrorMessage = "An SCON (COSR) suffix has been defined without an SCON (COSR) Number"
                    Else
                        .ErrorPropertyName = "SCONCOSRSuffix"
                        strErrorMessage = "An SCON (COSR) number has been defined without an SCON (COSR) suffix"
                    End If
                    .ErrorDescription = strErrorMessage
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                ' Reached when both are blank or both are present; the blank case skips validation
                ' because SCON fields are optional.
                If Trim(.SCONCOSR) <> "" Then
                    ' The number is passed untrimmed while the suffix is trimmed. A failure is
                    ' reported against SCONCOSR even if the suffix is at fault.
                    If Not ValidateECONSCON(.SCONCOSR, Trim(.SCONCOSRSuffix), False) Then
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "SCONCOSR"
                            strErrorMessage = "The SCON (COSR) number or SCON (COSR) suffix is invalid"
                            .ErrorDescription = strErrorMessage
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

            'SCONCOMP/SCONCOMPSuffix - both must be present if either one is present. 
            'If both are present, they must be valid
            '---------------------------------------------------------------
            If (Trim(.SCONCOMP) = "" And Trim(.SCONCOMPSuffix) <> "") Or (Trim(.SCONCOMP) <> "" And Trim(.SCONCOMPSuffix) = "") Then
                ' Same pairing rule as the COSR block, applied to the COMP number and suffix with
                ' their own property names.
                objError = rcolErrors.Add("")
                With objError
                    If Trim(vobjPensionfund.SCONCOMP) = "" Then
                        .ErrorPropertyName = "SCONCOMP"
                        strErrorMessage = "An SCON (COMP) suffix has been defined without an SCON (COMP) Number"
                    Else
                        .ErrorPropertyName = "SCONCOMPSuffix"
                        strErrorMessage = "An SCON (COMP) number has been defined without an SCON (COMP) suffix"
                    End If
                    .ErrorDescription = strErrorMessage
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                If Trim(.SCONCOMP) <> "" Then
                    ' A false result here is reported against SCONCOMP alone, as with COSR.
                    If Not ValidateECONSCON(.SCONCOMP, Trim(.SCONCOMPSuffix), False) Then
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "SCONCOMP"
                            strErrorMessage = "The SCON (COMP) number or SCON (COMP) suffix is invalid"
                            .ErrorDescription = strErrorMessage
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If
        End With

        ' The test uses the collection's whole count, so errors already in it when it was passed
        ' in also make the result False.
        If rcolErrors.Count > 0 Then
            TorteTecValidatePensionFund = False
        Else
            TorteTecValidatePensionFund = True
        End If

        Exit Function

ErrorHandler:

        ' Errors are re-raised with their original number and description so the caller still sees
        ' the real failure.
        With Err
            ' Only errors whose source is this application get renamed to the method, which makes
            ' the failing routine identifiable; errors from other components keep their own
            ' source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidatePensionFund"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Unlike the pension fund check, errors here are bare strings with no property name or
    ''' importance attached.
    ''' </summary>
    Public Function TorteTecValidateUser(ByVal vobjUser As clsUser, ByRef rcolErrors As Microsoft.VisualBasic.Collection, ByRef rcolComments As Microsoft.VisualBasic.Collection) As Boolean

        On Error GoTo ErrorHandler

        Dim strErrorMessage As String

        If rcolErrors Is Nothing Then
            rcolErrors = New Collection
        End If
        If rcolComments Is Nothing Then
            rcolComments = New Collection
        End If

        With vobjUser

            'User name and password - must be present
            '---------------------------------------------------------------
            If Trim(.UserName) = "" Then
                strErrorMessage = "User Name must be provided"
                ' Both checks are independent, so a user with neither field filled in gets two
                ' messages.
                rcolErrors.Add(strErrorMessage)
            End If

            If Trim(.Password) = "" Then
                strErrorMessage = "Password must be provided"
                rcolErrors.Add(strErrorMessage)
            End If
        End With

        ' Nothing adds to rcolComments here, so it only affects the result through entries the
        ' caller supplied; any such entry makes validation fail.
        If rcolComments.Count > 0 Or rcolErrors.Count > 0 Then
            TorteTecValidateUser = False
        Else
            TorteTecValidateUser = True
        End If

        Exit Function

ErrorHandler:

        ' Same rethrow pattern as the pension fund validator, tagged with this method's name.
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateUser"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

End Class
