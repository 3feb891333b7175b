' Moves two kinds of record between business objects and ADO: FBI registrations and general ledger
' entries. For each kind, an Append function adds an object's fields to an ADODB.Command as input
' parameters. A CopyRstToColl function walks an ADODB.Recordset and builds the matching
' collection, one item per row. Nulls are normalised in both directions: Nothing strings are sent
' as empty strings, and database NULLs come back as -1, an empty string or False. Errors are
' re-raised with Source set to the function name when it still names this application.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GALNETEC.clsGalneRen.QueryStringValues
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' The order of the Append calls below fixes each parameter's ordinal position, so it must stay
    ''' in step with what the command text expects. Keys go as adInteger and text as adVarChar, with
    ''' sizes from 3 to 50.
    ''' </summary>
    Private Function AppendFBIRegistrationQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjFBIRegistration As clsFBIRegistration) As Boolean
        On Error GoTo ErrHandler

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKContact:", adInteger, adParamInput, , vobjFBIRegistration.FKContact))
            ' Each Nothing string is replaced on the object before its parameter is created, so
            ' every varchar parameter receives an empty string rather than Nothing.
            If vobjFBIRegistration.SenderId Is Nothing Then vobjFBIRegistration.SenderId = ""
            .Parameters.Append(.CreateParameter("strSenderId:", adVarChar, adParamInput, 50, vobjFBIRegistration.SenderId))
            If vobjFBIRegistration.AuthenicationValue Is Nothing Then vobjFBIRegistration.AuthenicationValue = ""
            .Parameters.Append(.CreateParameter("strAuthenicationValue:", adVarChar, adParamInput, 50, vobjFBIRegistration.AuthenicationValue))
            If vobjFBIRegistration.EmailAddress Is Nothing Then vobjFBIRegistration.EmailAddress = ""
            .Parameters.Append(.CreateParameter("strEmailAddress:", adVarChar, adParamInput, 50, vobjFBIRegistration.EmailAddress))
            If vobjFBIRegistration.AgentID Is Nothing Then vobjFBIRegistration.AgentID = ""
            .Parameters.Append(.CreateParameter("strAgentID:", adVarChar, adParamInput, 35, vobjFBIRegistration.AgentID))
            If vobjFBIRegistration.Company Is Nothing Then vobjFBIRegistration.Company = ""
            .Parameters.Append(.CreateParameter("strCompany:", adVarChar, adParamInput, 50, vobjFBIRegistration.Company))
            If vobjFBIRegistration.AgentAddressLine1 Is Nothing Then vobjFBIRegistration.AgentAddressLine1 = ""
            .Parameters.Append(.CreateParameter("strAgentAddressLine1:", adVarChar, adParamInput, 35, vobjFBIRegistration.AgentAddressLine1))
            If vobjFBIRegistration.AgentAddressLine2 Is Nothing Then vobjFBIRegistration.AgentAddressLine2 = ""
            .Parameters.Append(.CreateParameter("strAgentAddressLine2:", adVarChar, adParamInput, 35, vobjFBIRegistration.AgentAddressLine2))
            If vobjFBIRegistration.AgentAddressLine3 Is Nothing Then vobjFBIRegistration.AgentAddressLine3 = ""
            .Parameters.Append(.CreateParameter("strAgentAddressLine3:", adVarChar, adParamInput, 35, vobjFBIRegistration.AgentAddressLine3))
            If vobjFBIRegistration.AgentAddressLine4 Is Nothing Then vobjFBIRegistration.AgentAddressLine4 = ""
            .Parameters.Append(.CreateParameter("strAgentAddressLine4:", adVarChar, adParamInput, 35, vobjFBIRegistration.AgentAddressLine4))
            If vobjFBIRegistration.AgentPostCode Is Nothing Then vobjFBIRegistration.AgentPostCode = ""
            .Parameters.Append(.CreateParameter("strAgentPostCode:", adVarChar, adParamInput, 9, vobjFBIRegistration.AgentPostCode))
            If vobjFBIRegistration.AgentCountry Is Nothing Then vobjFBIRegistration.AgentCountry = ""
            .Parameters.Append(.CreateParameter("strAgentCountry:", adVarChar, adParamInput, 50, vobjFBIRegistration.AgentCountry))
            If vobjFBIRegistration.DefaultCurrency Is Nothing Then vobjFBIRegistration.DefaultCurrency = ""
            .Parameters.Append(.CreateParameter("strDefaultCurrency:", adVarChar, adParamInput, 3, vobjFBIRegistration.DefaultCurrency))
            ' Integer keys are passed as they are; CopyRstToCollForFBIRegistration reads NULL as
            ' -1, so a -1 loaded earlier is sent back as -1, not as NULL.
            .Parameters.Append(.CreateParameter("lngFKLUSender:", adInteger, adParamInput, , vobjFBIRegistration.FKLUSender))
            .Parameters.Append(.CreateParameter("lngFKFBIRegistrationPreviousYear:", adInteger, adParamInput, , vobjFBIRegistration.FKFBIRegistrationPreviousYear))

        End With

        ' Return leaves before the label, so the handler runs only when a statement above raised.
        Return True

ErrHandler:
        With Err
            ' Source is relabelled only when it exactly equals the assembly name, so an error
            ' already tagged by ADO or a deeper routine keeps its Source; number and description
            ' pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendFBIRegistrationQueryParams"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds a fresh clsFBIRegistrations from every row of rst and hands it back through rcol.
    ''' Returns True when at least one row was read and False for an empty recordset, in which case
    ''' rcol still receives an empty collection rather than Nothing.
    ''' </summary>
    Private Function CopyRstToCollForFBIRegistration(ByRef rst As ADODB.Recordset, ByRef rcol As clsFBIRegistrations) As Boolean

        On Error GoTo ErrHandler

        Dim lcolFBIRegistrations As New clsFBIRegistrations
        Dim lblnRecordExist As Boolean
        Dim lobjFBIRegistration As New clsFBIRegistration

        With rst
            ' An empty recordset has BOF set, so the loop is skipped. Otherwise MoveFirst rewinds
            ' a cursor that may already have moved, so rows before the current position are still
            ' copied.
            If Not .BOF Then
                Call .MoveFirst()

                Do While Not .EOF
                    ' Each row's object comes from the collection's Add, and the fields below are
                    ' written onto that returned object.
                    lobjFBIRegistration = lcolFBIRegistrations.Add("")

                    ' NULL columns get fixed defaults: keys become -1 and text becomes an empty
                    ' string. For example, a row whose lngFKFBIRegistrationPreviousYear is NULL
                    ' yields FKFBIRegistrationPreviousYear = -1.
                    If IsDBNull(.Fields("lngPKFBIRegistration").Value) Then lobjFBIRegistration.PKFBIRegistration = -1 Else lobjFBIRegistration.PKFBIRegistration = .Fields("lngPKFBIRegistration").Value
                    If IsDBNull(.Fields("lngFKContact").Value) Then lobjFBIRegistration.FKContact = -1 Else lobjFBIRegistration.FKContact = .Fields("lngFKContact").Value
                    If IsDBNull(.Fields("strSenderId").Value) Then lobjFBIRegistration.SenderId = "" Else lobjFBIRegistration.SenderId = .Fields("strSenderId").Value
                    If IsDBNull(.Fields("strAuthenicationValue").Value) Then lobjFBIRegistration.AuthenicationValue = "" Else lobjFBIRegistration.AuthenicationValue = .Fields("strAuthenicationValue").Value
                    If IsDBNull(.Fields("strEmailAddress").Value) Then lobjFBIRegistration.EmailAddress = "" Else lobjFBIRegistration.EmailAddress = .Fields("strEmailAddress").Value
                    If IsDBNull(.Fields("strAgentID").Value) Then lobjFBIRegistration.AgentID = "" Else lobjFBIRegistration.AgentID = .Fields("strAgentID").Value
                    If IsDBNull(.Fields("strCompany").Value) Then lobjFBIRegistration.Company = "" Else lobjFBIRegistration.Company = .Fields("strCompany").Value
                    If IsDBNull(.Fields("strAgentAddressLine1").Value) Then lobjFBIRegistration.AgentAddressLine1 = "" Else lobjFBIRegistration.AgentAddressLine1 = .Fields("strAgentAddressLine1").Value
                    If IsDBNull(.Fields("strAgentAddressLine2").Value) Then lobjFBIRegistration.AgentAddressLine2 = "" Else lobjFBIRegistration.AgentAddressLine2 = .Fields("strAgentAddressLine2").Value
                    If IsDBNull(.Fields("strAgentAddressLine3").Value) Then lobjFBIRegistration.AgentAddressLine3 = "" Else lobjFBIRegistration.AgentAddressLine3 = .Fields("strAgentAddressLine3").Value
                    If IsDBNull(.Fields("strAgentAddressLine4").Value) Then lobjFBIRegistration.AgentAddressLine4 = "" Else lobjFBIRegistration.AgentAddressLine4 = .Fields("strAgentAddressLine4").Value
                    If IsDBNull(.Fields("strAgentPostCode").Value) Then lobjFBIRegistration.AgentPostCode = "" Else lobjFBIRegistration.AgentPostCode = .Fields("strAgentPostCode").Value
                    If IsDBNull(.Fields("strAgentCountry").Value) Then lobjFBIRegistration.AgentCountry = "" Else lobjFBIRegistration.AgentCountry = .Fields("strAgentCountry").Value
                    If IsDBNull(.Fields("strDefaultCurrency").Value) Then lobjFBIRegistration.DefaultCurrency = "" Else lobjFBIRegistration.DefaultCurrency = .Fields("strDefaultCurrency").Value
                    If IsDBNull(.Fields("lngFKLUSender").Value) Then lobjFBIRegistration.FKLUSender = -1 Else lobjFBIRegistration.FKLUSender = .Fields("lngFKLUSender").Value
                    If IsDBNull(.Fields("lngFKFBIRegistrationPreviousYear").Value) Then lobjFBIRegistration.FKFBIRegistrationPreviousYear = -1 Else lobjFBIRegistration.FKFBIRegistrationPreviousYear = .Fields("lngFKFBIRegistrationPreviousYear").Value

                    ' MoveNext must stay the last step of the loop body; without it EOF never
                    ' turns true and the same row repeats.
                    Call .MoveNext()
                Loop ' record
                lobjFBIRegistration = Nothing
                lblnRecordExist = True

            Else
                lblnRecordExist = False
            End If

        End With 'rst

        ' rcol takes the reference before the locals are cleared, so setting them to Nothing
        ' leaves the caller's collection intact.
        rcol = lcolFBIRegistrations
        lobjFBIRegistration = Nothing
        lcolFBIRegistrations = Nothing

        CopyRstToCollForFBIRegistration = lblnRecordExist

        Exit Function
