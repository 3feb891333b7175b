' Turns ADO recordsets into typed collections for IR remittance report rows, report messages and
' report message links, and fills ADO command parameters from a report message or report message
' link object. Each copy routine rewinds the recordset, adds one item per row and replaces nulls
' with -1 for key and number columns, an empty string for text and 0 for amounts. The routine then
' hands the collection back through the ByRef argument, even when there were no rows. Each append
' routine adds parameters in a fixed order and writes an empty string back onto the passed object
' in place of Nothing. Error 3265 in the copy routines is skipped with Resume Next, and any other
' error is raised again to the caller with its Source set to the routine name when it still shows
' the application.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports GalneRen
Imports GALNETECDA

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when the recordset held at least one row and False when it was empty; in both
    ''' cases rcol is replaced by a newly built collection, so a caller never gets back the
    ''' collection it passed in.
    ''' </summary>
    Private Function CopyRstToCollForReportIRRemittance(ByRef rst As ADODB.Recordset, ByRef rcol As clsReportIRRemittances) As Boolean
        On Error GoTo lERROR

        ' The loop replaces the object built here with the one returned by Add for every row, so
        ' each row fills its own item.
        Dim cIRRemittances As New clsReportIRRemittances
        Dim objIRRemittance As New clsReportIRRemittance

        With rst
            ' An empty recordset reports BOF, so it skips the loop and returns False, while rcol
            ' still receives an empty collection at the end.
            If Not .BOF Then
                ' Rewinds to the first row so rows the caller has already moved past are still
                ' copied.
                .MoveFirst()
                Do While Not .EOF
                    objIRRemittance = cIRRemittances.Add("")
                    ' Key and lookup columns use -1 for null, so callers can tell a missing
                    ' reference apart from a real one.
                    If IsDBNull(.Fields("lngPKReportIRRemittance").Value) Then
                        objIRRemittance.PKReportIRRemittance = -1
                    Else
                        objIRRemittance.PKReportIRRemittance = .Fields("lngPKReportIRRemittance").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUPayFrequency").Value) Then
                        objIRRemittance.FKLUPayFrequency = -1
                    Else
                        objIRRemittance.FKLUPayFrequency = .Fields("lngFKLUPayFrequency").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objIRRemittance.FKCompany = -1
                    Else
                        objIRRemittance.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngFKLUTaxYear").Value) Then
                        objIRRemittance.FKLUTaxYear = -1
                    Else
                        objIRRemittance.FKLUTaxYear = .Fields("lngFKLUTaxYear").Value
                    End If
                    If IsDBNull(.Fields("lngSection").Value) Then
                        objIRRemittance.Section = -1
                    Else
                        objIRRemittance.Section = .Fields("lngSection").Value
                    End If
                    If IsDBNull(.Fields("lngPayPeriod").Value) Then
                        objIRRemittance.PayPeriod = -1
                    Else
                        objIRRemittance.PayPeriod = .Fields("lngPayPeriod").Value
                    End If
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objIRRemittance.SortOrder = -1
                    Else
                        objIRRemittance.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    ' A null description becomes an empty string, so callers can use the text
                    ' without a null check.
                    If IsDBNull(.Fields("strPayPeriodDesc").Value) Then
                        objIRRemittance.PayPeriodDesc = ""
                    Else
                        objIRRemittance.PayPeriodDesc = .Fields("strPayPeriodDesc").Value
                    End If
                    ' Amount columns use 0 for null, so a missing figure adds nothing to any total
                    ' built from these items.
                    If IsDBNull(.Fields("dblIncomeTax").Value) Then
                        objIRRemittance.IncomeTax = 0
                    Else
                        objIRRemittance.IncomeTax = .Fields("dblIncomeTax").Value
                    End If
                    If IsDBNull(.Fields("dblSLoan").Value) Then
                        objIRRemittance.SLoan = 0
                    Else
                        objIRRemittance.SLoan = .Fields("dblSLoan").Value
                    End If
                    If IsDBNull(.Fields("dblTaxCredits").Value) Then
                        objIRRemittance.TaxCredits = 0
                    Else
                        objIRRemittance.TaxCredits = .Fields("dblTaxCredits").Value
                    End If
                    If IsDBNull(.Fields("dblNetNic").Value) Then
                        objIRRemittance.NetNic = 0
                    Else
                        objIRRemittance.NetNic = .Fields("dblNetNic").Value
                    End If
                    If IsDBNull(.Fields("dblSicknessPaymentRec").Value) Then
                        objIRRemittance.SicknessPaymentRec = 0
                    Else
                        objIRRemittance.SicknessPaymentRec = .Fields("dblSicknessPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblMaternityPaymentRec").Value) Then
                        objIRRemittance.MaternityPaymentRec = 0
                    Else
                        objIRRemittance.MaternityPaymentRec = .Fields("dblMaternityPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblMaternityPaymentNIComp").Value) Then
                        objIRRemittance.MaternityPaymentNIComp = 0
                    Else
                        objIRRemittance.MaternityPaymentNIComp = .Fields("dblMaternityPaymentNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblPaternityPaymentRec").Value) Then
                        objIRRemittance.PaternityPaymentRec = 0
                    Else
                        objIRRemittance.PaternityPaymentRec = .Fields("dblPaternityPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblPaternityPaymentNIComp").Value) Then
                        objIRRemittance.PaternityPaymentNIComp = 0
                    Else
                        objIRRemittance.PaternityPaymentNIComp = .Fields("dblPaternityPaymentNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblAdoptionPaymentRec").Value) Then
                        objIRRemittance.AdoptionPaymentRec = 0
                    Else
                        objIRRemittance.AdoptionPaymentRec = .Fields("dblAdoptionPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblAdoptionPaymentNIComp").Value) Then
                        objIRRemittance.AdoptionPaymentNIComp = 0
                    Else
                        objIRRemittance.AdoptionPaymentNIComp = .Fields("dblAdoptionPaymentNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblSubContractorTax").Value) Then
                        objIRRemittance.SubContractorTax = 0
                    Else
                        objIRRemittance.SubContractorTax = .Fields("dblSubContractorTax").Value
                    End If
                    ' FKUser is a key among the amount columns, so its null value is -1 rather
                    ' than 0.
                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objIRRemittance.FKUser = -1
                    Else
                        objIRRemittance.FKUser = .Fields("lngFKUser").Value
                    End If
                    If IsDBNull(.Fields("dblSSPRec2").Value) Then
                        objIRRemittance.SSPRec2 = 0
                    Else
                        objIRRemittance.SSPRec2 = .Fields("dblSSPRec2").Value
                    End If
                    If IsDBNull(.Fields("dblNI2").Value) Then
                        objIRRemittance.NI2 = 0
                    Else
                        objIRRemittance.NI2 = .Fields("dblNI2").Value
                    End If
                    If IsDBNull(.Fields("dblSSPPaid2").Value) Then
                        objIRRemittance.SSPPaid2 = 0
                    Else
                        objIRRemittance.SSPPaid2 = .Fields("dblSSPPaid2").Value
                    End If
                    If IsDBNull(.Fields("dblOrdPatPaymentRec").Value) Then
                        objIRRemittance.OrdPatPaymentRec = 0
                    Else
                        objIRRemittance.OrdPatPaymentRec = .Fields("dblOrdPatPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblAddPatPaymentRec").Value) Then
                        objIRRemittance.AddPatPaymentRec = 0
                    Else
                        objIRRemittance.AddPatPaymentRec = .Fields("dblAddPatPaymentRec").Value
                    End If
                    If IsDBNull(.Fields("dblOrdPatPaymentNIComp").Value) Then
                        objIRRemittance.OrdPatPaymentNIComp = 0
                    Else
                        objIRRemittance.OrdPatPaymentNIComp = .Fields("dblOrdPatPaymentNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblAddPatPaymentNIComp").Value) Then
                        objIRRemittance.AddPatPaymentNIComp = 0
                    Else
                        objIRRemittance.AddPatPaymentNIComp = .Fields("dblAddPatPaymentNIComp").Value
                    End If
                    If IsDBNull(.Fields("dblSharedPLRec").Value) Then
                        objIRRemittance.SharedPLRec = 0
                    Else
                        objIRRemittance.SharedPLRec = .Fields("dblSharedPLRec").Value
                    End If
                    If IsDBNull(.Fields("dblSharedPLNIComp").Value) Then
                        objIRRemittance.SharedPLNIComp = 0
                    Else
                        objIRRemittance.SharedPLNIComp = .Fields("dblSharedPLNIComp").Value
                    End If
                    ' Without this step EOF would never turn true and the loop would add items
                    ' forever.
                    .MoveNext()
                Loop
                objIRRemittance = Nothing
                ' True is set only after the whole recordset has been walked, so it means every
                ' row was turned into an item.
                CopyRstToCollForReportIRRemittance = True
            Else
                CopyRstToCollForReportIRRemittance = False
            End If
        End With

        ' rcol now holds the collection, so clearing the local reference below does not empty what
        ' the caller receives.
        rcol = cIRRemittances
        objIRRemittance = Nothing
        cIRRemittances = Nothing

        Exit Function

lERROR:
        With Err
            ' Error 3265 comes from asking for a field name the recordset lacks; execution resumes
            ' at the next statement, so one missing column does not stop the other fields or rows
            ' from being copied.
            If Err.Number = 3265 Then 'item cannot be found in the collection corresponding to the requested name or ordinal
                Resume Next
            End If
            ' The comparison ignores case, and only an error still marked with the application
            ' title gets this routine's name, so a Source set deeper in the call chain is kept.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForReportIRRemittance"
            End If
            ' Sends the error on to the caller, so a failed copy never returns False; False always
            ' means an empty recordset.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Appends four input parameters in a fixed order: message type, name, text with placeholders
    ''' and previous-year link. Any change must keep this order in step with the command these
    ''' parameters are used with. It returns True or raises an error; it never returns False.
    ''' </summary>
    Private Function AppendReportMessageQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjReportMessage As clsReportMessage) As Boolean
        On Error GoTo lERROR

        With rcmdTorteTec
            ' Size is 0 because adInteger is a fixed-length type and does not use a size.
            .Parameters.Append(.CreateParameter("lngMessageTypeEnum:", adInteger, adParamInput, 0, vobjReportMessage.MessageTypeEnum))
            ' A Nothing name is replaced on the passed object itself, so the caller's object also
            ' ends up holding an empty string.
            If vobjReportMessage.MessageName Is Nothing Then
                vobjReportMessage.MessageName = ""
            End If
            ' The name is sent as a variable-length string capped at 50 characters.
            .Parameters.Append(.CreateParameter("strMessageName:", adVarChar, adParamInput, 50, vobjReportMessage.MessageName))
            If vobjReportMessage.MessageWithPlaceHolders Is Nothing Then
                vobjReportMessage.MessageWithPlaceHolders = ""
            End If
            ' The message text with placeholders gets a much larger 5000-character limit than the
            ' name.
            .Parameters.Append(.CreateParameter("strMessageWithPlaceHolders:", adVarChar, adParamInput, 5000, vobjReportMessage.MessageWithPlaceHolders))
            ' The value is passed as it stands, so a -1 set by CopyRstToCollForReportMessage for a
            ' null column is sent back as -1, not as null.
            .Parameters.Append(.CreateParameter("lngFKReportMessagePreviousYear:", adInteger, adParamInput, 0, vobjReportMessage.FKReportMessagePreviousYear))
        End With

        AppendReportMessageQueryParams = True

        Exit Function

