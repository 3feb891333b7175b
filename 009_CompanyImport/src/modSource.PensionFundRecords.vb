Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants
Imports CYRITO

Partial Module modSource

    ''' <summary>
    ''' Returns True once all 10 records are read. Any error is raised again to the caller instead
    ''' of returning False.
    ''' </summary>
    Public Function SelectSourcePensionFundRecords(vlngCompanyNumber As Integer, vlngPKCompany As Integer, ByRef rcolPensionFunds As clsPensionFunds, ByRef rcolPensionFundNumbers As Collection, vstrSCONCOMP As String, vstrSCONCOSR As String) As Boolean

        'DESCRIPTION:   Select the pension fund records for a company from the gold pension fund file.
        '               Link each pension fund to a general ledger record, adding the general ledger record where it does not exist.

        Dim objSourcePensionFund As QGOLDPF

        Dim colTargetPensionFunds As clsGeneralLedgers
        Dim lngBaseRecordStart As Integer
        Dim intLoop As Integer
        Dim intFileHandle As Integer
        Dim objTargetPensionFund As clsGeneralLedger
        Dim rclsPensionFund As clsPensionFund
        Dim strPensionFundName As String
        Dim strSourceGLCode As String
        Dim strUniqueName As String
        Dim intPKGeneralLedger As Integer

        On Error GoTo ErrLabel

        'Ensure that the pension fund collection object variable exists
        If rcolPensionFunds Is Nothing Then
            ' The caller may pass Nothing. Otherwise the funds are appended to the collection
            ' already supplied.
            rcolPensionFunds = New clsPensionFunds
        End If

        'Ensure that the pension fund number collection object variable exists
        If rcolPensionFundNumbers Is Nothing Then
            rcolPensionFundNumbers = New Collection
        End If

        'GET THE EXISTING TARGET GL RECORDS - DOES THE GL CODE ALREADY EXIST
        colTargetPensionFunds = New clsGeneralLedgers
        SelectTargetGLRecords(colTargetPensionFunds)

        ' Each company owns a block of 10 consecutive records, numbered from 1. For example,
        ' company 3 gives a base of 20 and reads records 21 to 30.
        lngBaseRecordStart = (10 * (vlngCompanyNumber - 1))
        intFileHandle = 5
        FileOpen(intFileHandle, gobjGlobalData.SourceFolder & gobjGlobalData.SourceFilePF, OpenMode.Random, , , Len(objSourcePensionFund))
        For intLoop = 1 To 10
            FileGet(intFileHandle, objSourcePensionFund, lngBaseRecordStart + intLoop)

            strPensionFundName = Trim(New String(objSourcePensionFund.FundName))
            strSourceGLCode = Trim(New String(objSourcePensionFund.GLCode))

            ' -1 means no general ledger has been found yet for this record.
            intPKGeneralLedger = -1
            If strSourceGLCode = vbNullString Then

                'GET THE PKGeneralLedger VALUE FOR A GENERAL LEDGER BASED ON A COMPANY
                gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", vlngPKCompany, intPKGeneralLedger)

            Else

                'LOOK THROUGH THE COLLECTION TO SEE IF THE GL CODE ALREADY EXISTS
                For Each objTargetPensionFund In colTargetPensionFunds.CollectionObj
                    With objTargetPensionFund
                        ' The company must also match, because a GL code is only reused within the
                        ' same company.
                        If .GLCode = strSourceGLCode And .FKCompany = vlngPKCompany Then
                            intPKGeneralLedger = .PKGeneralLedger
                            Exit For
                        End If
                    End With
                Next objTargetPensionFund

                'ADD THE GL RECORD
                If intPKGeneralLedger = -1 Then
                    ' Added to the loaded list as well, so a later record in this run with the
                    ' same GL code finds it instead of inserting it again.
                    objTargetPensionFund = colTargetPensionFunds.Add("")
                    With objTargetPensionFund
                        .FKCompany = vlngPKCompany
                        .GLCode = strSourceGLCode
                        .Modifiable = True
                        ' Names of up to 19 characters are kept whole. Longer names are cut to
                        ' their first 16 characters, followed by "...".
                        If Len(strPensionFundName) <= 19 Then
                            .GLDescription = "(From Pension Fund '" & strPensionFundName & ")"
                        Else
                            .GLDescription = "(From Pension Fund '" & Left(strPensionFundName, 16) & "...)"
                        End If
                    End With
                    InsertGLRecord(objTargetPensionFund)
                    intPKGeneralLedger = objTargetPensionFund.PKGeneralLedger
                End If
            End If

            'ADD THE PENSION FUND RECORD

            'Get a unique code
            strUniqueName = MakePensionFundNameUnique(strPensionFundName, rcolPensionFunds)
            If strUniqueName <> strPensionFundName Then

            End If

            rclsPensionFund = rcolPensionFunds.Add("")
            With rclsPensionFund
                .FKCompany = vlngPKCompany
                .FKGeneralLedger = intPKGeneralLedger
                .PensionFundName = strUniqueName
                .SchemeRef = Trim(New String(objSourcePensionFund.SchemeRef))
                ' Eight blanks means there is no reference. Otherwise the first 7 characters are
                ' the number and the 8th is the suffix.
                If vstrSCONCOMP = Space(8) Then
                    .SCONCOMP = ""
                    .SCONCOMPSuffix = ""
                Else
                    .SCONCOMP = Left(vstrSCONCOMP, 7)
                    .SCONCOMPSuffix = Right(vstrSCONCOMP, 1)
                End If
                If vstrSCONCOSR = Space(8) Then
                    .SCONCOSR = ""
                    .SCONCOSRSuffix = ""
                Else
                    .SCONCOSR = Left(vstrSCONCOSR, 7)
                    .SCONCOSRSuffix = Right(vstrSCONCOSR, 1)
                End If
                .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                .LockedBy = vbNullString
                .CreationDate = Now
                .ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            End With

            'ADD A RECORD TO THE COLLECTION OF PENSION FUND NUMBERS
            rcolPensionFundNumbers.Add(CStr(intLoop))
            rclsPensionFund = Nothing

        Next intLoop
        FileClose(intFileHandle)

        SelectSourcePensionFundRecords = True

        Exit Function

ErrLabel:
        If intFileHandle <> 0 Then FileClose(intFileHandle)
        With Err
            ' Only errors raised by this application are relabelled. Errors from other sources
            ' keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modSource.SelectSourcePensionFundRecords"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function

End Module
