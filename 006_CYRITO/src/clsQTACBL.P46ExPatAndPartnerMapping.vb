' Moves P46 expatriate declarations and partner details between ADO and business objects in both
' directions. For each record kind, one function appends the object's fields as input parameters
' onto a command the caller owns. Its partner walks a recordset from the first row and builds a
' new collection with one filled item per row. The readers turn NULL columns into fixed defaults:
' -1 for keys, False for flags, an empty string for text, and 1 January 1800 for dates. The
' writers send these values back as they stand, so a record that is read and then saved keeps the
' defaults rather than NULL. Writers return True or raise; readers return False only for a
' recordset at BOF and pass over missing-column errors.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen
Imports System.Math

Partial Public Class clsQTACBL
	
    ''' <summary>
    ''' Binds one P46 expatriate declaration to rcmdTorteTec as input parameters. The command is
    ''' changed in place, and the record's Nothing text fields are set to empty strings.
    ''' </summary>
    Private Function AppendP46ExPatDeclarationQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjP46ExPatDeclaration As clsP46ExPatDeclaration) As Boolean

        ' Any failure while creating or appending a parameter jumps to the handler, which always
        ' re-raises. So this function never returns False, and callers see either True or an
        ' exception.
        On Error GoTo AppendP46ExPatDeclarationQueryParams_Error

        ' New parameters go after any the command already holds, and their positions follow the
        ' order of the Append calls. This order matches CopyRstToCollForP46ExPatDeclaration's
        ' field order without the primary key, which is never bound here.
        With rcmdTorteTec

            ' A declaration loaded from a row with a NULL employee key carries -1, and that -1 is
            ' bound here as a value rather than as NULL.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.FKEmployee))
            .Parameters.Append(.CreateParameter("blnEUCommonWealthCitizen:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.EUCommonWealthCitizen))
            ' Blanking happens before CreateParameter so it receives a string instead of Nothing.
            ' ByVal copies only the object reference, so the caller's own declaration keeps the
            ' empty string afterwards.
            If vobjP46ExPatDeclaration.Statement Is Nothing Then vobjP46ExPatDeclaration.Statement = ""
            .Parameters.Append(.CreateParameter("strStatement:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjP46ExPatDeclaration.Statement))
            .Parameters.Append(.CreateParameter("blnSLoan:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.SLoan))
            .Parameters.Append(.CreateParameter("blnEPM6Scheme:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.EPM6Scheme))
            ' No NULL handling is applied to the date. A declaration read from a row whose
            ' dtmStartDate was NULL holds #1/1/1800#, and that date is what gets sent.
            .Parameters.Append(.CreateParameter("dtmStartDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.StartDate))
            If vobjP46ExPatDeclaration.P46ExPatStatus Is Nothing Then vobjP46ExPatDeclaration.P46ExPatStatus = ""
            .Parameters.Append(.CreateParameter("strP46ExPatStatus:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 1, vobjP46ExPatDeclaration.P46ExPatStatus))
            If vobjP46ExPatDeclaration.P46ExPatError Is Nothing Then vobjP46ExPatDeclaration.P46ExPatError = ""
            .Parameters.Append(.CreateParameter("strP46ExPatError:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 250, vobjP46ExPatDeclaration.P46ExPatError))
            If vobjP46ExPatDeclaration.P46ExPatCorrelationID Is Nothing Then vobjP46ExPatDeclaration.P46ExPatCorrelationID = ""
            .Parameters.Append(.CreateParameter("strP46ExPatCorrelationID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 32, vobjP46ExPatDeclaration.P46ExPatCorrelationID))
            ' As with FKEmployee, a previous-year link that was NULL when read is -1 here and is
            ' bound as -1.
            .Parameters.Append(.CreateParameter("lngFKP46ExPatDeclarationPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjP46ExPatDeclaration.FKP46ExPatDeclarationPreviousYear))

        End With

        ' This is reached only after all ten parameters were appended without error.
        AppendP46ExPatDeclarationQueryParams = True


        Exit Function

AppendP46ExPatDeclarationQueryParams_Error:

        ' Only an error whose source is still this assembly's name is relabelled with this
        ' method's name. Errors raised by ADO keep their own source, and all are re-raised with
        ' their original number and description.
        If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendP46ExPatDeclarationQueryParams"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function


    ''' <summary>
    ''' Copies every row of rst into a new clsP46ExPatDeclarations and returns it through rcol. The
    ''' result is True when the recordset was not at BOF, and False when it was, as for an empty
    ''' recordset. rcol is replaced in both cases, with an empty collection when there were no rows.
    ''' </summary>
    Private Function CopyRstToCollForP46ExPatDeclaration(ByRef rst As ADODB.Recordset, ByRef rcol As clsP46ExPatDeclarations) As Boolean

        ' Error 3265 from a missing field is passed over so the copy carries on. Any other error
        ' is re-raised, and rcol is then left untouched.
        On Error GoTo CopyRstToCollForP46ExPatDeclaration_Error

        'Assume failure
        Dim vcolP46ExPatDeclarations As New clsP46ExPatDeclarations
        Dim vobjP46ExPatDeclaration As New clsP46ExPatDeclaration

        With rst
            ' An open recordset with no rows has BOF True, which sends control straight to the
            ' False branch without any item being added.
            If .BOF = False Then

                ' Rewinding first means rows before the caller's current position are copied too.
                ' The recordset is left at EOF when the loop ends.
                .MoveFirst()
                Do While .EOF = False
                    ' Each row calls Add with an empty string, and the fields below are then set
                    ' on the object that Add returns.
                    vobjP46ExPatDeclaration = vcolP46ExPatDeclarations.Add("")

                    With vobjP46ExPatDeclaration

                        ' Key columns that are NULL become -1, which is the same marker used for
                        ' FKEmployee and the previous-year link below.
                        If IsDBNull(rst.Fields("lngPKP46ExPatDeclaration").Value) Then 'lngPKP46ExPatDeclaration
                            .PKP46ExPatDeclaration = -1
                        Else
                            .PKP46ExPatDeclaration = rst.Fields("lngPKP46ExPatDeclaration").Value
                        End If

                        If IsDBNull(rst.Fields("lngFKEmployee").Value) Then
                            .FKEmployee = -1
                        Else
                            .FKEmployee = rst.Fields("lngFKEmployee").Value
                        End If

                        ' NULL flags load as False, so after loading a NULL cannot be told apart
                        ' from a stored False. Saving the object later writes False.
                        If IsDBNull(rst.Fields("blnEUCommonWealthCitizen").Value) Then
                            .EUCommonWealthCitizen = False
                        Else
                            .EUCommonWealthCitizen = rst.Fields("blnEUCommonWealthCitizen").Value
                        End If

                        ' NULL text columns load as empty strings, so the Nothing checks in
                        ' AppendP46ExPatDeclarationQueryParams only matter for objects not built
                        ' here.
                        If IsDBNull(rst.Fields("strStatement").Value) Then
                            .Statement = ""
                        Else
                            .Statement = rst.Fields("strStatement").Value
                        End If

                        If IsDBNull(rst.Fields("blnSLoan").Value) Then
                            .SLoan = False
                        Else
                            .SLoan = rst.Fields("blnSLoan").Value
                        End If

                        If IsDBNull(rst.Fields("blnEPM6Scheme").Value) Then
                            .EPM6Scheme = False
                        Else
                            .EPM6Scheme = rst.Fields("blnEPM6Scheme").Value
                        End If

                        ' A NULL start date becomes #1/1/1800#. For example, a row with
                        ' dtmStartDate NULL gives StartDate = 1 January 1800, which the append
                        ' function would then bind as that date.
                        If IsDBNull(rst.Fields("dtmStartDate").Value) Then
                            .StartDate = #1/1/1800#
                        Else
                            .StartDate = rst.Fields("dtmStartDate").Value
                        End If

                        If IsDBNull(rst.Fields("strP46ExPatStatus").Value) Then
                            .P46ExPatStatus = ""
                        Else
                            .P46ExPatStatus = rst.Fields("strP46ExPatStatus").Value
                        End If

                        If IsDBNull(rst.Fields("strP46ExPatError").Value) Then
                            .P46ExPatError = ""
                        Else
                            .P46ExPatError = rst.Fields("strP46ExPatError").Value
                        End If

                        If IsDBNull(rst.Fields("strP46ExPatCorrelationID").Value) Then
                            .P46ExPatCorrelationID = ""
                        Else
                            .P46ExPatCorrelationID = rst.Fields("strP46ExPatCorrelationID").Value
                        End If

                        If IsDBNull(rst.Fields("lngFKP46ExPatDeclarationPreviousYear").Value) Then
                            .FKP46ExPatDeclarationPreviousYear = -1
                        Else
                            .FKP46ExPatDeclarationPreviousYear = rst.Fields("lngFKP46ExPatDeclarationPreviousYear").Value
                        End If

                    End With

                    ' The inner With has closed, so .MoveNext refers to rst and advances to the
                    ' next row.
                    .MoveNext()

                Loop

                vobjP46ExPatDeclaration = Nothing

                CopyRstToCollForP46ExPatDeclaration = True

            Else

                ' False signals only that there were no rows; rcol is still set below, to a fresh
                ' empty collection.
                CopyRstToCollForP46ExPatDeclaration = False

            End If

        End With

        ' The assignment sits outside the If, so the caller's variable is replaced on every run
        ' that reaches here, whatever it held before.
        rcol = vcolP46ExPatDeclarations
        vobjP46ExPatDeclaration = Nothing
        vcolP46ExPatDeclarations = Nothing

        Exit Function

CopyRstToCollForP46ExPatDeclaration_Error:

        ' ADO raises 3265 when a named field is absent from the recordset. Resume Next continues
        ' with the following statement, so a recordset lacking a column still yields items and
        ' still reaches the assignment to rcol.
        If Err.Number = 3265 Then 'Item cannot be found  in the collection 
            Resume Next
        Else
            ' Unlike the append functions, this handler compares the source to the application
            ' Title, and does so case-insensitively. Only a matching source is renamed before the
            ' error is re-raised.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForP46ExPatDeclaration"
            Call Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function


    ''' <summary>
    ''' Binds one partner record to rcmdTorteTec in the same way as the P46 version, setting Nothing
    ''' text fields on the record to empty strings.
    ''' </summary>
    Private Function AppendPartnerDetailsQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjPartnerDetails As clsPartnerDetails) As Boolean

        ' As in the P46 version, an error is always re-raised, so the only value ever returned is
        ' True.
        On Error GoTo AppendPartnerDetailsQueryParams_Error

        ' Positions follow the Append order. The sequence matches the field order read by
        ' CopyRstToCollForPartnerDetails, without lngPKPartnerDetails, which is never bound.
        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPartnerDetails.FKEmployee))
            ' Each text field is blanked before its CreateParameter call so a string is passed.
            ' The change persists on the caller's object because only the reference was copied.
            If vobjPartnerDetails.Surname Is Nothing Then vobjPartnerDetails.Surname = ""
            .Parameters.Append(.CreateParameter("strSurname:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Surname))
            If vobjPartnerDetails.Forenames Is Nothing Then vobjPartnerDetails.Forenames = ""
            .Parameters.Append(.CreateParameter("strForenames:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Forenames))
            If vobjPartnerDetails.Address1 Is Nothing Then vobjPartnerDetails.Address1 = ""
            .Parameters.Append(.CreateParameter("strAddress1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Address1))
            If vobjPartnerDetails.Address2 Is Nothing Then vobjPartnerDetails.Address2 = ""
            .Parameters.Append(.CreateParameter("strAddress2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Address2))
            If vobjPartnerDetails.Address3 Is Nothing Then vobjPartnerDetails.Address3 = ""
            .Parameters.Append(.CreateParameter("strAddress3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Address3))
            If vobjPartnerDetails.Address4 Is Nothing Then vobjPartnerDetails.Address4 = ""
            .Parameters.Append(.CreateParameter("strAddress4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.Address4))
            If vobjPartnerDetails.NINumber Is Nothing Then vobjPartnerDetails.NINumber = ""
            .Parameters.Append(.CreateParameter("strNINumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, vobjPartnerDetails.NINumber))
            If vobjPartnerDetails.EmployersCompanyName Is Nothing Then vobjPartnerDetails.EmployersCompanyName = ""
            .Parameters.Append(.CreateParameter("strEmployersCompanyName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployersCompanyName))
            If vobjPartnerDetails.EmployerAddress1 Is Nothing Then vobjPartnerDetails.EmployerAddress1 = ""
            .Parameters.Append(.CreateParameter("strEmployerAddress1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployerAddress1))
            If vobjPartnerDetails.EmployerAddress2 Is Nothing Then vobjPartnerDetails.EmployerAddress2 = ""
            .Parameters.Append(.CreateParameter("strEmployerAddress2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployerAddress2))
            If vobjPartnerDetails.EmployerAddress3 Is Nothing Then vobjPartnerDetails.EmployerAddress3 = ""
            .Parameters.Append(.CreateParameter("strEmployerAddress3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployerAddress3))
            If vobjPartnerDetails.EmployerAddress4 Is Nothing Then vobjPartnerDetails.EmployerAddress4 = ""
            .Parameters.Append(.CreateParameter("strEmployerAddress4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployerAddress4))
            ' The flag and the date are bound independently. A partner read with a NULL death date
            ' carries #1/1/1800#, and that date is sent whatever Deceased holds.
            .Parameters.Append(.CreateParameter("blnDeceased:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPartnerDetails.Deceased))
            .Parameters.Append(.CreateParameter("dtmDateOfDeath:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPartnerDetails.DateOfDeath))
            If vobjPartnerDetails.PostCode Is Nothing Then vobjPartnerDetails.PostCode = ""
            .Parameters.Append(.CreateParameter("strPostCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjPartnerDetails.PostCode))
            If vobjPartnerDetails.EmployerPostCode Is Nothing Then vobjPartnerDetails.EmployerPostCode = ""
            .Parameters.Append(.CreateParameter("strEmployerPostCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjPartnerDetails.EmployerPostCode))
            ' A NULL previous-year link read earlier comes back as -1 and is bound as -1.
            .Parameters.Append(.CreateParameter("lngFKPartnerDetailsPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjPartnerDetails.FKPartnerDetailsPreviousYear))

        End With

        ' This is reached only after all eighteen parameters were appended.
        AppendPartnerDetailsQueryParams = True


        Exit Function

AppendPartnerDetailsQueryParams_Error:

        ' Only errors still sourced from this assembly get this method's name, and every error is
        ' re-raised unchanged apart from that.
        If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendPartnerDetailsQueryParams"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function


    ''' <summary>
    ''' Copies every row of rst into a new clsPartnerDetailss returned through rcol. The result is
    ''' True when the recordset was not at BOF and False when it was. rcol is replaced either way,
    ''' holding an empty collection when there were no rows.
    ''' </summary>
    Private Function CopyRstToCollForPartnerDetails(ByRef rst As ADODB.Recordset, ByRef rcol As clsPartnerDetailss) As Boolean

        ' A missing field (3265) is passed over; any other error is re-raised before rcol is
        ' assigned.
        On Error GoTo CopyRstToCollForPartnerDetails_Error

        'Assume failure
        Dim vcolPartnerDetailss As New clsPartnerDetailss
        Dim vobjPartnerDetails As New clsPartnerDetails

        With rst
            If .BOF = False Then

                ' The recordset is rewound so the copy starts at the first row whatever the
                ' caller's position, and it ends at EOF.
                .MoveFirst()
                Do While .EOF = False
                    ' Each row adds one item and fills the object Add returns with that row's
                    ' fields.
                    vobjPartnerDetails = vcolPartnerDetailss.Add("")

                    With vobjPartnerDetails

                        ' NULL keys become -1, as FKEmployee and FKPartnerDetailsPreviousYear do
                        ' below.
                        If IsDBNull(rst.Fields("lngPKPartnerDetails").Value) Then 'lngPKPartnerDetails
                            .PKPartnerDetails = -1
                        Else
                            .PKPartnerDetails = rst.Fields("lngPKPartnerDetails").Value
                        End If

                        If IsDBNull(rst.Fields("lngFKEmployee").Value) Then
                            .FKEmployee = -1
                        Else
                            .FKEmployee = rst.Fields("lngFKEmployee").Value
                        End If

                        ' All text columns that are NULL load as empty strings, including name,
                        ' address, NI number and postcode fields.
                        If IsDBNull(rst.Fields("strSurname").Value) Then
                            .Surname = ""
                        Else
                            .Surname = rst.Fields("strSurname").Value
                        End If

                        If IsDBNull(rst.Fields("strForenames").Value) Then
                            .Forenames = ""
                        Else
                            .Forenames = rst.Fields("strForenames").Value
                        End If

                        If IsDBNull(rst.Fields("strAddress1").Value) Then
                            .Address1 = ""
                        Else
                            .Address1 = rst.Fields("strAddress1").Value
                        End If

                        If IsDBNull(rst.Fields("strAddress2").Value) Then
                            .Address2 = ""
                        Else
                            .Address2 = rst.Fields("strAddress2").Value
                        End If

                        If IsDBNull(rst.Fields("strAddress3").Value) Then
                            .Address3 = ""
                        Else
                            .Address3 = rst.Fields("strAddress3").Value
                        End If

                        If IsDBNull(rst.Fields("strAddress4").Value) Then
                            .Address4 = ""
                        Else
                            .Address4 = rst.Fields("strAddress4").Value
                        End If

                        If IsDBNull(rst.Fields("strNINumber").Value) Then
                            .NINumber = ""
                        Else
                            .NINumber = rst.Fields("strNINumber").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployersCompanyName").Value) Then
                            .EmployersCompanyName = ""
                        Else
                            .EmployersCompanyName = rst.Fields("strEmployersCompanyName").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployerAddress1").Value) Then
                            .EmployerAddress1 = ""
                        Else
                            .EmployerAddress1 = rst.Fields("strEmployerAddress1").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployerAddress2").Value) Then
                            .EmployerAddress2 = ""
                        Else
                            .EmployerAddress2 = rst.Fields("strEmployerAddress2").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployerAddress3").Value) Then
                            .EmployerAddress3 = ""
                        Else
                            .EmployerAddress3 = rst.Fields("strEmployerAddress3").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployerAddress4").Value) Then
                            .EmployerAddress4 = ""
                        Else
                            .EmployerAddress4 = rst.Fields("strEmployerAddress4").Value
                        End If

                        ' A NULL Deceased loads as False and is indistinguishable from a stored
                        ' False afterwards.
                        If IsDBNull(rst.Fields("blnDeceased").Value) Then
                            .Deceased = False
                        Else
                            .Deceased = rst.Fields("blnDeceased").Value
                        End If

                        ' A NULL death date becomes #1/1/1800#. For example, a living partner
                        ' whose dtmDateOfDeath is NULL gets DateOfDeath = 1 January 1800.
                        If IsDBNull(rst.Fields("dtmDateOfDeath").Value) Then
                            .DateOfDeath = #1/1/1800#
                        Else
                            .DateOfDeath = rst.Fields("dtmDateOfDeath").Value
                        End If

                        If IsDBNull(rst.Fields("strPostCode").Value) Then
                            .PostCode = ""
                        Else
                            .PostCode = rst.Fields("strPostCode").Value
                        End If

                        If IsDBNull(rst.Fields("strEmployerPostCode").Value) Then
                            .EmployerPostCode = ""
                        Else
                            .EmployerPostCode = rst.Fields("strEmployerPostCode").Value
                        End If

                        If IsDBNull(rst.Fields("lngFKPartnerDetailsPreviousYear").Value) Then
                            .FKPartnerDetailsPreviousYear = -1
                        Else
                            .FKPartnerDetailsPreviousYear = rst.Fields("lngFKPartnerDetailsPreviousYear").Value
                        End If

                    End With

                    ' This MoveNext belongs to the outer With, so it advances rst after the
                    ' partner's fields are filled.
                    .MoveNext()

                Loop

                vobjPartnerDetails = Nothing

                CopyRstToCollForPartnerDetails = True

            Else

                ' The empty case still reaches the assignment below, so rcol gets a new empty
                ' collection.
                CopyRstToCollForPartnerDetails = False

            End If

        End With

        ' The caller's reference is replaced unconditionally once the If has finished, including
        ' when no rows were found.
        rcol = vcolPartnerDetailss
        vobjPartnerDetails = Nothing
        vcolPartnerDetailss = Nothing

        Exit Function

CopyRstToCollForPartnerDetails_Error:

        ' Resume Next moves on past the statement whose field lookup failed, so a recordset
        ' missing a column still produces items.
        If Err.Number = 3265 Then 'Item cannot be found  in the collection 
            Resume Next
        Else
            ' The source is matched case-insensitively against the application Title, and only a
            ' matching source is renamed before re-raising.
            If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForPartnerDetails"
            Call Err.Raise(Err.Number, Err.Source, Err.Description)
        End If

    End Function


End Class