lERROR:
        With Err
            ' Unlike the copy routines, this check compares Source with the assembly name and does
            ' it case-sensitively, so only an exact match is renamed.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendReportMessageQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Works the same way as CopyRstToCollForReportIRRemittance, but for report message rows: True
    ''' for at least one row, False for an empty recordset, and rcol replaced by a newly built
    ''' collection in both cases.
    ''' </summary>
    Private Function CopyRstToCollForReportMessage(ByRef rst As ADODB.Recordset, ByRef rcol As clsReportMessages) As Boolean
        On Error GoTo lERROR

        Dim cReportMessages As New clsReportMessages
        Dim objReportMessage As New clsReportMessage

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets a new item from the collection's Add, which replaces the
                    ' object built when the variable was declared.
                    objReportMessage = cReportMessages.Add("")
                    If IsDBNull(.Fields("lngPKReportMessage").Value) Then
                        objReportMessage.PKReportMessage = -1
                    Else
                        objReportMessage.PKReportMessage = .Fields("lngPKReportMessage").Value
                    End If
                    ' A null message type becomes -1, the same value used for null keys.
                    If IsDBNull(.Fields("lngMessageTypeEnum").Value) Then
                        objReportMessage.MessageTypeEnum = -1
                    Else
                        objReportMessage.MessageTypeEnum = .Fields("lngMessageTypeEnum").Value
                    End If
                    ' Null name and text both become empty strings, which matches the Nothing
                    ' handling in AppendReportMessageQueryParams.
                    If IsDBNull(.Fields("strMessageName").Value) Then
                        objReportMessage.MessageName = ""
                    Else
                        objReportMessage.MessageName = .Fields("strMessageName").Value
                    End If
                    If IsDBNull(.Fields("strMessageWithPlaceHolders").Value) Then
                        objReportMessage.MessageWithPlaceHolders = ""
                    Else
                        objReportMessage.MessageWithPlaceHolders = .Fields("strMessageWithPlaceHolders").Value
                    End If
                    ' A null previous-year link becomes -1, and AppendReportMessageQueryParams
                    ' later passes that -1 unchanged.
                    If IsDBNull(.Fields("lngFKReportMessagePreviousYear").Value) Then
                        objReportMessage.FKReportMessagePreviousYear = -1
                    Else
                        objReportMessage.FKReportMessagePreviousYear = .Fields("lngFKReportMessagePreviousYear").Value
                    End If
                    ' Moving on each pass is what lets the loop end at EOF.
                    .MoveNext()
                Loop
                objReportMessage = Nothing
                CopyRstToCollForReportMessage = True
            Else
                CopyRstToCollForReportMessage = False
            End If
        End With

        ' Assigned after the With block, so an empty recordset still returns an empty collection
        ' rather than leaving rcol as it was.
        rcol = cReportMessages
        objReportMessage = Nothing
        cReportMessages = Nothing

        Exit Function

lERROR:
        With Err
            ' A missing column is skipped and copying goes on from the next statement instead of
            ' stopping.
            If Err.Number = 3265 Then 'item cannot be found in the collection corresponding to the requested name or ordinal
                Resume Next
            End If
            ' Only an error still marked with the application title, compared without case, gets
            ' this routine's name.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForReportMessage"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Appends five input parameters in a fixed order: company, employee, user, message text and
    ''' previous-year link. Any change must keep this order in step with the command these
    ''' parameters are used with. It returns True or raises an error, never False.
    ''' </summary>
    Private Function AppendReportMessageLinkQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjReportMessageLink As clsReportMessageLink) As Boolean
        On Error GoTo lERROR

        With rcmdTorteTec
            ' The three key values are sent as they stand, so a -1 from
            ' CopyRstToCollForReportMessageLink reaches the command as -1.
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, 0, vobjReportMessageLink.FKCompany))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, 0, vobjReportMessageLink.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKUser:", adInteger, adParamInput, 0, vobjReportMessageLink.FKUser))
            ' A Nothing message is replaced with an empty string on the passed object, which the
            ' caller also sees.
            If vobjReportMessageLink.Message Is Nothing Then
                vobjReportMessageLink.Message = ""
            End If
            ' The message is capped at 5000 characters, the same limit as the placeholder text in
            ' AppendReportMessageQueryParams.
            .Parameters.Append(.CreateParameter("strMessage:", adVarChar, adParamInput, 5000, vobjReportMessageLink.Message))
            .Parameters.Append(.CreateParameter("lngFKReportMessageLinkPreviousYear:", adInteger, adParamInput, 0, vobjReportMessageLink.FKReportMessageLinkPreviousYear))
        End With

        AppendReportMessageLinkQueryParams = True

        Exit Function

