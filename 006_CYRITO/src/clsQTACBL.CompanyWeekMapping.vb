' Maps company week rows between ADO and the week business objects. Two copy routines walk a
' recordset from its first row to its last and turn each row into an item in a new collection,
' which they hand back by reference. A third routine binds one week's fields as input parameters
' on an ADO command. The copy routines replace database nulls with sentinels: -1 for keys and week
' numbers, and 1 January 1800 for dates. Callers must therefore test for those values rather than
' for null.
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Fills a new clsCompanyTwoWeeks from every row of rst and returns it through rcol. Returns
    ''' True when the recordset had rows and False when it was empty; rcol still receives the empty
    ''' collection in that case. On success the recordset is left positioned at EOF.
    ''' </summary>
    Private Function CopyRstToCollForCompanyTwoWeek(ByRef rst As ADODB.Recordset, _
                                    ByRef rcol As clsCompanyTwoWeeks) _
                                    As Boolean

        On Error GoTo ErrLabel

        'copies a disconnected firms recordset to a company object

        Dim objCompanyTwoWeeks As clsCompanyTwoWeeks
        Dim objCompanyTwoWeek As clsCompanyTwoWeek
        Dim rstCompanyTwoWeeks As ADODB.Recordset

        objCompanyTwoWeeks = New clsCompanyTwoWeeks
        objCompanyTwoWeek = New clsCompanyTwoWeek
        rstCompanyTwoWeeks = rst

        With rstCompanyTwoWeeks

            ' A BOF test serves as the empty check here. MoveFirst then rewinds to the first row
            ' in case the caller left the cursor further along.
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF
                    ' Add is called with an empty key, and the item it returns is filled in field
                    ' by field below, so each row produces exactly one item.
                    objCompanyTwoWeek = objCompanyTwoWeeks.Add("")

                    ' A null key becomes -1. For example, a row whose lngPKCompanyTwoWeek is null
                    ' yields PKCompanyTwoWeek = -1.
                    If IsDBNull(.Fields("lngPKCompanyTwoWeek").Value) Then
                        objCompanyTwoWeek.PKCompanyTwoWeek = -1
                    Else
                        objCompanyTwoWeek.PKCompanyTwoWeek = .Fields("lngPKCompanyTwoWeek").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objCompanyTwoWeek.FKCompany = -1
                    Else
                        objCompanyTwoWeek.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("lngWeekNumber").Value) Then
                        objCompanyTwoWeek.WeekNumber = -1
                    Else
                        objCompanyTwoWeek.WeekNumber = .Fields("lngWeekNumber").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekStartDate").Value) Then
                        ' A null date becomes 1/1/1800. For example, a row with a null
                        ' dtmWeekStartDate yields WeekStartDate = #1/1/1800#, which callers must
                        ' treat as no date.
                        objCompanyTwoWeek.WeekStartDate = #1/1/1800#
                    Else
                        objCompanyTwoWeek.WeekStartDate = .Fields("dtmWeekStartDate").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekEndDate").Value) Then
                        objCompanyTwoWeek.WeekEndDate = #1/1/1800#
                    Else
                        objCompanyTwoWeek.WeekEndDate = .Fields("dtmWeekEndDate").Value
                    End If

                    If IsDBNull(.Fields("dtmPayDate").Value) Then
                        objCompanyTwoWeek.PayDate = #1/1/1800#
                    Else
                        objCompanyTwoWeek.PayDate = .Fields("dtmPayDate").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompanyTwoWeekPreviousYear").Value) Then
                        objCompanyTwoWeek.FKCompanyTwoWeekPreviousYear = -1
                    Else
                        objCompanyTwoWeek.FKCompanyTwoWeekPreviousYear = .Fields("lngFKCompanyTwoWeekPreviousYear").Value
                    End If

                    .MoveNext()
                Loop

                objCompanyTwoWeek = Nothing
                CopyRstToCollForCompanyTwoWeek = True
            Else
                CopyRstToCollForCompanyTwoWeek = False
            End If
        End With

        ' rcol is assigned on both the empty and the non-empty path, so the caller gets a
        ' collection whenever no error escapes.
        rcol = objCompanyTwoWeeks
        objCompanyTwoWeek = Nothing
        objCompanyTwoWeeks = Nothing
        Exit Function


ErrLabel:
        Dim lngErr As Long
        Dim strErr As String
        Dim strErrSource As String

        lngErr = Err.Number
        ' 3265 is ADO's item-not-found error, raised when a named field is absent from the
        ' recordset. Resume Next carries on after the failing statement, so an absent column does
        ' not stop the remaining fields or rows from being copied.
        If Err.Number = 3265 Then
            Resume Next
        End If

        strErr = Err.Description
        ' The case-insensitive match on the application title decides whether the error is
        ' re-tagged with this routine's name. Errors from other sources keep their own source, and
        ' the original number and description are re-raised to the caller.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            strErrSource = "clsQTACBL.CopyRstToCollForCompanyTwoWeek"
        Else
            strErrSource = Err.Source
        End If


        Err.Raise(lngErr, strErrSource, strErr)
        Exit Function

    End Function

    ''' <summary>
    ''' Appends six input parameters to the caller's command, because cmd refers to the same Command
    ''' object as rcmdTorteTec. The week's primary key is not bound. ADO keeps parameters in the
    ''' order they are appended, so this order must match the placeholders the command text expects.
    ''' Returns True whenever no error is raised; it never returns False.
    ''' </summary>
    Private Function AppendCompanyWeekQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                  ByVal vobjCompanyWeek As clsCompanyWeek) As Boolean
        On Error GoTo ErrLabel
        Dim cmd As ADODB.Command

        cmd = rcmdTorteTec

        'bind the company parameters to the command object
        With cmd
            ' Size 0 is passed for every parameter here because integer and date types have a
            ' fixed width.
            .Parameters.Append(.CreateParameter("lngFKCompany:", _
                                            adInteger, _
                                            adParamInput, _
                                            0, _
                                            vobjCompanyWeek.FKCompany))

            'INTCOMPANYWEEKNUMBER
            .Parameters.Append(.CreateParameter("lngWeekNumber:", _
                                            adInteger, _
                                            adParamInput, _
                                            0, _
                                        vobjCompanyWeek.WeekNumber))

            .Parameters.Append(.CreateParameter("dtmWeekStartDate:", _
                                            adDBDate, _
                                            adParamInput, _
                                            0, _
                                            vobjCompanyWeek.WeekStartDate))

            .Parameters.Append(.CreateParameter("dtmWeekEndDate:", _
                                            adDBDate, _
                                            adParamInput, _
                                            0, _
                                            vobjCompanyWeek.WeekEndDate))

            .Parameters.Append(.CreateParameter("dtmPayDate:", _
                                            adDBDate, _
                                            adParamInput, _
                                            0, _
                                            vobjCompanyWeek.PayDate))

            ' The previous-year link is bound as-is, so a -1 sentinel read by a copy routine would
            ' be sent to the database unchanged.
            .Parameters.Append(.CreateParameter("lngFKCompanyWeekPreviousYear:", _
                                        adInteger, _
                                        adParamInput, _
                                        0, _
                                        vobjCompanyWeek.FKCompanyWeekPreviousYear))
        End With

        AppendCompanyWeekQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' Unlike the copy routines, this handler compares the source with the assembly name,
            ' and the comparison is case-sensitive. It then re-raises with the original number and
            ' description.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendCompanyWeekQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Works like the two-week copy but builds a clsCompanyWeeks, reading lngPKCompanyWeek and
    ''' lngFKCompanyWeekPreviousYear. The same True/False result and the same null sentinels apply.
    ''' </summary>
    Private Function CopyRstToCollForCompanyWeek(ByRef rst As ADODB.Recordset, _
                                    ByRef rcol As clsCompanyWeeks) _
                                    As Boolean

        On Error GoTo ErrLabel

        'copies a disconnected firms recordset to a company object

        Dim objCompanyWeeks As clsCompanyWeeks
        Dim objCompanyWeek As clsCompanyWeek
        Dim rstCompanyWeeks As ADODB.Recordset

        objCompanyWeeks = New clsCompanyWeeks
        objCompanyWeek = New clsCompanyWeek
        rstCompanyWeeks = rst

        With rstCompanyWeeks

            ' An empty recordset skips the loop entirely, so the function returns False with an
            ' empty collection.
            If Not .BOF Then
                .MoveFirst()

                Do While Not .EOF
                    ' One item is added per row; the instance created before the loop is replaced
                    ' on the first pass.
                    objCompanyWeek = objCompanyWeeks.Add("")

                    If IsDBNull(.Fields("lngPKCompanyWeek").Value) Then
                        objCompanyWeek.PKCompanyWeek = -1
                    Else
                        objCompanyWeek.PKCompanyWeek = .Fields("lngPKCompanyWeek").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objCompanyWeek.FKCompany = -1
                    Else
                        objCompanyWeek.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("lngWeekNumber").Value) Then
                        objCompanyWeek.WeekNumber = -1
                    Else
                        objCompanyWeek.WeekNumber = .Fields("lngWeekNumber").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekStartDate").Value) Then
                        objCompanyWeek.WeekStartDate = #1/1/1800#
                    Else
                        objCompanyWeek.WeekStartDate = .Fields("dtmWeekStartDate").Value
                    End If

                    If IsDBNull(.Fields("dtmWeekEndDate").Value) Then
                        objCompanyWeek.WeekEndDate = #1/1/1800#
                    Else
                        objCompanyWeek.WeekEndDate = .Fields("dtmWeekEndDate").Value
                    End If

                    If IsDBNull(.Fields("dtmPayDate").Value) Then
                        objCompanyWeek.PayDate = #1/1/1800#
                    Else
                        objCompanyWeek.PayDate = .Fields("dtmPayDate").Value
                    End If

                    ' A null previous-year link becomes -1, so a week with no matching week in the
                    ' previous year can be detected by testing for -1.
                    If IsDBNull(.Fields("lngFKCompanyWeekPreviousYear").Value) Then
                        objCompanyWeek.FKCompanyWeekPreviousYear = -1
                    Else
                        objCompanyWeek.FKCompanyWeekPreviousYear = .Fields("lngFKCompanyWeekPreviousYear").Value
                    End If

                    .MoveNext()
                Loop

                objCompanyWeek = Nothing
                CopyRstToCollForCompanyWeek = True
            Else
                CopyRstToCollForCompanyWeek = False
            End If
        End With

        ' The collection is handed to the caller before the local references are released, so the
        ' caller's reference keeps it alive.
        rcol = objCompanyWeeks
        objCompanyWeek = Nothing
        objCompanyWeeks = Nothing
        Exit Function


ErrLabel:
        Dim lngErr As Long
        Dim strErr As String
        Dim strErrSource As String

        lngErr = Err.Number
        ' A missing field is skipped through Resume Next rather than aborting the copy. Every
        ' other error falls through and is re-raised below.
        If Err.Number = 3265 Then
            Resume Next
        End If

        strErr = Err.Description
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            strErrSource = "clsQTACBL.CopyRstToCollForCompanyWeek"
        Else
            strErrSource = Err.Source
        End If


        Err.Raise(lngErr, strErrSource, strErr)
        Exit Function

    End Function

End Class
