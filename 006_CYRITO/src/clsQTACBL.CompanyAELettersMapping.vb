Imports GALNETECDA
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

    ' This class wires-up the business layer classes and provides
    ' interfaces to other projects like the user interface.
    ' In general, the functions all take a primary VO class and pass in correct
    ' data access and business layer classes and return an ADODB recordset 
    ' or vector (populated VO) or sometimes an intermediate collection class.

    ' When a business layer receives a filled VO, it will call a 
    ' calculation function then update the database, returning true or false
    ' depending upon whether the update was successful or not.

    ' When a business layers DataRequets function is called, it usually passes
    ' back an intermediate collection class, having fully populated all sub-VOs
    ' in that class. Note: When a collection is requested it should always 
    ' return a collection with at least one initialised item in it. Use the 
    ' AddNew method for this.

#Region "Private Subs and functions to be called from within this class only"

    ''' <summary>
    ''' Builds a new clsCompanys with one item per row, holding only the primary key. On an empty
    ''' recordset rcol gets an empty collection and the result is False.
    ''' </summary>
    Private Function CopyRstToCollForCompanyPrimaryKeyOnly(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanys) As Boolean

        ' This function copies from rst to rcol which exist when this function is called

        On Error GoTo PROC_ERR

        Dim vcolClsCompanys As New clsCompanys
        Dim vobjClsCompany As New clsCompany
        Dim vblnCopied As Boolean

        With rst
            ' BOF is true here when the recordset has no rows, so the loop is skipped and nothing
            ' is added.
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF

                    ' The item is added to the collection before its field is read, so it stays in
                    ' the collection even if that read fails and is skipped.
                    vobjClsCompany = vcolClsCompanys.Add("")

                    ' To avoid "Invalid Use of Null" run-time error, only copy if field contains a value
                    ' All numeric primary key fields and reference fields are given a value of -1 IF NULL
                    ' NB: We have to check explicitly for the presence of a NULL value in each field
                    If IsDBNull(rst.Fields("lngPKCompany").Value) Then
                        vobjClsCompany.PKCompany = -1
                    Else
                        vobjClsCompany.PKCompany = .Fields("lngPKCompany").Value
                    End If

                    .MoveNext()

                Loop
                vobjClsCompany = Nothing
                vblnCopied = True
            Else
                vblnCopied = False
            End If
        End With

PROC_EXIT:
        ' rcol is replaced, not appended to, so whatever collection the caller passed in is
        ' dropped. This is reached only on success or after a skipped 3265 error.
        rcol = vcolClsCompanys
        vobjClsCompany = Nothing
        vcolClsCompanys = Nothing
        CopyRstToCollForCompanyPrimaryKeyOnly = vblnCopied
        Exit Function

