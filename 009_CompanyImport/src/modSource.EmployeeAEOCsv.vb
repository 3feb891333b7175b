' Reads EmployeeAEO.csv from a company's source folder and collects, into a shared collection, one
' clsSourceEmpAEO per row whose first column matches the given employee number. Each data line is
' keyed on the text before its first comma, normalised with zero padding unless staff numbers are
' alphanumeric, then split into sixteen fields with simple quote handling. Errors close the file
' and are re-raised to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports QTACPayroll
Imports QTACAnnualLeave
Imports QTACAbsenceEvents
Imports QTACPayParameters
Imports QTACStartandFinish.clsStartandFinish
Imports QTACLookup
Imports QTACBanksandBranches
Imports QTACExternalNumbers
Imports QTACCheckNo
Imports QTACCostCentresasCoded
Imports QTACPayCategory
Imports QTACJob
Imports QTACGradeSteps
Imports TelvaLia
Imports QTACOtherPayrolls
Imports QTACLeave
Imports QTACTaxAndNI
Imports QTACTaxDetails
Imports QPAYE1819.QPAYE
Imports GalneRen1819.QTAC.clsDateFormatString
Imports GalneRen1819.Generic
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports CyriTol
Imports GALNETECDAL
Imports GalneRen1819
Imports VALRAVAN