ErrHandler:
        With Err
            ' A column name missing from the recordset raises adErrItemNotFound. Resume Next
            ' continues after the failing statement, so that field keeps the value the new object
            ' started with and the copy goes on.
            If .Number = ADODB.ErrorValueEnum.adErrItemNotFound Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                ' Reached when Source matches the application title, compared case-insensitively,
                ' whereas the Append functions compare with the assembly name exactly.
                .Source = "clsQTACBL.CopyRstToCollForFBIRegistration"
            End If
            ' Any other error, including one from MoveFirst or MoveNext, goes back to the caller
            ' with its number and description.
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Follows the registration pattern: company key, code (20), the Modifiable flag as adBoolean,
    ''' description (40) and previous-year key. Nothing strings are swapped for empty strings first.
    ''' </summary>
    Private Function AppendGeneralLedgerQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjGeneralLedger As clsGeneralLedger) As Boolean
        On Error GoTo ErrHandler

        With rcmdTorteTec

            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vobjGeneralLedger.FKCompany))
            If vobjGeneralLedger.GLCode Is Nothing Then vobjGeneralLedger.GLCode = ""
            .Parameters.Append(.CreateParameter("strGLCode:", adVarChar, adParamInput, 20, vobjGeneralLedger.GLCode))
            .Parameters.Append(.CreateParameter("blnModifiable:", adBoolean, adParamInput, , vobjGeneralLedger.Modifiable))
            If vobjGeneralLedger.GLDescription Is Nothing Then vobjGeneralLedger.GLDescription = ""
            .Parameters.Append(.CreateParameter("strGLDescription:", adVarChar, adParamInput, 40, vobjGeneralLedger.GLDescription))
            .Parameters.Append(.CreateParameter("lngFKGeneralLedgerPreviousYear:", adInteger, adParamInput, , vobjGeneralLedger.FKGeneralLedgerPreviousYear))

        End With

        Return True