PROC_ERR:
        ' Resume Next carries on from the statement after the one that raised 3265, so the copy
        ' goes on instead of stopping. Any other error is raised to the caller and rcol is left
        ' unchanged.
        If Err.Number = 3265 Then Resume Next
        ' Only errors whose source matches the application title, ignoring case, are relabelled
        ' with this method's name. Errors from ADO keep their own source.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForCompanyPrimaryKeyOnly"
        Err.Raise(Err.Number, Err.Source, Err.Description)

        GoTo PROC_EXIT
    End Function

    ''' <summary>
    ''' Appends to whatever parameters the command already holds, so calling this twice on one
    ''' command adds the set twice. Values are bound in append order, so this order must match the
    ''' order the command's query expects.
    ''' </summary>
    Private Function AppendCompanyAELettersQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyAELetters As clsCompanyAELetters) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' Size 0 is used for the fixed-length integer and boolean types. Only the two text
            ' parameters below declare a width of 600.
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKPensionFund))
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKCompany))
            .Parameters.Append(.CreateParameter("lngFKGeneralAEQueries:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKGeneralAEQueries))
            .Parameters.Append(.CreateParameter("lngFKSignatoryAELetters:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKSignatoryAELetters))
            .Parameters.Append(.CreateParameter("lngFKEmpOptOut:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKEmpOptOut))
            .Parameters.Append(.CreateParameter("lngFKEmpOptIn:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKEmpOptIn))
            .Parameters.Append(.CreateParameter("blnApplyDCPhasing:", adBoolean, adParamInput, 0, vobjCompanyAELetters.ApplyDCPhasing))
            ' NB input OptionalText fields should have a zero length string added if they are the "Nothing" value
            ' This occurs when the user delete/un-checks their usage in the UI
            If vobjCompanyAELetters.HowToOptOut Is Nothing Then
                ' This writes the empty string back onto the caller's object, so the VO no longer
                ' holds Nothing after the parameters are built.
                vobjCompanyAELetters.HowToOptOut = ""
            End If
            .Parameters.Append(.CreateParameter("strHowToOptOut:", adVarChar, adParamInput, 600, vobjCompanyAELetters.HowToOptOut))
            If vobjCompanyAELetters.HowToOptInNewEmp Is Nothing Then
                vobjCompanyAELetters.HowToOptInNewEmp = ""
            End If
            .Parameters.Append(.CreateParameter("strHowToOptInNewEmp:", adVarChar, adParamInput, 600, vobjCompanyAELetters.HowToOptInNewEmp))
            .Parameters.Append(.CreateParameter("blnEmpRejoinOnceIn12months:", adBoolean, adParamInput, 0, vobjCompanyAELetters.EmpRejoinOnceIn12months))
            .Parameters.Append(.CreateParameter("blnEmailLettersToEmployees:", adBoolean, adParamInput, 0, vobjCompanyAELetters.EmailLettersToEmployees))
            .Parameters.Append(.CreateParameter("lngFKCompanyAELettersPreviousYear:", adInteger, adParamInput, 0, vobjCompanyAELetters.FKCompanyAELettersPreviousYear))

        End With

        ' True is the only value this function returns. Any failure while appending is raised to
        ' the caller instead.
        AppendCompanyAELettersQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Unlike the copy routines, this compares against the assembly name, and the comparison is
        ' case-sensitive.
        If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendCompanyAELettersQueryParams"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT
    End Function

    ''' <summary>
    ''' Copies every row into a new clsCompanyAELetterss. Null keys become -1, null flags become
    ''' False, and null text becomes a zero length string. On an empty recordset it returns False
    ''' with an empty collection.
    ''' </summary>
    Private Function CopyRstToCollForCompanyAELetters(ByRef rst As ADODB.Recordset, ByRef rcol As clsCompanyAELetterss) As Boolean

        On Error GoTo PROC_ERR

        Dim vcolClsCompanyAELetterss As New clsCompanyAELetterss
        Dim vobjClsCompanyAELetters As New clsCompanyAELetters
        Dim vblnCopied As Boolean

        With rst
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF

                    vobjClsCompanyAELetters = vcolClsCompanyAELetterss.Add("")

                    ' To avoid "Invalid Use of Null" run-time error, only copy if field contains a value
                    ' All numeric primary key fields and reference fields are given a value of -1 IF NULL
                    ' NB: We have to check explicitly for the presence of a NULL value in each field
                    If IsDBNull(rst.Fields("lngPKCompanyAELetters").Value) Then
                        vobjClsCompanyAELetters.PKCompanyAELetters = -1
                    Else
                        vobjClsCompanyAELetters.PKCompanyAELetters = .Fields("lngPKCompanyAELetters").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKPensionFund").Value) Then
                        vobjClsCompanyAELetters.FKPensionFund = -1
                    Else
                        vobjClsCompanyAELetters.FKPensionFund = .Fields("lngFKPensionFund").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKCompany").Value) Then
                        vobjClsCompanyAELetters.FKCompany = -1
                    Else
                        vobjClsCompanyAELetters.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKGeneralAEQueries").Value) Then
                        vobjClsCompanyAELetters.FKGeneralAEQueries = -1
                    Else
                        vobjClsCompanyAELetters.FKGeneralAEQueries = .Fields("lngFKGeneralAEQueries").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKSignatoryAELetters").Value) Then
                        vobjClsCompanyAELetters.FKSignatoryAELetters = -1
                    Else
                        vobjClsCompanyAELetters.FKSignatoryAELetters = .Fields("lngFKSignatoryAELetters").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKEmpOptOut").Value) Then
                        vobjClsCompanyAELetters.FKEmpOptOut = -1
                    Else
                        vobjClsCompanyAELetters.FKEmpOptOut = .Fields("lngFKEmpOptOut").Value
                    End If
                    If IsDBNull(rst.Fields("lngFKEmpOptIn").Value) Then
                        vobjClsCompanyAELetters.FKEmpOptIn = -1
                    Else
                        vobjClsCompanyAELetters.FKEmpOptIn = .Fields("lngFKEmpOptIn").Value
                    End If
                    ' Null booleans default to False, not -1, so the flag can still be bound as
                    ' adBoolean when saving.
                    If IsDBNull(rst.Fields("blnApplyDCPhasing").Value) Then
                        vobjClsCompanyAELetters.ApplyDCPhasing = False
                    Else
                        vobjClsCompanyAELetters.ApplyDCPhasing = .Fields("blnApplyDCPhasing").Value
                    End If
                    ' NB: For Optional text fields if NULL we must set them to a zero length string
                    ' not the value -1. This allows strings to be added to them in the UI
                    If IsDBNull(rst.Fields("strHowToOptOut").Value) Then
                        vobjClsCompanyAELetters.HowToOptOut = ""
                    Else
                        vobjClsCompanyAELetters.HowToOptOut = .Fields("strHowToOptOut").Value
                    End If
                    If IsDBNull(rst.Fields("strHowToOptInNewEmp").Value) Then
                        vobjClsCompanyAELetters.HowToOptInNewEmp = ""
                    Else
                        vobjClsCompanyAELetters.HowToOptInNewEmp = .Fields("strHowToOptInNewEmp").Value
                    End If
                    If IsDBNull(rst.Fields("blnEmpRejoinOnceIn12months").Value) Then
                        vobjClsCompanyAELetters.EmpRejoinOnceIn12months = False
                    Else
                        vobjClsCompanyAELetters.EmpRejoinOnceIn12months = .Fields("blnEmpRejoinOnceIn12months").Value
                    End If
                    If IsDBNull(rst.Fields("blnEmailLettersToEmployees").Value) Then
                        vobjClsCompanyAELetters.EmailLettersToEmployees = False
                    Else
                        vobjClsCompanyAELetters.EmailLettersToEmployees = .Fields("blnEmailLettersToEmployees").Value
                    End If
                    ' The -1 marker here is what AppendCompanyAELettersQueryParams would pass back
                    ' as lngFKCompanyAELettersPreviousYear, since that routine does not translate
                    ' it.
                    If IsDBNull(rst.Fields("lngFKCompanyAELettersPreviousYear").Value) Then
                        vobjClsCompanyAELetters.FKCompanyAELettersPreviousYear = -1
                    Else
                        vobjClsCompanyAELetters.FKCompanyAELettersPreviousYear = .Fields("lngFKCompanyAELettersPreviousYear").Value
                    End If

                    .MoveNext()

                Loop

                vobjClsCompanyAELetters = Nothing
                vblnCopied = True
            Else
                vblnCopied = False
            End If
        End With

