' Two kinds of private helper move data between ADO objects and in-memory lookup objects. The
' CopyRstToColl helpers (locations, AEO entries, AEO deductions, AEO issuing bodies) walk a
' recordset from its first row, add one item per row to a fresh collection, fill each property
' from a same-named column, and put fixed defaults in place of NULLs. The Append helpers take one
' AEO, AEO deduction or AEO issuing body object and append its writable fields as input parameters
' to a command the caller owns; running that command is left to the caller. No state is shared
' between the helpers. Each error handler labels the error source with the method name and
' re-raises the error.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset had at least one row and False when it was empty. In both
    ''' cases rcol is replaced by the newly built collection, so an empty recordset still yields an
    ''' empty collection rather than leaving the caller's old one.
    ''' </summary>
    Private Function CopyRstToCollForLocation(ByRef rst As ADODB.Recordset, ByRef rcol As clsLocations) As Boolean
        'Copy the contents of the Locations recordset to the collection
        On Error GoTo ErrLabel

        Dim robjLocations       As clsLocations
        Dim robjLocation        As clsLocation

        ' A new collection is built on every call, so anything already in rcol is discarded, not
        ' merged.
        robjLocations = New clsLocations
        ' This instance is never filled: the first pass of the loop replaces it with the item
        ' returned by Add.
        robjLocation = New clsLocation

        With rst
            ' When BOF is already set, the recordset has no rows and the loop is skipped.
            ' Otherwise MoveFirst rewinds, so rows the caller has already passed are copied too.
            If Not .BOF Then
                .MoveFirst()

                While Not .EOF
                    'Load clsLocation instance from recordset
                    robjLocation = robjLocations.Add("")

                    ' NULL defaults follow one pattern across these copy helpers: numeric keys,
                    ' foreign keys and enum-like longs become -1, booleans become False, and
                    ' strings become "". For example, a row whose lngFKCompany is NULL gives
                    ' FKCompany = -1, which callers must treat as "no company", not as a real key.
                    If IsDBNull(.Fields("lngPKLocation").Value) Then
                        robjLocation.PKLocation = -1
                    Else
                        robjLocation.PKLocation = .Fields("lngPKLocation").Value
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        robjLocation.FKCompany = -1
                    Else
                        robjLocation.FKCompany = .Fields("lngFKCompany").Value
                    End If

                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        robjLocation.Modifiable = False
                    Else
                        robjLocation.Modifiable = .Fields("blnModifiable").Value
                    End If

                    If IsDBNull(.Fields("strLocationName").Value) Then
                        robjLocation.LocationName = ""
                    Else
                        robjLocation.LocationName = .Fields("strLocationName").Value
                    End If

                    If IsDBNull(.Fields("strShortCode").Value) Then
                        robjLocation.ShortCode = ""
                    Else
                        robjLocation.ShortCode = .Fields("strShortCode").Value
                    End If

                    If IsDBNull(.Fields("strLocationGLCode").Value) Then
                        robjLocation.LocationGLCode = ""
                    Else
                        robjLocation.LocationGLCode = .Fields("strLocationGLCode").Value
                    End If

                    ' The two portal status columns fall back to -1 like the keys, so -1 also
                    ' marks "no status" on these properties.
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        robjLocation.enmPortalRowStatus = -1
                    Else
                        robjLocation.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If

                    If IsDBNull(.Fields("lngWPKLocation").Value) Then
                        robjLocation.WPKLocation = -1
                    Else
                        robjLocation.WPKLocation = .Fields("lngWPKLocation").Value
                    End If

                    If IsDBNull(.Fields("lngFKLocationPreviousYear").Value) Then
                        robjLocation.FKLocationPreviousYear = -1
                    Else
                        robjLocation.FKLocationPreviousYear = .Fields("lngFKLocationPreviousYear").Value
                    End If

                    If IsDBNull(.Fields("lngenmPortalStatus").Value) Then
                        robjLocation.enmPortalStatus = -1
                    Else
                        robjLocation.enmPortalStatus = .Fields("lngenmPortalStatus").Value
                    End If

                    If IsDBNull(.Fields("strID").Value) Then
                        robjLocation.ID = ""
                    Else
                        robjLocation.ID = .Fields("strID").Value
                    End If

                    ' Without MoveNext the loop would never reach EOF and would keep adding items
                    ' for the same row.
                    .MoveNext()

                End While

                ' The item is already held by the collection, so clearing this reference does not
                ' remove it.
                robjLocation = Nothing

                CopyRstToCollForLocation = True
            Else
                CopyRstToCollForLocation = False
            End If

        End With

        ' The hand-off to rcol happens after the With block, so it runs for empty and non-empty
        ' recordsets alike.
        rcol = robjLocations
        robjLocation = Nothing
        robjLocations = Nothing
        Exit Function

' Only errors go through here; a normal run leaves through Exit Function above.
ErrLabel:
        With Err
            ' 3265 is ADO's "item not found in the collection" error, raised when a named field is
            ' missing from the recordset. Resuming past it lets the copy continue when a query
            ' omits a column, instead of failing the whole load.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' The source is renamed only when it still carries the application title, compared
            ' without regard to case, so a more specific source set deeper down is kept.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLocation"
            End If
            ' The error is re-raised with its original number and description, so callers see a
            ' failure, not a False return.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' The command is taken by reference, but the parameters are added to the same command object
    ''' the caller holds. The appends add parameters after any already on it, so calling this twice
    ''' on one command would duplicate the set. Returns True on success; any failure is raised
    ''' rather than returned as False.
    ''' </summary>
    Private Function AppendLUAEOQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjLUAEO As clsLUAEO) As Boolean
        On Error GoTo ErrLabel

        Dim objLeadTeacherCommand As ADODB.Command

        ' This copies the reference, not the command, so every Append below changes the caller's
        ' command.
        objLeadTeacherCommand = rcmdTorteTec

        ' The six parameters are appended in a fixed order: sort order, issuing body, description,
        ' deficit flag, previous-year link, ID. ADO passes them by position, so this sequence must
        ' match the order the command text expects.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngSortOrder:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEO.SortOrder))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngFKLUAEOIssuingBody:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEO.FKLUAEOIssuingBody))
        ' A Nothing description becomes "" and is stored on the object itself. The parameter value
        ' is therefore never Nothing, and the object keeps the blank afterwards.
        If vobjLUAEO.Description Is Nothing Then
            vobjLUAEO.Description = ""
        End If
        ' Description is declared as varchar of size 100.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("strDescription:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjLUAEO.Description))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("blnCFDeficit:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEO.CFDeficit))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngFKLUAEOPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEO.FKLUAEOPreviousYear))

        ' Only an object whose key is below 1 (one not yet stored, e.g. PKLUAEO = -1 from a NULL)
        ' and that has no ID gets a new GUID. Existing rows keep whatever ID they have, even a
        ' blank one.
        If vobjLUAEO.PKLUAEO < 1 And (vobjLUAEO.ID Is Nothing Or vobjLUAEO.ID = "") Then
            vobjLUAEO.ID = System.Guid.NewGuid.ToString()
        End If
        ' The size of 36 fits Guid.ToString's default form: 32 hex digits plus 4 hyphens.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjLUAEO.ID))

        ' Clearing the local reference leaves the caller's command and its new parameters
        ' untouched.
        objLeadTeacherCommand = Nothing
        Return True

ErrLabel:
        With Err
            ' Unlike the copy helpers, this check compares against the assembly name and is
            ' case-sensitive.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUAEOQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Works the same way as the location copy: True only when rows were present, and rcol always
    ''' receives the new collection.
    ''' </summary>
    Private Function CopyRstToCollForLUAEO(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUAEOs) As Boolean
        'Copy the contents of the LUAEOs recordset to the collection
        On Error GoTo ErrLabel

        Dim robjLUAEOs As clsLUAEOs
        Dim robjLUAEO As clsLUAEO

        ' The collection is created fresh on each call; the unused New item is overwritten by the
        ' first Add.
        robjLUAEOs = New clsLUAEOs
        robjLUAEO = New clsLUAEO

        With rst
            ' An empty recordset skips straight to the False branch with the empty collection.
            If Not .BOF Then
                .MoveFirst()

                While Not .EOF
                    'Load clsLUAEO instance from recordset
                    robjLUAEO = robjLUAEOs.Add("")

                    ' A NULL key becomes -1, the same value the AEO parameter helper treats as
                    ' "not stored" when deciding whether to create an ID.
                    If IsDBNull(.Fields("lngPKLUAEO").Value) Then
                        robjLUAEO.PKLUAEO = -1
                    Else
                        robjLUAEO.PKLUAEO = .Fields("lngPKLUAEO").Value
                    End If

                    ' A NULL sort order is loaded as -1, so such items carry a negative sort
                    ' value.
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        robjLUAEO.SortOrder = -1
                    Else
                        robjLUAEO.SortOrder = .Fields("lngSortOrder").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUAEOIssuingBody").Value) Then
                        robjLUAEO.FKLUAEOIssuingBody = -1
                    Else
                        robjLUAEO.FKLUAEOIssuingBody = .Fields("lngFKLUAEOIssuingBody").Value
                    End If

                    If IsDBNull(.Fields("strDescription").Value) Then
                        robjLUAEO.Description = ""
                    Else
                        robjLUAEO.Description = .Fields("strDescription").Value
                    End If

                    ' A NULL deficit flag reads as False, not as a third state.
                    If IsDBNull(.Fields("blnCFDeficit").Value) Then
                        robjLUAEO.CFDeficit = False
                    Else
                        robjLUAEO.CFDeficit = .Fields("blnCFDeficit").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUAEOPreviousYear").Value) Then
                        robjLUAEO.FKLUAEOPreviousYear = -1
                    Else
                        robjLUAEO.FKLUAEOPreviousYear = .Fields("lngFKLUAEOPreviousYear").Value
                    End If

                    ' A NULL ID loads as "". Combined with a positive key, this stays blank if the
                    ' object is later passed to the parameter helper, because that helper only
                    ' generates an ID when the key is below 1.
                    If IsDBNull(.Fields("strID").Value) Then
                        robjLUAEO.ID = ""
                    Else
                        robjLUAEO.ID = .Fields("strID").Value
                    End If

                    .MoveNext()

                End While

                ' The reference is dropped here, but the collection still holds the filled items.
                robjLUAEO = Nothing

                CopyRstToCollForLUAEO = True
            Else
                CopyRstToCollForLUAEO = False
            End If

        End With

        ' This runs after the With block, so both the True and False outcomes hand the caller a
        ' collection.
        rcol = robjLUAEOs
        robjLUAEO = Nothing
        robjLUAEOs = Nothing
        Exit Function

ErrLabel:
        With Err
            ' A missing column (ADO error 3265) is skipped so the remaining fields still load.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' Only a source still equal to the application title, compared without regard to case,
            ' is replaced with this method's name.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUAEO"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Eight input parameters are appended to the caller's command, in this order: pay frequency,
    ''' lower and upper earnings, deduction amount, deduction and remainder percentages, AEO type,
    ''' previous-year link. The command text must take them in the same positions. Unlike the AEO
    ''' helper, no key or ID parameter is added.
    ''' </summary>
    Private Function AppendLUAEODeductionQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjLUAEODeduction As clsLUAEODeduction) As Boolean
        On Error GoTo ErrLabel

        Dim objLeadTeacherCommand As ADODB.Command

        objLeadTeacherCommand = rcmdTorteTec

        ' A Nothing pay frequency is replaced by "" on the object so the varchar parameter (size
        ' 12) gets a string value.
        If vobjLUAEODeduction.PayFrequency Is Nothing Then
            vobjLUAEODeduction.PayFrequency = ""
        End If
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("strPayFrequency:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, vobjLUAEODeduction.PayFrequency))
        ' Earnings bounds and the fixed amount go as doubles, so fractional amounts pass
        ' unchanged.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("dblLowerEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.LowerEarnings))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("dblUpperEarnings:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.UpperEarnings))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("dblDeductionAmount:", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.DeductionAmount))
        ' The percentages are sent as integers. A deduction loaded from a NULL column carries -1
        ' here, and that -1 is written back as is.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngDeductionPercentage:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.DeductionPercentage))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngRemainderPercentage:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.RemainderPercentage))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngAEOType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.AEOType))
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngFKLUAEODeductionPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEODeduction.FKLUAEODeductionPreviousYear))

        ' Only the local reference is cleared; the parameters remain on the caller's command.
        objLeadTeacherCommand = Nothing
        Return True

ErrLabel:
        With Err
            ' This is a case-sensitive comparison against the assembly name, as in the other
            ' Append helpers.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUAEODeductionQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Follows the same copy pattern. The difference is that NULL doubles default to 0 instead of
    ''' -1, so a NULL earnings bound cannot be told apart from a stored zero.
    ''' </summary>
    Private Function CopyRstToCollForLUAEODeduction(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUAEODeductions) As Boolean
        'Copy the contents of the LUAEODeductions recordset to the collection
        On Error GoTo ErrLabel

        Dim robjLUAEODeductions As clsLUAEODeductions
        Dim robjLUAEODeduction As clsLUAEODeduction

        robjLUAEODeductions = New clsLUAEODeductions
        robjLUAEODeduction = New clsLUAEODeduction

        With rst
            If Not .BOF Then
                .MoveFirst()

                While Not .EOF
                    'Load clsLUAEODeduction instance from recordset
                    robjLUAEODeduction = robjLUAEODeductions.Add("")

                    If IsDBNull(.Fields("lngPKLUAEODeduction").Value) Then
                        robjLUAEODeduction.PKLUAEODeduction = -1
                    Else
                        robjLUAEODeduction.PKLUAEODeduction = .Fields("lngPKLUAEODeduction").Value
                    End If

                    ' A NULL pay frequency becomes "", which the deduction parameter helper also
                    ' uses for a missing value.
                    If IsDBNull(.Fields("strPayFrequency").Value) Then
                        robjLUAEODeduction.PayFrequency = ""
                    Else
                        robjLUAEODeduction.PayFrequency = .Fields("strPayFrequency").Value
                    End If

                    ' Earnings and amount columns default to 0 when NULL; for example, a row with
                    ' NULL dblUpperEarnings loads UpperEarnings = 0.
                    If IsDBNull(.Fields("dblLowerEarnings").Value) Then
                        robjLUAEODeduction.LowerEarnings = 0
                    Else
                        robjLUAEODeduction.LowerEarnings = .Fields("dblLowerEarnings").Value
                    End If

                    If IsDBNull(.Fields("dblUpperEarnings").Value) Then
                        robjLUAEODeduction.UpperEarnings = 0
                    Else
                        robjLUAEODeduction.UpperEarnings = .Fields("dblUpperEarnings").Value
                    End If

                    If IsDBNull(.Fields("dblDeductionAmount").Value) Then
                        robjLUAEODeduction.DeductionAmount = 0
                    Else
                        robjLUAEODeduction.DeductionAmount = .Fields("dblDeductionAmount").Value
                    End If

                    ' Percentages and AEO type fall back to -1, in contrast to the 0 used for the
                    ' double columns above.
                    If IsDBNull(.Fields("lngDeductionPercentage").Value) Then
                        robjLUAEODeduction.DeductionPercentage = -1
                    Else
                        robjLUAEODeduction.DeductionPercentage = .Fields("lngDeductionPercentage").Value
                    End If

                    If IsDBNull(.Fields("lngRemainderPercentage").Value) Then
                        robjLUAEODeduction.RemainderPercentage = -1
                    Else
                        robjLUAEODeduction.RemainderPercentage = .Fields("lngRemainderPercentage").Value
                    End If

                    If IsDBNull(.Fields("lngAEOType").Value) Then
                        robjLUAEODeduction.AEOType = -1
                    Else
                        robjLUAEODeduction.AEOType = .Fields("lngAEOType").Value
                    End If

                    If IsDBNull(.Fields("lngFKLUAEODeductionPreviousYear").Value) Then
                        robjLUAEODeduction.FKLUAEODeductionPreviousYear = -1
                    Else
                        robjLUAEODeduction.FKLUAEODeductionPreviousYear = .Fields("lngFKLUAEODeductionPreviousYear").Value
                    End If

                    .MoveNext()

                End While

                robjLUAEODeduction = Nothing

                ' True means at least one row was copied.
                CopyRstToCollForLUAEODeduction = True
            Else
                ' An empty recordset returns False, yet rcol is still set to the empty collection
                ' below.
                CopyRstToCollForLUAEODeduction = False
            End If

        End With

        ' Assigned after the With block, so the caller's collection is replaced whatever the
        ' result.
        rcol = robjLUAEODeductions
        robjLUAEODeduction = Nothing
        robjLUAEODeductions = Nothing
        Exit Function

ErrLabel:
        With Err
            ' ADO's missing-field error is resumed past so that one absent column does not stop
            ' the rest of the row from loading.
            If Err.Number = 3265 Then
                Resume Next
            End If

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUAEODeduction"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Appends only two parameters, name and previous-year link. As in the other Append helpers,
    ''' the position of each append is what binds it, so the command text must list them in this
    ''' order.
    ''' </summary>
    Private Function AppendLUAEOIssuingBodyQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjLUAEOIssuingBody As clsLUAEOIssuingBody) As Boolean
        On Error GoTo ErrLabel

        Dim objLeadTeacherCommand As ADODB.Command

        objLeadTeacherCommand = rcmdTorteTec

        ' A Nothing name becomes "" on the object itself before it is bound.
        If vobjLUAEOIssuingBody.AEOIssuingBody Is Nothing Then
            vobjLUAEOIssuingBody.AEOIssuingBody = ""
        End If
        ' The issuing-body name is declared as varchar of size 50.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("strAEOIssuingBody:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjLUAEOIssuingBody.AEOIssuingBody))
        ' The previous-year link is sent as stored, including -1 when it was loaded from a NULL.
        objLeadTeacherCommand.Parameters.Append(objLeadTeacherCommand.CreateParameter("lngFKLUAEOIssuingBodyPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjLUAEOIssuingBody.FKLUAEOIssuingBodyPreviousYear))

        objLeadTeacherCommand = Nothing
        ' Reaching here means every append succeeded; a failed append raises instead.
        Return True

ErrLabel:
        With Err
            ' The source is renamed only when it still equals the assembly name, matched with
            ' case.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUAEOIssuingBodyQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Builds a fresh issuing-body collection. Returns False for an empty recordset but still hands
    ''' the empty collection to rcol.
    ''' </summary>
    Private Function CopyRstToCollForLUAEOIssuingBody(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUAEOIssuingBodys) As Boolean
        'Copy the contents of the LUAEOIssuingBodys recordset to the collection
        On Error GoTo ErrLabel

        Dim robjLUAEOIssuingBodys As clsLUAEOIssuingBodys
        Dim robjLUAEOIssuingBody As clsLUAEOIssuingBody

        robjLUAEOIssuingBodys = New clsLUAEOIssuingBodys
        robjLUAEOIssuingBody = New clsLUAEOIssuingBody

        With rst
            ' The BOF test separates an empty recordset from one with rows before any field is
            ' read.
            If Not .BOF Then
                .MoveFirst()

                While Not .EOF
                    'Load clsLUAEOIssuingBody instance from recordset
                    robjLUAEOIssuingBody = robjLUAEOIssuingBodys.Add("")

                    ' A NULL key loads as -1, as for the other lookups.
                    If IsDBNull(.Fields("lngPKLUAEOIssuingBody").Value) Then
                        robjLUAEOIssuingBody.PKLUAEOIssuingBody = -1
                    Else
                        robjLUAEOIssuingBody.PKLUAEOIssuingBody = .Fields("lngPKLUAEOIssuingBody").Value
                    End If

                    If IsDBNull(.Fields("strAEOIssuingBody").Value) Then
                        robjLUAEOIssuingBody.AEOIssuingBody = ""
                    Else
                        robjLUAEOIssuingBody.AEOIssuingBody = .Fields("strAEOIssuingBody").Value
                    End If

                    ' A NULL previous-year link loads as -1, the same value the parameter helper
                    ' will send back if the item is saved unchanged.
                    If IsDBNull(.Fields("lngFKLUAEOIssuingBodyPreviousYear").Value) Then
                        robjLUAEOIssuingBody.FKLUAEOIssuingBodyPreviousYear = -1
                    Else
                        robjLUAEOIssuingBody.FKLUAEOIssuingBodyPreviousYear = .Fields("lngFKLUAEOIssuingBodyPreviousYear").Value
                    End If

                    .MoveNext()

                End While

                robjLUAEOIssuingBody = Nothing

                CopyRstToCollForLUAEOIssuingBody = True
            Else
                ' The False branch is reached only when the recordset had no rows at all.
                CopyRstToCollForLUAEOIssuingBody = False
            End If

        End With

        ' The caller's reference now points at the new collection; clearing the local reference
        ' below does not affect it.
        rcol = robjLUAEOIssuingBodys
        robjLUAEOIssuingBody = Nothing
        robjLUAEOIssuingBodys = Nothing
        Exit Function

ErrLabel:
        With Err
            ' ADO error 3265 (field name not found) is resumed past so the copy continues.
            If Err.Number = 3265 Then
                Resume Next
            End If

            ' The application title is compared without regard to case before the source is
            ' replaced; the same number and description are then re-raised.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUAEOIssuingBody"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Class
