' Maps registration and report records between business objects and ADO: two routines push an
' object's properties onto a Command as input parameters, and two read every row of a Recordset
' into a newly built collection. On the write side, Nothing strings are turned into empty strings
' before being sent. On the read side, database NULLs become fixed defaults (empty string, -1,
' False, or 1 January 1800), so a value read from a NULL column is written back as that default
' rather than NULL. The readers hand the caller a fresh collection through the ByRef argument and
' report whether any rows existed. Option Strict Off lets the untyped field values be assigned
' straight to typed properties.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports GALNETECDA.clsQTACDA
Imports GalneRen
Partial Public Class clsQTACBL
	
    ''' <summary>
    ''' Appends one input parameter per clsRegistration property, 8 in all, to rcmdTorteTec. The order
    ''' must match the query. Returns True on success, and any error is raised to the caller.
    ''' </summary>
    Private Function AppendRegistrationQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjRegistration As clsRegistration) As Boolean
        'DESCRIPTION:   Append Registration object params
        'ARGUMENTS:     Registration query command
        'RETURNS:       True - worked ok
        '               Errors are raised to the caller
        'MODIFICATION HISTORY:
        '   Date        Description
        '   25/08/2006  Created

        On Error GoTo ErrLabel

        ' Parameters are added after any the command already holds, so the command should arrive
        ' with an empty Parameters collection; calling this twice on one command leaves two sets.
        ' PKRegistration is not sent here, although the reader below fills it from
        ' lngPKRegistration.
        With rcmdTorteTec

            ' Each string property is replaced with an empty string when it is Nothing, so the
            ' value passed to CreateParameter is never Nothing; the object's own property is
            ' changed as a side effect.
            If VB.IsNothing(vobjRegistration.RegistrationName) Then vobjRegistration.RegistrationName = ""
            ' Name and company are declared as varchar of size 40, so the declared size, not the
            ' value, sets the limit the provider works with.
            .Parameters.Append(.CreateParameter("strRegistrationName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 40, vobjRegistration.RegistrationName))

            If VB.IsNothing(vobjRegistration.RegistrationCompany) Then vobjRegistration.RegistrationCompany = ""
            .Parameters.Append(.CreateParameter("strRegistrationCompany:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 40, vobjRegistration.RegistrationCompany))

            If VB.IsNothing(vobjRegistration.RegistrationPINGroup1) Then vobjRegistration.RegistrationPINGroup1 = ""
            ' Each of the four PIN groups is a separate varchar of size 4; a full PIN is therefore
            ' sent as four values, for example four 4-character groups in four parameters.
            .Parameters.Append(.CreateParameter("strRegistrationPINGroup1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjRegistration.RegistrationPINGroup1))

            If VB.IsNothing(vobjRegistration.RegistrationPINGroup2) Then vobjRegistration.RegistrationPINGroup2 = ""
            .Parameters.Append(.CreateParameter("strRegistrationPINGroup2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjRegistration.RegistrationPINGroup2))

            If VB.IsNothing(vobjRegistration.RegistrationPINGroup3) Then vobjRegistration.RegistrationPINGroup3 = ""
            .Parameters.Append(.CreateParameter("strRegistrationPINGroup3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjRegistration.RegistrationPINGroup3))

            If VB.IsNothing(vobjRegistration.RegistrationPINGroup4) Then vobjRegistration.RegistrationPINGroup4 = ""
            .Parameters.Append(.CreateParameter("strRegistrationPINGroup4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjRegistration.RegistrationPINGroup4))

            ' Fixed-length ADO types such as adDate, adInteger and adBoolean take a size of 0
            ' here, because ADO ignores the size for them. A registration that was read with a
            ' NULL expiry carries 1 January 1800 and is sent as that date.
            .Parameters.Append(.CreateParameter("dtmLicenseExpiryDate:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjRegistration.LicenseExpiryDate))

            ' A previous-year link read as NULL holds -1 and is sent as -1, not NULL.
            .Parameters.Append(.CreateParameter("lngFKRegistrationPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjRegistration.FKRegistrationPreviousYear))

        End With

        'Return success
        AppendRegistrationQueryParams = True
        ' Exit Function keeps the success path from falling into the handler below.
        Exit Function

' Any failure in the appends lands here and is passed on to the caller with its original number
' and description.
ErrLabel:
        With VB.Err
            ' The source is renamed only when it exactly equals the assembly name
            ' (case-sensitive), so errors that arrive with a more specific source keep it.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendRegistrationQueryParams"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With
        'UPGRADE_NOTE: Exit Function was added automatically. Click for details: ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Exit Function

    End Function

    ''' <summary>
    ''' Reads every row of rst into a new clsRegistrations and hands that collection back through
    ''' rcol. Each column that is NULL gets a fixed default. The return value is True when at least
    ''' one row was read and False for an empty recordset, in which case rcol still receives a new,
    ''' empty collection.
    ''' </summary>
    Private Function CopyRstToCollForRegistration(ByRef rst As ADODB.Recordset, ByRef rcol As clsRegistrations) As Boolean
        'DESCRIPTION:   Copy the recordset provided to the coll
        'ARGUMENTS:     rst - the recordset 
        '               rcol - to copy it to
        'RETURNS:       True - records were copied
        '               False - the recordset was empty
        'MODIFICATION HISTORY:
        '   Date        Description
        '   26/08/2006  Created

        Dim objRegistration As clsRegistration
        ' Rows are collected in a local collection and handed to rcol only at the end, so an error
        ' raised part way through leaves the caller's rcol as it was.
        Dim rcolNew As clsRegistrations
        Dim blnSuccess As Boolean

        ' The handler below skips missing-column errors and re-raises everything else.
        On Error GoTo ErrLabel

        rcolNew = New clsRegistrations
        objRegistration = New clsRegistration

        ' An empty recordset has BOF and EOF both True, so it goes straight to the False branch. A
        ' newly opened recordset with rows has BOF False.
        With rst
            If Not (.BOF) Then
                ' MoveFirst rewinds the cursor, so every row is copied even if the caller had
                ' already moved through the recordset.
                .MoveFirst()

                Do While Not .EOF

                    ' Add is called with an empty key for every row, and the fields are written
                    ' onto the object it returns.
                    objRegistration = rcolNew.Add("")

                    'Copy details to the object from the recordset fields
                    If VB.IsDBNull(.Fields("lngPKRegistration").Value) Then
                        ' A NULL key is stored as -1. Every Long column in this loop uses -1 for
                        ' NULL, and every string column uses "".
                        objRegistration.PKRegistration = -1
                    Else
                        objRegistration.PKRegistration = .Fields("lngPKRegistration").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationName").Value) Then
                        objRegistration.RegistrationName = ""
                    Else
                        objRegistration.RegistrationName = .Fields("strRegistrationName").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationCompany").Value) Then
                        objRegistration.RegistrationCompany = ""
                    Else
                        objRegistration.RegistrationCompany = .Fields("strRegistrationCompany").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationPINGroup1").Value) Then
                        objRegistration.RegistrationPINGroup1 = ""
                    Else
                        objRegistration.RegistrationPINGroup1 = .Fields("strRegistrationPINGroup1").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationPINGroup2").Value) Then
                        objRegistration.RegistrationPINGroup2 = ""
                    Else
                        objRegistration.RegistrationPINGroup2 = .Fields("strRegistrationPINGroup2").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationPINGroup3").Value) Then
                        objRegistration.RegistrationPINGroup3 = ""
                    Else
                        objRegistration.RegistrationPINGroup3 = .Fields("strRegistrationPINGroup3").Value
                    End If

                    If VB.IsDBNull(.Fields("strRegistrationPINGroup4").Value) Then
                        objRegistration.RegistrationPINGroup4 = ""
                    Else
                        objRegistration.RegistrationPINGroup4 = .Fields("strRegistrationPINGroup4").Value
                    End If

                    If VB.IsDBNull(.Fields("dtmLicenseExpiryDate").Value) Then
                        ' A NULL expiry date becomes 1 January 1800, because a Date property
                        ' cannot hold Nothing-as-NULL; AppendRegistrationQueryParams will later
                        ' send this date as it stands.
                        objRegistration.LicenseExpiryDate = #1/1/1800#
                    Else
                        objRegistration.LicenseExpiryDate = .Fields("dtmLicenseExpiryDate").Value
                    End If

                    If VB.IsDBNull(.Fields("lngFKRegistrationPreviousYear").Value) Then
                        ' For example, a first-year registration whose
                        ' lngFKRegistrationPreviousYear is NULL reads back as -1.
                        objRegistration.FKRegistrationPreviousYear = -1
                    Else
                        objRegistration.FKRegistrationPreviousYear = .Fields("lngFKRegistrationPreviousYear").Value
                    End If

                    'UPGRADE_WARNING: Couldn't resolve default property of object rst.MoveNext(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    .MoveNext()

                Loop

                'UPGRADE_NOTE: Object objRegistration may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                objRegistration = Nothing

                ' True is set only after the loop has run to EOF, and the loop runs only when the
                ' recordset has at least one row.
                blnSuccess = True

            Else
                ' With no rows, the function returns False, but rcol is still overwritten with the
                ' new, empty collection below.
                blnSuccess = False
            End If
        End With

        'Stuff the new collection in the hat, pulls a rabbit out
        rcol = rcolNew

        'Clear objects
        'UPGRADE_NOTE: Object objRegistration may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objRegistration = Nothing
        'UPGRADE_NOTE: Object rcolNew may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        rcolNew = Nothing

        ' Setting rcolNew to Nothing above only drops the local reference; rcol still refers to
        ' the filled collection.
        CopyRstToCollForRegistration = blnSuccess

        Exit Function

ErrLabel:
        ' Error 3265 is the ADO error for a field name not found in the recordset. Resume Next
        ' carries on after the failing statement, so a recordset that lacks a column still gets
        ' copied instead of failing.
        If VB.Err.Number = 3265 Then
            'Invalid column error
            'just resume next
            Resume Next
        End If

        With VB.Err
            ' Unlike the append routines, this compares against the application title and ignores
            ' case before renaming the source to this routine.
            If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForRegistration"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function

    End Function

    ''' <summary>
    ''' Appends one input parameter per clsReport property, 18 in all, to rcmdTorteTec. The order must
    ''' match the query. Returns True on success, and any error is raised to the caller.
    ''' </summary>
    Private Function AppendReportQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjReport As clsReport) As Boolean
        'DESCRIPTION:   Append Report object params
        'ARGUMENTS:     Report query command
        'RETURNS:       True - worked ok
        '               Errors are raised to the caller
        'MODIFICATION HISTORY:
        '   Date        Description
        '   25/08/2006  Created

        On Error GoTo ErrLabel

        ' As with the registration version, parameters go after any already on the command.
        ' PKReport is not sent, although the reader below fills it from lngPKReport.
        With rcmdTorteTec

            ' ReportNumber is sent as adInteger with size 0; a report read with a NULL number
            ' carries -1 and is sent as -1.
            .Parameters.Append(.CreateParameter("lngReportNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.ReportNumber))

            If VB.IsNothing(vobjReport.ReportName) Then vobjReport.ReportName = ""
            .Parameters.Append(.CreateParameter("strReportName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjReport.ReportName))

            ' Boolean flags read as NULL hold False, so they are written back as False, not NULL.
            .Parameters.Append(.CreateParameter("blnUserDefinableOffsets:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.UserDefinableOffsets))

            .Parameters.Append(.CreateParameter("blnPayslipReport:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.PayslipReport))

            If VB.IsNothing(vobjReport.PrinterName) Then vobjReport.PrinterName = ""
            .Parameters.Append(.CreateParameter("strPrinterName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjReport.PrinterName))

            ' Paper size, bin and duplex are sent as plain integers. Values read from NULL columns
            ' are -1 and go back as -1.
            .Parameters.Append(.CreateParameter("lngPaperSize:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.PaperSize))

            .Parameters.Append(.CreateParameter("lngPaperBin:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.PaperBin))

            .Parameters.Append(.CreateParameter("lngDuplex:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.Duplex))

            .Parameters.Append(.CreateParameter("lngFKReportMessage:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.FKReportMessage))

            .Parameters.Append(.CreateParameter("lngEnumReportEngine:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.EnumReportEngine))

            .Parameters.Append(.CreateParameter("lngEnumReportType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.EnumReportType))

            .Parameters.Append(.CreateParameter("blnAutomatedReport:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.AutomatedReport))

            .Parameters.Append(.CreateParameter("lngenmReportCategory:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.enmReportCategory))

            If VB.IsNothing(vobjReport.ReportFileName) Then vobjReport.ReportFileName = ""
            ' File name and query name are declared as varchar of size 100; the description uses
            ' 500 on the next parameter.
            .Parameters.Append(.CreateParameter("strReportFileName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjReport.ReportFileName))

            If VB.IsNothing(vobjReport.QueryName) Then vobjReport.QueryName = ""
            .Parameters.Append(.CreateParameter("strQueryName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjReport.QueryName))

            If VB.IsNothing(vobjReport.ReportDescription) Then vobjReport.ReportDescription = ""
            .Parameters.Append(.CreateParameter("strReportDescription:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 500, vobjReport.ReportDescription))

            If VB.IsNothing(vobjReport.Width) Then vobjReport.Width = ""
            ' Width, Height, Left and Top are strings, not numbers, each declared as varchar of
            ' size 10. An empty string is sent when the property is Nothing.
            .Parameters.Append(.CreateParameter("strWidth:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjReport.Width))

            If VB.IsNothing(vobjReport.Height) Then vobjReport.Height = ""
            .Parameters.Append(.CreateParameter("strHeight:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjReport.Height))

            If VB.IsNothing(vobjReport.Left) Then vobjReport.Left = ""
            .Parameters.Append(.CreateParameter("strLeft:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjReport.Left))

            If VB.IsNothing(vobjReport.Top) Then vobjReport.Top = ""
            .Parameters.Append(.CreateParameter("strTop:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 10, vobjReport.Top))

            ' The previous-year link is the last parameter appended, after the four position
            ' strings.
            .Parameters.Append(.CreateParameter("lngFKReportPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjReport.FKReportPreviousYear))

        End With

        'Return success
        AppendReportQueryParams = True
        Exit Function

ErrLabel:
        With VB.Err
            ' The source is renamed only when it exactly equals the assembly name, then the error
            ' is raised again to the caller.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendReportQueryParams"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With
        'UPGRADE_NOTE: Exit Function was added automatically. Click for details: ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Exit Function

    End Function

    ''' <summary>
    ''' Reads every row of rst into a new clsReports and returns it through rcol. It follows the
    ''' same flow as CopyRstToCollForRegistration: rewind, copy each row with NULL defaults, then
    ''' hand over the collection. It returns True when there was at least one row and False for an
    ''' empty recordset, which still yields an empty collection in rcol.
    ''' </summary>
    Private Function CopyRstToCollForReport(ByRef rst As ADODB.Recordset, ByRef rcol As clsReports) As Boolean
        'DESCRIPTION:   Copy the recordset provided to the coll
        'ARGUMENTS:     rst - the recordset 
        '               rcol - to copy it to
        'RETURNS:       True - records were copied
        '               False - the recordset was empty
        'MODIFICATION HISTORY:
        '   Date        Description
        '   25/08/2006  Created

        Dim objReport As clsReport
        Dim rcolNew As clsReports
        Dim blnSuccess As Boolean
 
        On Error GoTo ErrLabel

        rcolNew = New clsReports()
        objReport = New clsReport()

        With rst
            ' An empty recordset has BOF True, skips the loop and returns False.
            If Not (.BOF) Then
                .MoveFirst()

                Do While Not .EOF

                    ' Each row gets a fresh object from Add with an empty key; its properties are
                    ' filled field by field below.
                    objReport = rcolNew.Add("")

                    'Copy details to the object from the recordset fields
                    If VB.IsDBNull(.Fields("lngPKReport").Value) Then
                        ' Long columns default to -1 when NULL, string columns to "", and Boolean
                        ' columns to False.
                        objReport.PKReport = -1
                    Else
                        objReport.PKReport = .Fields("lngPKReport").Value
                    End If

                    If VB.IsDBNull(.Fields("lngReportNumber").Value) Then
                        objReport.ReportNumber = -1
                    Else
                        objReport.ReportNumber = .Fields("lngReportNumber").Value
                    End If

                    If VB.IsDBNull(.Fields("strReportName").Value) Then
                        objReport.ReportName = ""
                    Else
                        objReport.ReportName = .Fields("strReportName").Value
                    End If

                    If VB.IsDBNull(.Fields("blnUserDefinableOffsets").Value) Then
                        ' A NULL flag is read as False, the same value as an explicit False in the
                        ' column.
                        objReport.UserDefinableOffsets = False
                    Else
                        objReport.UserDefinableOffsets = .Fields("blnUserDefinableOffsets").Value
                    End If

                    If VB.IsDBNull(.Fields("blnPayslipReport").Value) Then
                        objReport.PayslipReport = False
                    Else
                        objReport.PayslipReport = .Fields("blnPayslipReport").Value
                    End If

                    If VB.IsDBNull(.Fields("strPrinterName").Value) Then
                        objReport.PrinterName = ""
                    Else
                        objReport.PrinterName = .Fields("strPrinterName").Value
                    End If

                    If VB.IsDBNull(.Fields("lngPaperSize").Value) Then
                        ' For example, a report row with lngPaperSize NULL and lngPaperBin 7 comes
                        ' back with PaperSize -1 and PaperBin 7.
                        objReport.PaperSize = -1
                    Else
                        objReport.PaperSize = .Fields("lngPaperSize").Value
                    End If

                    If VB.IsDBNull(.Fields("lngPaperBin").Value) Then
                        objReport.PaperBin = -1
                    Else
                        objReport.PaperBin = .Fields("lngPaperBin").Value
                    End If

                    If VB.IsDBNull(.Fields("lngDuplex").Value) Then
                        objReport.Duplex = -1
                    Else
                        objReport.Duplex = .Fields("lngDuplex").Value
                    End If

                    If VB.IsDBNull(.Fields("lngFKReportMessage").Value) Then
                        objReport.FKReportMessage = -1
                    Else
                        objReport.FKReportMessage = .Fields("lngFKReportMessage").Value
                    End If

                    If VB.IsDBNull(.Fields("lngEnumReportEngine").Value) Then
                        objReport.EnumReportEngine = -1
                    Else
                        objReport.EnumReportEngine = .Fields("lngEnumReportEngine").Value
                    End If

                    If VB.IsDBNull(.Fields("lngEnumReportType").Value) Then
                        objReport.EnumReportType = -1
                    Else
                        objReport.EnumReportType = .Fields("lngEnumReportType").Value
                    End If

                    If VB.IsDBNull(.Fields("blnAutomatedReport").Value) Then
                        objReport.AutomatedReport = False
                    Else
                        objReport.AutomatedReport = .Fields("blnAutomatedReport").Value
                    End If

                    If VB.IsDBNull(.Fields("lngenmReportCategory").Value) Then
                        ' The column name uses the lngenm prefix, matching the parameter name in
                        ' AppendReportQueryParams.
                        objReport.enmReportCategory = -1
                    Else
                        objReport.enmReportCategory = .Fields("lngenmReportCategory").Value
                    End If

                    If VB.IsDBNull(.Fields("strReportFileName").Value) Then
                        objReport.ReportFileName = ""
                    Else
                        objReport.ReportFileName = .Fields("strReportFileName").Value
                    End If

                    If VB.IsDBNull(.Fields("strQueryName").Value) Then
                        objReport.QueryName = ""
                    Else
                        objReport.QueryName = .Fields("strQueryName").Value
                    End If

                    If VB.IsDBNull(.Fields("strReportDescription").Value) Then
                        objReport.ReportDescription = ""
                    Else
                        objReport.ReportDescription = .Fields("strReportDescription").Value
                    End If

                    If VB.IsDBNull(.Fields("strWidth").Value) Then
                        objReport.Width = ""
                    Else
                        objReport.Width = .Fields("strWidth").Value
                    End If

                    If VB.IsDBNull(.Fields("strHeight").Value) Then
                        objReport.Height = ""
                    Else
                        objReport.Height = .Fields("strHeight").Value
                    End If

                    If VB.IsDBNull(.Fields("strLeft").Value) Then
                        objReport.Left = ""
                    Else
                        objReport.Left = .Fields("strLeft").Value
                    End If

                    If VB.IsDBNull(.Fields("strTop").Value) Then
                        objReport.Top = ""
                    Else
                        objReport.Top = .Fields("strTop").Value
                    End If

                    If VB.IsDBNull(.Fields("lngFKReportPreviousYear").Value) Then
                        ' A NULL previous-year link becomes -1, which AppendReportQueryParams
                        ' would send back unchanged.
                        objReport.FKReportPreviousYear = -1
                    Else
                        objReport.FKReportPreviousYear = .Fields("lngFKReportPreviousYear").Value
                    End If

                    'UPGRADE_WARNING: Couldn't resolve default property of object rst.MoveNext(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    .MoveNext()

                Loop

                'UPGRADE_NOTE: Object objReport may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                objReport = Nothing

                blnSuccess = True

            Else
                ' With no rows, the function returns False, and rcol is still replaced with the
                ' empty new collection.
                blnSuccess = False
            End If
        End With

        'Stuff the new collection in the hat, pulls a rabbit out
        rcol = rcolNew

        'Clear objects
        'UPGRADE_NOTE: Object objReport may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReport = Nothing
        'UPGRADE_NOTE: Object rcolNew may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        rcolNew = Nothing

        CopyRstToCollForReport = blnSuccess

        Exit Function

ErrLabel:
        ' A report recordset that lacks one of the named columns raises 3265; execution resumes
        ' after the failing statement and the copy goes on.
        If VB.Err.Number = 3265 Then
            'Invalid column error
            'just resume next
            Resume Next
        End If

        With VB.Err
            ' The source is compared with the application title without regard to case. Other
            ' errors are raised to the caller before rcol is assigned, so the caller's collection
            ' is left unchanged.
            If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForReport"
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function

    End Function

End Class
