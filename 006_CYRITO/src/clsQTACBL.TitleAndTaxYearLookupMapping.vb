' Moves lookup data between ADO recordsets and typed collections, and loads object properties into
' ADO command parameters. The CopyRstToCollFor functions walk a recordset from its first row, add
' one new item per row to a fresh collection, fill it from named columns with defaults for nulls,
' and hand the collection back through the ByRef argument. The Append functions push an object's
' properties onto a Command's Parameters in a fixed order, so the caller supplies a Command whose
' text expects that sequence and executes it afterwards. Every function traps errors, may relabel
' their source, and re-raises them to the caller.
Option Strict Off
Option Explicit On

Imports GalneRen
Imports GALNETECDA
Imports ADODB

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Builds a clsLUTaxYears from every row of rst and returns True, or returns False with an
    ''' empty collection when rst is at BOF, as an empty recordset is. On both normal paths rcol is
    ''' replaced, so any collection the caller passed in is discarded, and the cursor is left at
    ''' EOF.
    ''' </summary>
    Private Function CopyRstToCollForLUTaxYear(ByRef rst As Recordset, ByRef rcol As clsLUTaxYears) As Boolean
        On Error GoTo ProcErr

        Dim ocolLUTaxYears As clsLUTaxYears
        Dim objLUTaxYear As clsLUTaxYear


        ocolLUTaxYears = New clsLUTaxYears
        objLUTaxYear = New clsLUTaxYear

        With rst
            ' MoveFirst rewinds a cursor the caller may have moved, so every row is copied, not
            ' just those after the current position.
            If Not .BOF Then
                .MoveFirst()
                Do Until .EOF

                    ' Each row gets its item from Add(""), and the fields below are written to
                    ' that returned item; no other line places items in ocolLUTaxYears.
                    objLUTaxYear = ocolLUTaxYears.Add("")

                    ' Null columns map to defaults: -1 for keys and sort order, False for
                    ' blnModifiable and an empty string for text, so callers test for -1 rather
                    ' than for a null. For example, a row whose lngFKLUTaxYearPreviousYear is NULL
                    ' yields FKLUTaxYearPreviousYear = -1.
                    If IsDBNull(.Fields("lngPKLUTaxYear").Value) Then
                        objLUTaxYear.PKLUTaxYear = -1
                    Else
                        objLUTaxYear.PKLUTaxYear = .Fields("lngPKLUTaxYear").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUTaxYear.SortOrder = -1
                    Else
                        objLUTaxYear.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUTaxYear.Modifiable = False
                    Else
                        objLUTaxYear.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strTaxYear").Value) Then
                        objLUTaxYear.TaxYear = ""
                    Else
                        objLUTaxYear.TaxYear = .Fields("strTaxYear").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUTaxYearPreviousYear").Value) Then
                        objLUTaxYear.FKLUTaxYearPreviousYear = -1
                    Else
                        objLUTaxYear.FKLUTaxYearPreviousYear = .Fields("lngFKLUTaxYearPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUTaxYear = Nothing
                CopyRstToCollForLUTaxYear = True
            Else
                CopyRstToCollForLUTaxYear = False
            End If
        End With
        ' Assigned after the With block so the caller also gets a collection, empty, on the False
        ' path.
        rcol = ocolLUTaxYears
        objLUTaxYear = Nothing
        ocolLUTaxYears = Nothing

        Exit Function

ProcErr:
        ' 3265 is the ADO error for a field name not found in the recordset; Resume Next carries
        ' on with the statement after the one that failed, so a missing column does not abort the
        ' copy of the remaining fields and rows.
        If Err.Number = 3265 Then
            Resume Next
        End If
        ' Errors whose source matches the application title, compared without case, are relabelled
        ' with this function's name; any other source is kept. Err.Raise then passes the error to
        ' the caller, so only 3265 is absorbed.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForLUTaxYear"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Appends five input parameters from vobjLUTitle in the order sort order, modifiable, title,
    ''' gender, previous-year key. Parameters already on the command stay ahead of these, so the
    ''' command text's placeholders must line up with the combined list. It returns True or raises;
    ''' it never returns False.
    ''' </summary>
    Private Function AppendLUTitleQueryParams(ByRef rcmdTorteTec As Command, ByVal vobjLUTitle As clsLUTitle) As Boolean

        On Error GoTo ProcErr

        With rcmdTorteTec

            ' Size 0 is passed for fixed-width types such as adInteger and adBoolean, where ADO
            ' takes the size from the type; only the adVarChar parameters give a length.
            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjLUTitle.SortOrder))
            .Parameters.Append(.CreateParameter("blnModifiable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjLUTitle.Modifiable))
            ' A Nothing title is replaced by an empty string on the object before binding, so the
            ' parameter carries a string value rather than Nothing.
            If vobjLUTitle.Title Is Nothing Then vobjLUTitle.Title = ""
            .Parameters.Append(.CreateParameter("strTitle:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjLUTitle.Title))
            .Parameters.Append(.CreateParameter("lngGender:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjLUTitle.Gender))
            .Parameters.Append(.CreateParameter("lngFKLUTitlePreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjLUTitle.FKLUTitlePreviousYear))
        End With

        AppendLUTitleQueryParams = True

        Exit Function

ProcErr:
        ' Here the source is compared with the assembly name and case matters, whereas the copy
        ' functions compare with the application title ignoring case.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendLUTitleQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Same row-by-row copy as CopyRstToCollForLUTaxYear, but into clsLUTitles: True with one item
    ''' per row, or False with an empty collection when rst is at BOF.
    ''' </summary>
    Private Function CopyRstToCollForLUTitle(ByRef rst As Recordset, ByRef rcol As clsLUTitles) As Boolean
        On Error GoTo ProcErr

        Dim ocolLUTitles As clsLUTitles
        Dim objLUTitle As clsLUTitle


        ocolLUTitles = New clsLUTitles
        objLUTitle = New clsLUTitle

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do Until .EOF

                    objLUTitle = ocolLUTitles.Add("")

                    If IsDBNull(.Fields("lngPKLUTitle").Value) Then
                        objLUTitle.PKLUTitle = -1
                    Else
                        objLUTitle.PKLUTitle = .Fields("lngPKLUTitle").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUTitle.SortOrder = -1
                    Else
                        objLUTitle.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUTitle.Modifiable = False
                    Else
                        objLUTitle.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strTitle").Value) Then
                        objLUTitle.Title = ""
                    Else
                        objLUTitle.Title = .Fields("strTitle").Value
                    End If
                    ' lngGender is numeric, so a NULL gender becomes -1 like the keys, not 0.
                    If IsDBNull(.Fields("lngGender").Value) Then
                        objLUTitle.Gender = -1
                    Else
                        objLUTitle.Gender = .Fields("lngGender").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUTitlePreviousYear").Value) Then
                        objLUTitle.FKLUTitlePreviousYear = -1
                    Else
                        objLUTitle.FKLUTitlePreviousYear = .Fields("lngFKLUTitlePreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUTitle = Nothing
                CopyRstToCollForLUTitle = True
            Else
                CopyRstToCollForLUTitle = False
            End If
        End With
        ' Returned even when the recordset had no rows, so rcol is never left holding the caller's
        ' earlier collection on a normal exit.
        rcol = ocolLUTitles
        objLUTitle = Nothing
        ocolLUTitles = Nothing

        Exit Function

ProcErr:
        ' A column absent from the query, such as lngGender, raises 3265 and is passed over, so
        ' the other properties of each row are still filled.
        If Err.Number = 3265 Then
            Resume Next
        End If
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForLUTitle"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Appends four input parameters from vobjLUVPDBName: sort order, modifiable, name and
    ''' previous-year key, in that order, after any parameters the command already holds.
    ''' </summary>
    Private Function AppendLUVPDBNameQueryParams(ByRef rcmdTorteTec As Command, ByVal vobjLUVPDBName As clsLUVPDBName) As Boolean

        On Error GoTo ProcErr

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngSortOrder:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjLUVPDBName.SortOrder))
            .Parameters.Append(.CreateParameter("blnModifiable:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, vobjLUVPDBName.Modifiable))
            If vobjLUVPDBName.VPDBName Is Nothing Then vobjLUVPDBName.VPDBName = ""
            ' strVPDBName: is declared with length 255, wider than the 50 used for titles.
            .Parameters.Append(.CreateParameter("strVPDBName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjLUVPDBName.VPDBName))
            .Parameters.Append(.CreateParameter("lngFKLUVPDBNamePreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjLUVPDBName.FKLUVPDBNamePreviousYear))
        End With

        AppendLUVPDBNameQueryParams = True

        Exit Function

ProcErr:
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendLUVPDBNameQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Copies each row into a new clsLUVPDBNames with the same null defaults as the other copy
    ''' functions; True means at least one row was read after MoveFirst.
    ''' </summary>
    Private Function CopyRstToCollForLUVPDBName(ByRef rst As Recordset, ByRef rcol As clsLUVPDBNames) As Boolean
        On Error GoTo ProcErr

        Dim ocolLUVPDBNames As clsLUVPDBNames
        Dim objLUVPDBName As clsLUVPDBName


        ocolLUVPDBNames = New clsLUVPDBNames
        objLUVPDBName = New clsLUVPDBName

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do Until .EOF

                    ' As in the other copy functions, the item returned by Add is the one filled
                    ' from the current row.
                    objLUVPDBName = ocolLUVPDBNames.Add("")

                    If IsDBNull(.Fields("lngPKLUVPDBName").Value) Then
                        objLUVPDBName.PKLUVPDBName = -1
                    Else
                        objLUVPDBName.PKLUVPDBName = .Fields("lngPKLUVPDBName").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUVPDBName.SortOrder = -1
                    Else
                        objLUVPDBName.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUVPDBName.Modifiable = False
                    Else
                        objLUVPDBName.Modifiable = .Fields("blnModifiable").Value
                    End If
                    If IsDBNull(.Fields("strVPDBName").Value) Then
                        objLUVPDBName.VPDBName = ""
                    Else
                        objLUVPDBName.VPDBName = .Fields("strVPDBName").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUVPDBNamePreviousYear").Value) Then
                        objLUVPDBName.FKLUVPDBNamePreviousYear = -1
                    Else
                        objLUVPDBName.FKLUVPDBNamePreviousYear = .Fields("lngFKLUVPDBNamePreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUVPDBName = Nothing
                CopyRstToCollForLUVPDBName = True
            Else
                CopyRstToCollForLUVPDBName = False
            End If
        End With
        rcol = ocolLUVPDBNames
        objLUVPDBName = Nothing
        ocolLUVPDBNames = Nothing

        Exit Function

ProcErr:
        ' A missing column is skipped here too; every other error is relabelled if needed and
        ' re-raised.
        If Err.Number = 3265 Then
            Resume Next
        End If
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.CopyRstToCollForLUVPDBName"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Appends seventeen input parameters from vobjNestTransaction, from lngFKCompany: through
    ''' lngFKNestTransactionPreviousYear:; this order is the order the command text must expect.
    ''' Five text properties are blanked when Nothing before binding, while numeric, date and double
    ''' values are bound as they stand.
    ''' </summary>
    Private Function AppendNestTransactionQueryParams(ByRef rcmdTorteTec As Command, ByVal vobjNestTransaction As clsNestTransaction) As Boolean

        On Error GoTo ProcErr

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.FKCompany))
            ' The enmWebApiMethod and enmStatus values are bound as adInteger, so their numeric
            ' values are what the command receives.
            .Parameters.Append(.CreateParameter("lngenmWebApiMethod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.enmWebApiMethod))
            .Parameters.Append(.CreateParameter("lngenmStatus:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.enmStatus))
            .Parameters.Append(.CreateParameter("lngHttpStatusCode:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.HttpStatusCode))
            .Parameters.Append(.CreateParameter("lngAcknowledgementId:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.AcknowledgementId))
            ' Dates are bound as adDate with size 0, with no Nothing check, so whatever
            ' ExpectedCompletionTime holds is passed through.
            .Parameters.Append(.CreateParameter("dtmExpectedCompletionTime:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.ExpectedCompletionTime))
            If vobjNestTransaction.NestStatus Is Nothing Then vobjNestTransaction.NestStatus = ""
            .Parameters.Append(.CreateParameter("strNestStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjNestTransaction.NestStatus))
            If vobjNestTransaction.ResultsUri Is Nothing Then vobjNestTransaction.ResultsUri = ""
            .Parameters.Append(.CreateParameter("strResultsUri:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 200, vobjNestTransaction.ResultsUri))
            If vobjNestTransaction.ErrorCode Is Nothing Then vobjNestTransaction.ErrorCode = ""
            .Parameters.Append(.CreateParameter("strErrorCode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjNestTransaction.ErrorCode))
            If vobjNestTransaction.ErrorMessage Is Nothing Then vobjNestTransaction.ErrorMessage = ""
            ' ErrorMessage is given a far larger declared size than the other text parameters so
            ' long messages fit in one value.
            .Parameters.Append(.CreateParameter("strErrorMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjNestTransaction.ErrorMessage))
            .Parameters.Append(.CreateParameter("lngTaxPeriod:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.TaxPeriod))
            ' TotalAmountPayable is bound as adDouble, a floating-point value, with no rounding
            ' applied here.
            .Parameters.Append(.CreateParameter("dblTotalAmountPayable:", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.TotalAmountPayable))
            If vobjNestTransaction.ScheduleRefNumber Is Nothing Then vobjNestTransaction.ScheduleRefNumber = ""
            .Parameters.Append(.CreateParameter("strScheduleRefNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjNestTransaction.ScheduleRefNumber))
            .Parameters.Append(.CreateParameter("lngApproveForPaymentAckID:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.ApproveForPaymentAckID))
            .Parameters.Append(.CreateParameter("dtmDateCreated:", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.DateCreated))
            If vobjNestTransaction.SubmissionFileName Is Nothing Then vobjNestTransaction.SubmissionFileName = ""
            .Parameters.Append(.CreateParameter("strSubmissionFileName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjNestTransaction.SubmissionFileName))
            .Parameters.Append(.CreateParameter("lngFKNestTransactionPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vobjNestTransaction.FKNestTransactionPreviousYear))
        End With

        AppendNestTransactionQueryParams = True

        Exit Function

ProcErr:
        ' Same relabel-and-raise handling as the other Append functions; no error number is
        ' absorbed, so any failure while building a parameter reaches the caller.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "clsQTACBL.AppendNestTransactionQueryParams"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