PROC_EXIT:
        ' Handed over the same way as in CopyRstToCollForCompanyPrimaryKeyOnly: rcol is replaced,
        ' and is skipped on any error other than 3265.
        rcol = vcolClsCompanyAELetterss
        vobjClsCompanyAELetters = Nothing
        vcolClsCompanyAELetterss = Nothing
        CopyRstToCollForCompanyAELetters = vblnCopied
        Exit Function

PROC_ERR:
        If Err.Number = 3265 Then Resume Next
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForCompanyAELetters"
        Err.Raise(Err.Number, Err.Source, Err.Description)

        GoTo PROC_EXIT
    End Function

    ''' <summary>
    ''' Every value here is an integer or boolean, so no Nothing-to-empty-string step is needed as
    ''' there is for the letter text fields. Enum members are passed as adInteger.
    ''' </summary>
    Private Function AppendCompanyAutomatedReportQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjCompanyAutomatedReport As clsCompanyAutomatedReport) As Boolean

        On Error GoTo PROC_ERR

        With rcmdTorteTec
            ' The same positional rule applies: these appends must stay in the order the query
            ' declares its parameters.
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKCompany))
            .Parameters.Append(.CreateParameter("lngReportNumber:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.ReportNumber))
            .Parameters.Append(.CreateParameter("lngEnumAction:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.EnumAction))
            .Parameters.Append(.CreateParameter("blnCheckingReport:", adBoolean, adParamInput, 0, vobjCompanyAutomatedReport.CheckingReport))
            .Parameters.Append(.CreateParameter("blnFinalReport:", adBoolean, adParamInput, 0, vobjCompanyAutomatedReport.FinalReport))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngenmRecipient:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.enmRecipient))
            .Parameters.Append(.CreateParameter("lngFKCompanyAutomatedReportPreviousYear:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKCompanyAutomatedReportPreviousYear))
            .Parameters.Append(.CreateParameter("lngFKPayrollGroup:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKPayrollGroup))
            .Parameters.Append(.CreateParameter("lngenmGroupLevel1:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.enmGroupLevel1))
            .Parameters.Append(.CreateParameter("lngenmGroupLevel2:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.enmGroupLevel2))
            .Parameters.Append(.CreateParameter("lngenmGroupLevel3:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.enmGroupLevel3))
            .Parameters.Append(.CreateParameter("lngFKDivision:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKDivision))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKDepartment))
            .Parameters.Append(.CreateParameter("lngFKLocation:", adInteger, adParamInput, 0, vobjCompanyAutomatedReport.FKLocation))
            .Parameters.Append(.CreateParameter("blnRestrictToEmployeesWithinPayrollGroup:", adBoolean, adParamInput, 0, vobjCompanyAutomatedReport.RestrictToEmployeesWithinPayrollGroup))

        End With

        AppendCompanyAutomatedReportQueryParams = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendCompanyAutomatedReportQueryParams"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT
    End Function

#End Region

End Class