ErrHandler:
        With Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendGeneralLedgerQueryParams"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Follows the registration copy, producing a clsGeneralLedgers with one clsGeneralLedger per
    ''' row. Returns True when rows were read, and False with an empty collection otherwise.
    ''' </summary>
    Private Function CopyRstToCollForGeneralLedger(ByRef rst As ADODB.Recordset, ByRef rcol As clsGeneralLedgers) As Boolean

        On Error GoTo ErrHandler

        Dim lcolGeneralLedgers As New clsGeneralLedgers
        Dim lblnRecordExist As Boolean
        Dim lobjGeneralLedger As New clsGeneralLedger

        With rst
            If Not .BOF Then
                Call .MoveFirst()

                Do While Not .EOF
                    lobjGeneralLedger = lcolGeneralLedgers.Add("")

                    If IsDBNull(.Fields("lngPKGeneralLedger").Value) Then lobjGeneralLedger.PKGeneralLedger = -1 Else lobjGeneralLedger.PKGeneralLedger = .Fields("lngPKGeneralLedger").Value
                    If IsDBNull(.Fields("lngFKCompany").Value) Then lobjGeneralLedger.FKCompany = -1 Else lobjGeneralLedger.FKCompany = .Fields("lngFKCompany").Value
                    If IsDBNull(.Fields("strGLCode").Value) Then lobjGeneralLedger.GLCode = "" Else lobjGeneralLedger.GLCode = .Fields("strGLCode").Value
                    ' The flag has no -1 default: a NULL blnModifiable loads as False, so that
                    ' ledger reads as not modifiable.
                    If IsDBNull(.Fields("blnModifiable").Value) Then lobjGeneralLedger.Modifiable = False Else lobjGeneralLedger.Modifiable = .Fields("blnModifiable").Value
                    If IsDBNull(.Fields("strGLDescription").Value) Then lobjGeneralLedger.GLDescription = "" Else lobjGeneralLedger.GLDescription = .Fields("strGLDescription").Value
                    If IsDBNull(.Fields("lngFKGeneralLedgerPreviousYear").Value) Then lobjGeneralLedger.FKGeneralLedgerPreviousYear = -1 Else lobjGeneralLedger.FKGeneralLedgerPreviousYear = .Fields("lngFKGeneralLedgerPreviousYear").Value

                    ' Advancing here is what lets the loop reach EOF and end.
                    Call .MoveNext()
                Loop ' record
                lobjGeneralLedger = Nothing
                lblnRecordExist = True

            Else
                lblnRecordExist = False
            End If

        End With 'rst

        rcol = lcolGeneralLedgers
        lobjGeneralLedger = Nothing
        lcolGeneralLedgers = Nothing

        CopyRstToCollForGeneralLedger = lblnRecordExist

        Exit Function
ErrHandler:
        With Err
            ' A missing ledger column is skipped the same way, leaving that property at the new
            ' object's starting value.
            If .Number = ADODB.ErrorValueEnum.adErrItemNotFound Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForGeneralLedger"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

End Class