lERROR:
        With Err
            ' Compared case-sensitively with the assembly name, as in
            ' AppendReportMessageQueryParams.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendReportMessageLinkQueryParams"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Copies report message link rows into a new collection the same way as the other copy
    ''' routines: True when rows were copied, False for an empty recordset, and rcol always
    ''' replaced.
    ''' </summary>
    Private Function CopyRstToCollForReportMessageLink(ByRef rst As ADODB.Recordset, ByRef rcol As clsReportMessageLinks) As Boolean
        On Error GoTo lERROR

        Dim cReportMessageLinks As New clsReportMessageLinks
        Dim objReportMessageLink As New clsReportMessageLink

        With rst
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' One new item per row comes from the collection's Add and is filled field by
                    ' field below.
                    objReportMessageLink = cReportMessageLinks.Add("")
                    ' Key columns, including the previous-year link, become -1 when null, so these
                    ' items round-trip through AppendReportMessageLinkQueryParams with -1 kept.
                    If IsDBNull(.Fields("lngPKReportMessageLink").Value) Then
                        objReportMessageLink.PKReportMessageLink = -1
                    Else
                        objReportMessageLink.PKReportMessageLink = .Fields("lngPKReportMessageLink").Value
                    End If
                    If IsDBNull(.Fields("lngFKCompany").Value) Then
                        objReportMessageLink.FKCompany = -1
                    Else
                        objReportMessageLink.FKCompany = .Fields("lngFKCompany").Value
                    End If
                    If IsDBNull(.Fields("lngFKEmployee").Value) Then
                        objReportMessageLink.FKEmployee = -1
                    Else
                        objReportMessageLink.FKEmployee = .Fields("lngFKEmployee").Value
                    End If
                    If IsDBNull(.Fields("lngFKUser").Value) Then
                        objReportMessageLink.FKUser = -1
                    Else
                        objReportMessageLink.FKUser = .Fields("lngFKUser").Value
                    End If
                    ' A null message becomes an empty string, which
                    ' AppendReportMessageLinkQueryParams then sends as it is.
                    If IsDBNull(.Fields("strMessage").Value) Then
                        objReportMessageLink.Message = ""
                    Else
                        objReportMessageLink.Message = .Fields("strMessage").Value
                    End If
                    If IsDBNull(.Fields("lngFKReportMessageLinkPreviousYear").Value) Then
                        objReportMessageLink.FKReportMessageLinkPreviousYear = -1
                    Else
                        objReportMessageLink.FKReportMessageLinkPreviousYear = .Fields("lngFKReportMessageLinkPreviousYear").Value
                    End If
                    ' Without MoveNext the loop would keep adding items for the same row.
                    .MoveNext()
                Loop
                objReportMessageLink = Nothing
                CopyRstToCollForReportMessageLink = True
            Else
                CopyRstToCollForReportMessageLink = False
            End If
        End With

        ' The caller gets the collection even when it is empty, because this assignment runs for
        ' both results of the BOF test.
        rcol = cReportMessageLinks
        objReportMessageLink = Nothing
        cReportMessageLinks = Nothing

        Exit Function

lERROR:
        With Err
            ' A missing column is skipped so the remaining fields and rows are still copied.
            If Err.Number = 3265 Then 'item cannot be found in the collection corresponding to the requested name or ordinal
                Resume Next
            End If
            ' An error whose Source is still the application title, compared without case, is
            ' given this routine's name before it is raised.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForReportMessageLink"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