Partial Module modSource

    ''' <summary>
    ''' Returns True after scanning the whole file and appends matches to rcolSourceEmployeeAEOs,
    ''' which is created only when Nothing so repeated calls for different employees can fill one
    ''' collection; it never returns False because any failure is re-raised.
    ''' </summary>
    Function PopulateSourceEmployeeAEOs(ByVal vstrSourceDirectory As String, _
                                        ByVal vstrCompanyName As String, _
                                        ByVal vstrEmployeeNumber As String, _
                                        ByRef rcolSourceEmployeeAEOs As clsSourceEmpAEOs, _
                                        ByRef rblnAlphaNumericStaffNumber As Boolean) As Boolean

        Dim lvarLine As String = ""
        Dim lstrLine As String
        Dim lfsoSearchFile As Scripting.FileSystemObject
        Dim lfstmSearchFile As Scripting.TextStream
        Dim lstrDirectory As String
        Dim lintTabPosition As Integer
        Dim lintColumn As Integer
        Dim lstrCharacterFromLine As String
        Dim lintLength As Integer
        Dim lclsSourceEmpAEO As clsSourceEmpAEO
        Dim lfirstRow As Boolean
        Dim lstrSourceEmployeeNumber As String
        On Error GoTo PopulateSourceEmployeeAEOs_Error

        ' The two parts are joined with no separator, so vstrSourceDirectory must already end with
        ' a backslash for the path to resolve.
        lstrDirectory = vstrSourceDirectory & vstrCompanyName

        If rcolSourceEmployeeAEOs Is Nothing Then rcolSourceEmployeeAEOs = New clsSourceEmpAEOs
        'Create local file search object and mode.
        lfsoSearchFile = New Scripting.FileSystemObjectClass
        ' The third argument creates the file when it is missing, so an absent file reads as empty
        ' and the function returns True with nothing added.
        lfstmSearchFile = lfsoSearchFile.OpenTextFile(lstrDirectory & "\EmployeeAEO.csv", Scripting.IOMode.ForReading, True)

        ' The first line is a header and is discarded; a file with only a header leaves the loop
        ' without parsing anything.
        lfirstRow = True
        Do While lfstmSearchFile.AtEndOfStream = False

            If lfirstRow Then
                lfirstRow = False
                lstrLine = lfstmSearchFile.ReadLine                 'move past first row
                If Not lfstmSearchFile.AtEndOfStream Then
                    lstrLine = lfstmSearchFile.ReadLine    'only read if not at end
                Else
                    Exit Do
                End If
            Else
                lstrLine = lfstmSearchFile.ReadLine
            End If

            ' Only the text before the first comma is taken as the row's staff number; quotes are
            ' not handled here, so a quoted first column keeps its quotes and will not match.
            lintTabPosition = InStr(1, lstrLine, Chr(44), CompareMethod.Binary)
            If lintTabPosition > 0 Then lvarLine = Left(lstrLine, lintTabPosition - 1)
            lstrSourceEmployeeNumber = Trim(lvarLine)
            lintLength = Len(Trim(vstrEmployeeNumber))
            'pad source staff number with zeros so matches employeenumber - temporary code
            If rblnAlphaNumericStaffNumber Then
                lstrSourceEmployeeNumber = Trim(lstrSourceEmployeeNumber)
            Else
                ' Drops leading zeros, then pads with zeros, as the other employee files' readers
                ' do: employee number "00123" and source "123" give "00123", while a longer source
                ' number is kept whole.
                lstrSourceEmployeeNumber = Trim(lstrSourceEmployeeNumber).TrimStart("0"c).PadLeft(lintLength, "0"c)
            End If

            ' Every matching row is added, so an employee with several AEO rows gets several
            ' items.
            If lstrSourceEmployeeNumber = Trim(vstrEmployeeNumber) Then ' matching staffnumbers

                ' Each item is added with an empty key, so items are reached by position rather
                ' than by key.
                lclsSourceEmpAEO = rcolSourceEmployeeAEOs.Add("")
                With lclsSourceEmpAEO

                    lintColumn = 1
                    ' Exactly sixteen columns are read; extra columns are ignored, and once the
                    ' line is used up each remaining field gets an empty string.
                    Do While lintColumn <= 16

                        lvarLine = ""
                        lstrCharacterFromLine = Left(lstrLine, 1)
                        lintTabPosition = InStr(1, lstrLine, Chr(44), CompareMethod.Binary)                                        'look for the comma position

                        If lintTabPosition > 0 Then
                            lvarLine = Left(lstrLine, lintTabPosition - 1)
                        Else
                            lvarLine = lstrLine
                        End If

                        ' For a quoted field with a later comma, the closing quote is searched
                        ' from position 2 and the field runs to it. For "Smith, J",100 the closing
                        ' quote is at 10, the field becomes Smith, J and the cut position 11 lands
                        ' on the comma after it, leaving 100 for the next column.
                        If lstrCharacterFromLine = """" Then
                            If lintTabPosition = 0 Then
                            Else
                                lintTabPosition = InStr(2, lstrLine, """", CompareMethod.Binary)
                                If lintTabPosition > 0 Then
                                    lvarLine = Left(lstrLine, lintTabPosition)
                                    lintTabPosition = lintTabPosition + 1
                                End If
                            End If
                            ' All quote characters are removed, including any inside the field; a
                            ' quoted last field with no comma only has its quotes stripped.
                            lvarLine = Replace(lvarLine, """", "")
                        End If


                        lvarLine = Trim(lvarLine)

                        Select Case lintColumn
                            Case 1 : .StaffNo = lvarLine
                            Case 2 : .AEOType = lvarLine
                            Case 3 : .LoanAmount = lvarLine
                            Case 4 : .BFLoanAmount = lvarLine
                            Case 5 : .LoanDeduction = lvarLine
                            Case 6 : .BFLoanDeduction = lvarLine
                            ' An empty start date becomes the shared default-value constant, while
                            ' empty issue, received and finish dates below become 1/1/2100.
                            Case 7 : If lvarLine = "" Then .RBStartDate = dtm_DEFAULT_VALUE_SETTING Else .RBStartDate = lvarLine
                            Case 8 : .AEOReferenceNumber = lvarLine
                            Case 9 : If lvarLine = "" Then .AEODateOfIssue = #1/1/2100# Else .AEODateOfIssue = lvarLine
                            Case 10 : If lvarLine = "" Then .AEODateReceived = #1/1/2100# Else .AEODateReceived = lvarLine
                            Case 11 : If lvarLine = "" Then .FinishDate = #1/1/2100# Else .FinishDate = lvarLine
                            Case 12 : .AOEIssuingBodyReference = lvarLine
                            Case 13 : .AEOApplyAdminCharge = lvarLine
                            Case 14 : .ProtectedEarnings = lvarLine
                            Case 15 : .PaymentsFinished = lvarLine
                            Case 16 : .CAOEARequired = lvarLine
                        End Select
                        'delete the touched data from the line
                        If lintTabPosition > 0 Then

                            ' Skips past the comma that ended this field; when no comma was found
                            ' the line is used up.
                            lstrLine = Mid(lstrLine, lintTabPosition + 1)
                        Else
                            lstrLine = ""
                        End If

                        lintColumn = lintColumn + 1
                    Loop

                End With

            End If

        Loop
        lfstmSearchFile.Close()
        lfstmSearchFile = Nothing
        lfsoSearchFile = Nothing
        PopulateSourceEmployeeAEOs = True
        Exit Function

' The stream is closed before re-raising so the file is not left open after a failed parse.
PopulateSourceEmployeeAEOs_Error:

        If Not lfstmSearchFile Is Nothing Then lfstmSearchFile.Close()
        lfstmSearchFile = Nothing
        With Err
            ' Errors raised inside this application are relabelled with this routine's name;
            ' errors from other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modSource.PopulateSourceEmployeeAEOs"
            .Raise(Err.Number, .Source, Err.Description) 'send the error back to the calling procedure
        End With
    End Function

End Module
