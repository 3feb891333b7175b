' Converts between ADO data and in-memory objects for RTI log, section and submission records. The
' two copy functions walk a recordset from its first row and add one item per row to a new
' collection. They replace each database null with a fixed default (-1, an empty string, 1 January
' 1800, 0 or False), then hand the filled collection back through the caller's reference. The two
' append functions add input parameters to a caller-supplied ADO command in a fixed order, so a
' command must be built with exactly that order in mind. Every function re-raises errors after
' tagging their source with its own name.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen
Imports ADODB


Partial Public Class clsQTACBL


    ''' <summary>
    ''' Returns True only when the recordset had a current position before the loop. The collection
    ''' is assigned to rcol in both the True and False cases, so an empty recordset still leaves
    ''' rcol holding a new, empty clsRTILogs.
    ''' </summary>
    Private Function CopyRstToCollForRTILog(ByRef rst As ADODB.Recordset, ByRef rcol As clsRTILogs) As Boolean

        ' Any runtime error jumps to ErrHandler, which either resumes or re-raises; the function
        ' never swallows an error silently except code 3265.
        On Error GoTo ErrHandler

        'DESCRIPTION:   Copies the records from the passed in recordset
        '               into the passed in collection of RTILogs
        'ARGUMENTS:     rst         recordset ByRef   A recordset object
        '               rcol        collRTILogs ByRef An empty collection of RTILogs that we will fill in
        'RETURNS:       True or False

        Dim colTemp As clsRTILogs
        Dim objTemp As clsRTILog

        ' The collection is filled locally and only copied to rcol after the loop, so the caller's
        ' reference is not changed if an error is re-raised mid-copy.
        colTemp = New clsRTILogs
        objTemp = New clsRTILog

        With rst
            ' BOF is True for an empty recordset, so the whole copy is skipped and False is
            ' returned.
            If Not .BOF Then

                ' Rewinds to the first row so rows are copied from the start, whatever position
                ' the caller left the recordset at.
                .MoveFirst()

                Do While Not .EOF

                    ' Add creates and returns the new collection member, so each property set
                    ' below writes straight into the item already held by colTemp.
                    objTemp = colTemp.Add("")

                    'LOAD THE PROPERTIES OF THE NEW TEMP RTILOG OBJECT WITH
                    'VALUES TAKEN FROM THE RECORDSET

                    If IsDBNull(.Fields("lngPKRTILog").Value) Then
                        ' Null key and foreign-key columns become -1, so callers can test for -1
                        ' instead of handling DBNull; for example, a null lngFKDivision gives
                        ' FKDivision = -1.
                        objTemp.PKRTILog = -1
                    Else
                        objTemp.PKRTILog = CLng(.Fields("lngPKRTILog").Value)
                    End If

                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objTemp.FKCompany = -1
                    Else
                        objTemp.FKCompany = CLng(.Fields("lngFKCompany").Value)
                    End If

                    If IsDBNull(.Fields("lngFKDivision").Value) Then
                        objTemp.FKDivision = -1
                    Else
                        objTemp.FKDivision = CLng(.Fields("lngFKDivision").Value)
                    End If

                    If IsDBNull(.Fields("lngFKDepartment").Value) Then
                        objTemp.FKDepartment = -1
                    Else
                        objTemp.FKDepartment = CLng(.Fields("lngFKDepartment").Value)
                    End If

                    If IsDBNull(.Fields("lngFKLocation").Value) Then
                        objTemp.FKLocation = -1
                    Else
                        objTemp.FKLocation = CLng(.Fields("lngFKLocation").Value)
                    End If

                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objTemp.FKEmployee = -1
                    Else
                        objTemp.FKEmployee = CLng(.Fields("lngFKEmployee").Value)
                    End If

                    ' Null text columns become an empty string, so later string handling never
                    ' meets DBNull.
                    If IsDBNull(.Fields("strRTIMessageType").Value) Then
                        objTemp.RTIMessageType = ""
                    Else
                        objTemp.RTIMessageType = CStr(.Fields("strRTIMessageType").Value)
                    End If

                    ' Null dates become 1 January 1800. For example, a row with no
                    ' dtmDateSubmitted yields DateSubmitted = #1/1/1800#, which callers must treat
                    ' as "not set".
                    If IsDBNull(.Fields("dtmDateCreated").Value) Then
                        objTemp.DateCreated = #1/1/1800#
                    Else
                        objTemp.DateCreated = CDate(.Fields("dtmDateCreated").Value)
                    End If


                    If IsDBNull(.Fields("dtmDateSubmitted").Value) Then
                        objTemp.DateSubmitted = #1/1/1800#
                    Else
                        objTemp.DateSubmitted = CDate(.Fields("dtmDateSubmitted").Value)
                    End If


                    If IsDBNull(.Fields("dtmDateResponseReceived").Value) Then
                        objTemp.DateResponseReceived = #1/1/1800#
                    Else
                        objTemp.DateResponseReceived = CDate(.Fields("dtmDateResponseReceived").Value)
                    End If

                    If IsDBNull(.Fields("lngStartPeriod").Value) Then
                        objTemp.StartPeriod = -1
                    Else
                        objTemp.StartPeriod = CLng(.Fields("lngStartPeriod").Value)
                    End If

                    If IsDBNull(.Fields("lngEndPeriod").Value) Then
                        objTemp.EndPeriod = -1
                    Else
                        objTemp.EndPeriod = CLng(.Fields("lngEndPeriod").Value)
                    End If

                    If IsDBNull(.Fields("strStatus").Value) Then
                        objTemp.Status = ""
                    Else
                        objTemp.Status = CStr(.Fields("strStatus").Value)
                    End If

                    If IsDBNull(.Fields("strErrorMessage").Value) Then
                        objTemp.ErrorMessage = ""
                    Else
                        objTemp.ErrorMessage = CStr(.Fields("strErrorMessage").Value)
                    End If


                    If IsDBNull(.Fields("strRTICorrelationID").Value) Then
                        objTemp.RTICorrelationID = ""
                    Else
                        objTemp.RTICorrelationID = CStr(.Fields("strRTICorrelationID").Value)
                    End If

                    If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                        objTemp.FKLUPayFrequency = -1
                    Else
                        objTemp.FKLUPayFrequency = CLng(.Fields("lngFKLUPayFrequency").Value)
                    End If

                    If IsDBNull(.Fields("strPKsOfCompaniesWithSameTaxRef").Value) Then
                        objTemp.PKsOfCompaniesWithSameTaxRef = ""
                    Else
                        objTemp.PKsOfCompaniesWithSameTaxRef = CStr(.Fields("strPKsOfCompaniesWithSameTaxRef").Value)
                    End If

                    ' Null money amounts become 0, so a null value and a real zero cannot be told
                    ' apart once the row is copied.
                    If IsDBNull(.Fields("dblFPSYTDTax").Value) Then
                        objTemp.FPSYTDTax = 0
                    Else
                        objTemp.FPSYTDTax = CDbl(.Fields("dblFPSYTDTax").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSYTDStudentLoan").Value) Then
                        objTemp.FPSYTDStudentLoan = 0
                    Else
                        objTemp.FPSYTDStudentLoan = CDbl(.Fields("dblFPSYTDStudentLoan").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSYTDErNI").Value) Then
                        objTemp.FPSYTDErNI = 0
                    Else
                        objTemp.FPSYTDErNI = CDbl(.Fields("dblFPSYTDErNI").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSYTDEeNI").Value) Then
                        objTemp.FPSYTDEeNI = 0
                    Else
                        objTemp.FPSYTDEeNI = CDbl(.Fields("dblFPSYTDEeNI").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSYTDLiability").Value) Then
                        objTemp.FPSYTDLiability = 0
                    Else
                        objTemp.FPSYTDLiability = CDbl(.Fields("dblFPSYTDLiability").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSTPTax").Value) Then
                        objTemp.FPSTPTax = 0
                    Else
                        objTemp.FPSTPTax = CDbl(.Fields("dblFPSTPTax").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSTPStudentLoan").Value) Then
                        objTemp.FPSTPStudentLoan = 0
                    Else
                        objTemp.FPSTPStudentLoan = CDbl(.Fields("dblFPSTPStudentLoan").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSTPErNI").Value) Then
                        objTemp.FPSTPErNI = 0
                    Else
                        objTemp.FPSTPErNI = CDbl(.Fields("dblFPSTPErNI").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSTPEeNI").Value) Then
                        objTemp.FPSTPEeNI = 0
                    Else
                        objTemp.FPSTPEeNI = CDbl(.Fields("dblFPSTPEeNI").Value)
                    End If

                    If IsDBNull(.Fields("dblFPSTPLiability").Value) Then
                        objTemp.FPSTPLiability = 0
                    Else
                        objTemp.FPSTPLiability = CDbl(.Fields("dblFPSTPLiability").Value)
                    End If

                    If IsDBNull(.Fields("dblEPSCISDedn").Value) Then
                        objTemp.EPSCISDedn = 0
                    Else
                        objTemp.EPSCISDedn = CDbl(.Fields("dblEPSCISDedn").Value)
                    End If

                    If IsDBNull(.Fields("dblEPSNICHol").Value) Then
                        objTemp.EPSNICHol = 0
                    Else
                        objTemp.EPSNICHol = CDbl(.Fields("dblEPSNICHol").Value)
                    End If


                    If IsDBNull(.Fields("dblEPSTotalRecovery").Value) Then
                        objTemp.EPSTotalRecovery = 0
                    Else
                        objTemp.EPSTotalRecovery = CDbl(.Fields("dblEPSTotalRecovery").Value)
                    End If

                    If IsDBNull(.Fields("dblEPSTotalCompensation").Value) Then
                        objTemp.EPSTotalCompensation = 0
                    Else
                        objTemp.EPSTotalCompensation = CDbl(.Fields("dblEPSTotalCompensation").Value)
                    End If

                    If IsDBNull(.Fields("dtmInactivityFromDate").Value) Then
                        objTemp.InactivityFromDate = #1/1/1800#
                    Else
                        objTemp.InactivityFromDate = CDate(.Fields("dtmInactivityFromDate").Value)
                    End If

                    If IsDBNull(.Fields("dtmInactivityToDate").Value) Then
                        objTemp.InactivityToDate = #1/1/1800#
                    Else
                        objTemp.InactivityToDate = CDate(.Fields("dtmInactivityToDate").Value)
                    End If

                    ' A null blnDeclarationsSubmitted is read as False.
                    If IsDBNull(.Fields("blnDeclarationsSubmitted").Value) Then
                        objTemp.DeclarationsSubmitted = False
                    Else
                        objTemp.DeclarationsSubmitted = CBool(.Fields("blnDeclarationsSubmitted").Value)
                    End If

                    ' This is the last field mapped per row; a new column must be read here before
                    ' MoveNext, or it is never copied.
                    If IsDBNull(.Fields("lngFKRTILogPreviousYear").Value) Then
                        objTemp.FKRTILogPreviousYear = -1
                    Else
                        objTemp.FKRTILogPreviousYear = CLng(.Fields("lngFKRTILogPreviousYear").Value)
                    End If
                    ' Without MoveNext the loop would never reach EOF and would keep adding items
                    ' for the same row.
                    .MoveNext()
                Loop
                objTemp = Nothing
                CopyRstToCollForRTILog = True
            Else
                CopyRstToCollForRTILog = False
            End If
        End With

        ' Assigned after the With block, so rcol receives colTemp on both the BOF and non-BOF
        ' paths.
        rcol = colTemp

' Normal execution falls through to here. Clearing the locals does not empty rcol, because rcol
' still holds its own reference to the collection.
ExitProc:
        objTemp = Nothing
        colTemp = Nothing
        Exit Function

ErrHandler:
        ' Code 3265 is raised by ADO when a named field is not in the recordset. Resuming at the
        ' next statement lets the copy go on when a column is absent, and the property keeps its
        ' default.
        If Err.Number = 3265 Then 'no item in collection with that number
            Resume Next
        End If

        With Err
            ' The source is only replaced when it is the application title (case-insensitive), so
            ' a source set deeper in the call chain is passed on unchanged.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForRTILog"
            End If
            ' Re-raising leaves the function at once, so neither True nor the rcol assignment
            ' happens on this path.
            .Raise(.Number, .Source, .Description, Nothing, Nothing)
        End With

    End Function

    ''' <summary>
    ''' Appends the section's values as input parameters to rcmdTorteTec. It always returns True; any
    ''' failure is raised as an error instead.
    ''' </summary>
    Private Function AppendSectionQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjSection As clsSection) As Boolean

        ' Errors from CreateParameter or Append go to ErrHandler and are re-raised, which is why
        ' the function can only return True.
        On Error GoTo ErrHandler

        ' DESCRIPTION   :   Appends a set of parameters taken from the Section object
        '                   to the passed in command object. The command parameters
        '                   are used to create a record or to update a record.
        ' ARGUMENTS     :   rcmdTorteTec -         The command that the parameters should be apended to
        '               :   vobjSection -       The section object containing the property values
        '                                       to be written to the command object.
        ' RETURNS       :   True or False

        With rcmdTorteTec
            ' Parameters are appended in a fixed order: Modifiable, Description, Section,
            ' FKSectionPreviousYear, then enmSectionMigrationStatus. Any command text that
            ' consumes them must expect that same order.
            .Parameters.Append(.CreateParameter("blnModifiable:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                                                vobjSection.Modifiable))

            ' A Nothing Description is replaced with an empty string on the caller's section
            ' object itself, so the object is changed as a side effect of building the command.
            If vobjSection.Description Is Nothing Then vobjSection.Description = ""
            ' The size of 35 fixes the varchar parameter length, so a longer Description must fit
            ' that limit when the command runs.
            .Parameters.Append(.CreateParameter("strDescription:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 35, _
                                                vobjSection.Description))

            ' As with Description, a Nothing Section is written back to the object as an empty
            ' string before use.
            If vobjSection.Section Is Nothing Then vobjSection.Section = ""
            ' The size of 20 fixes the varchar parameter length for Section.
            .Parameters.Append(.CreateParameter("strSection:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, _
                                                vobjSection.Section))

            ' The value is passed as it stands, so a section read through CopyRstToCollForSection
            ' with a null previous-year key is sent as -1.
            .Parameters.Append(.CreateParameter("lngFKSectionPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                                    vobjSection.FKSectionPreviousYear))

            ' The migration status is sent as an integer parameter; a null read from the database
            ' arrives here as -1.
            .Parameters.Append(.CreateParameter("lngenmSectionMigrationStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                                    vobjSection.enmSectionMigrationStatus))

        End With
        ' Reached only when all five appends succeed, because any failure above has already jumped
        ' to ErrHandler.
        AppendSectionQueryParams = True

ExitProc:
        Exit Function

ErrHandler:
        With Err
            ' Unlike the copy functions, this check compares the source with the assembly name
            ' exactly, without case folding.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendSectionQueryParams"
            End If
            .Raise(.Number, .Source, .Description, vbNullString, vbNullString)
        End With

    End Function

    ''' <summary>
    ''' Mirrors CopyRstToCollForRTILog for sections: it returns True only when BOF is False, and
    ''' always hands back a new clsSections through rcol.
    ''' </summary>
    Private Function CopyRstToCollForSection(ByRef rst As ADODB.Recordset, ByRef rcol As clsSections) As Boolean

        ' --------------------------------------------------------------------------
        ' DESCRIPTION:  Copies the records from the passed in recordset
        '               into the passed in collection.
        ' ARGUMENTS:    rst         recordset ByRef   A recordset object
        '               rcol        collSections ByRef An empty collection that we will
        '                           fill in with objects populated with recordset data.
        ' --------------------------------------------------------------------------

        On Error GoTo ErrHandler


        Dim colTemp As clsSections
        Dim objTemp As clsSection

        colTemp = New clsSections
        objTemp = New clsSection

        With rst
            ' An empty recordset skips the loop, returns False and leaves rcol as a new, empty
            ' collection.
            If Not .BOF Then

                .MoveFirst()

                Do While Not .EOF

                    ' Each row gets a fresh member from the collection's Add before its fields are
                    ' read.
                    objTemp = colTemp.Add("")

                    'LOAD THE PROPERTIES OF THE NEW TEMP SECTION OBJECT WITH
                    'VALUES TAKEN FROM THE RECORDSET

                    If IsDBNull(.Fields("lngPKSection").Value) Then
                        ' A section read with a null key gets PKSection = -1, the same marker used
                        ' for RTI log keys.
                        objTemp.PKSection = -1
                    Else
                        objTemp.PKSection = CLng(.Fields("lngPKSection").Value)
                    End If

                    ' A null blnModifiable is read as False.
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objTemp.Modifiable = False
                    Else
                        objTemp.Modifiable = CBool(.Fields("blnModifiable").Value)
                    End If

                    If IsDBNull(.Fields("strDescription").Value) Then
                        objTemp.Description = ""
                    Else
                        objTemp.Description = CStr(.Fields("strDescription").Value)
                    End If

                    If IsDBNull(.Fields("strSection").Value) Then
                        objTemp.Section = ""
                    Else
                        objTemp.Section = CStr(.Fields("strSection").Value)
                    End If

                    If IsDBNull(.Fields("lngFKSectionPreviousYear").Value) Then
                        objTemp.FKSectionPreviousYear = -1
                    Else
                        objTemp.FKSectionPreviousYear = CLng(.Fields("lngFKSectionPreviousYear").Value)
                    End If

                    ' A null migration status becomes -1. For example, a row with lngPKSection 7
                    ' and no status gives PKSection 7 and enmSectionMigrationStatus -1.
                    If IsDBNull(.Fields("lngenmSectionMigrationStatus").Value) Then
                        objTemp.enmSectionMigrationStatus = -1
                    Else
                        objTemp.enmSectionMigrationStatus = CLng(.Fields("lngenmSectionMigrationStatus").Value)
                    End If
                    ' Advances to the next row; without it the loop would not reach EOF and would
                    ' keep adding items for the same row.
                    .MoveNext()
                Loop


                objTemp = Nothing
                CopyRstToCollForSection = True
            Else
                CopyRstToCollForSection = False
            End If
        End With

        ' The caller sees the collection only after the loop ends. An error re-raised inside the
        ' loop leaves rcol as it was.
        rcol = colTemp

ExitProc:
        objTemp = Nothing
        colTemp = Nothing
        Exit Function

ErrHandler:
        ' A missing column (ADO code 3265) is skipped so the rest of the row still loads.
        If Err.Number = 3265 Then 'no item in collection with that number
            Resume Next
        End If

        With Err
            ' The source is renamed only when it matches the application title, so a source from a
            ' deeper layer is kept.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForSection"
            End If
            .Raise(.Number, .Source, .Description, Nothing, Nothing)
        End With

    End Function

    ''' <summary>
    ''' Appends the submission's values as input parameters to rcmdTorteTec. It always returns True;
    ''' any failure is raised as an error.
    ''' </summary>
    Private Function AppendSubmissionQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjSubmission As clsSubmission) As Boolean

        ' --------------------------------------------------------------------------
        ' DESCRIPTION:  Appends a set of parameters to the passed in command object.
        '               The command parameters are used to create a record or to
        '               update a record.
        ' ARGUMENTS:    rcmdTorteTec                       -   The command that the parameters should
        '                                                   be apended to
        '               vobjSubmission                  -   The submission object containting the
        '                                                   property values to be written
        '                                                   to the command object.
        ' RETURNS:      True or False
        ' --------------------------------------------------------------------------

        On Error GoTo ErrHandler

        ' Four parameters are appended in this order: FKCompany, FBIScheduleDateTime, EOYFileName,
        ' FKSubmissionPreviousYear. The command's consumer must match that order.
        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                                                vobjSubmission.FKCompany))

            ' The schedule date is passed as an adDate with no null check, so the submission
            ' object must already hold a usable date.
            .Parameters.Append(.CreateParameter("dtmFBIScheduleDateTime:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                                    vobjSubmission.FBIScheduleDateTime))

            ' A Nothing EOYFileName is replaced with an empty string on the submission object
            ' before it is sent.
            If vobjSubmission.EOYFileName Is Nothing Then vobjSubmission.EOYFileName = ""
            ' The size of 250 fixes the varchar parameter length for the file name.
            .Parameters.Append(.CreateParameter("strEOYFileName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, _
                                    vobjSubmission.EOYFileName))

            ' The previous-year key is sent as it stands, so -1 reaches the command when the
            ' object uses that marker.
            .Parameters.Append(.CreateParameter("lngFKSubmissionPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, _
                        vobjSubmission.FKSubmissionPreviousYear))

        End With
        AppendSubmissionQueryParams = True

ExitProc:
        Exit Function

ErrHandler:
        With Err
            ' The source is replaced only on an exact match with the assembly name; otherwise the
            ' original source is kept when re-raising.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendSubmissionQueryParams"
            End If
            .Raise(.Number, .Source, .Description, vbNullString, vbNullString)
        End With

    End Function

End Class
