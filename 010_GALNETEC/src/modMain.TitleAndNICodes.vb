Imports GALNETEC.QTACAPP
Imports GALNETEC.GatewayCls
Partial Module modMain

    Public Function SetApplicationTitle(ByVal vstrPINGroup3 As String) As Boolean
        'INPUT:     Pin Group 3
        'RETURN:    True or False (Success or Failure)
        'PURPOSE:   Check PIN Group 3 and set Variant title accordingly
        'CREATED:   21st May 2004

        On Error GoTo SetApplicationTitle_Error

        ' vstrPINGroup3 is compared with numeric case values, so it is converted to a number
        ' first; text that is not numeric raises an error, which the handler below raises again. A
        ' code matching no case leaves the title unchanged.
        Select Case vstrPINGroup3
            Case 9802, 8802, 9803  'ALL TALNELOR variants
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Assistant 2018-2019"
                gobjGlobalData.CurrentVariant.ApplicationTitle = gobjGlobalData.ApplicationTitle

                frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle
            Case 9010, 9050, 9100, 9250, 9500, 9599, 9014, 9054, 9104, 9254, 9504, 9694, 9016, 9056, 9106, 9256, 9506, 9696, 9012, 9052, 9102, 9252, 9502, 9599, 9604, 9606  'ALL CA variants Pastel = 3
                Select Case gobjGlobalData.CurrentVariant.VariantType
                    Case enumVariantType.iEmployeesOnlyVariant
                        gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019"
                    Case enumVariantType.iGalraliaPayoll
                        gobjGlobalData.ApplicationTitle = "Galralia Payroll 2018-2019"
                    Case enumVariantType.iBureauOnly
                        gobjGlobalData.ApplicationTitle = "Business Payroll 2018-2019"
                    Case enumVariantType.iPastelPayroll
                        gobjGlobalData.ApplicationTitle = "Pastel Payroll 2018-2019"
                    Case Else
                        gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019"
                End Select
                gobjGlobalData.CurrentVariant.ApplicationTitle = gobjGlobalData.ApplicationTitle

                frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle

                ' Only this branch saves the variant here, so the chosen title is stored as well
                ' as shown on the main window.
                gobjCYRITO.TorteTecUpdateEntity("Variant", gobjGlobalData.CurrentVariant)

            Case 9699, 9666, 9605, 9601, 9625, 9650, 9610, 9603, 9607, 9612, 9627, 9652, 9602, 9699, 6666   'ALL Bureau ONLY Variants - Standard 2015
                ' The message only appears when a "TALMEVIK DEV MSG" folder exists beside the
                ' executable.
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("Pin Number check4")
                End If

                Call SetApplicationCaptionForBureau()
            Case 9901, 9902, 9905, 9910, 9925, 9950, 9900, 9980, 9990, 9999, 9966, 9903, 9904, 9907, 9912, 9927, 9952, 9906, 9999, 9959, 9909, 9966   'ALL SPECIALIST
                Call SetApplicationCaptionForSpecialist()
            Case 9005, 8005, 9007, 8007
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019 Lite"
                gobjGlobalData.CurrentVariant.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019 Lite"
                frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle
        End Select

        ' This runs after the Select, so a Lite demo configuration overrides whatever title any
        ' PIN group chose.
        If gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then
            gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019 Lite"
            gobjGlobalData.CurrentVariant.ApplicationTitle = "TALMEVIK Payroll Manager 2018-2019 Lite"
            frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle
        End If

        'EXIT SUCCESFULLY
        Return True
SetApplicationTitle_Error:
        With Err()
            ' Errors whose source is the project name are relabelled with this routine's name;
            ' others keep their original source. Raising again means the function never returns
            ' False.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetApplicationTitle"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    Public Function NICodeRank(ByVal vstrNICode As String, Optional ByVal vblnAPP As Boolean = True) As Integer
        'INPUT:     NI Code, Current or Previous Version EFT File Checker
        'PURPOSE:   Rank NI Codes in the order in wich they appear on the report
        'NOTES:     -
        'OUTPUT:    NI Code Rank
        'CREATED:   20th December 2006
        'MODIFIED:  26th January 2007
        On Error GoTo NICodeRank_Error

        ' Unknown or empty codes rank 9, after every listed letter. J, Z, L and K share rank 8, so
        ' their order among themselves is not decided here.
        Select Case vstrNICode
            Case "I"
                NICodeRank = 1
            Case "M", "H"
                NICodeRank = 2
            Case "E"
                NICodeRank = 3
            Case "B"
                NICodeRank = 4
            Case "D"
                NICodeRank = 5
            Case "A"
                NICodeRank = 6
            Case "C"
                NICodeRank = 7
            Case "J", "Z", "L", "K"
                NICodeRank = 8
            Case Else
                NICodeRank = 9
        End Select

        'EXIT FUNCTION SUCCESFULLY
        Exit Function
NICodeRank_Error:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.NICodeRank"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function ValidContractedOutNICodes(ByVal vintTaxYear As Integer) As String
        'INPUT:     Tax Year
        'OUTPUT:    List of Valid NI Codes
        'PURPOSE:   Used to ensure payroll changes code correctly from A to L
        'CREATED:   March 2008
        'CHANGELOG:
        '   14th December 2018 - added M as valid contracted out code

        On Error GoTo ValidContractedOutNICodes_Error

        ' The two ranges cover every integer: 2014 gives "A,B,C,J,X" and 2015 onwards adds M and
        ' Z. The result is comma-separated with no spaces.
        Select Case vintTaxYear
            Case Is <= 2014
                ValidContractedOutNICodes = "A,B,C,J,X"
            Case Is >= 2015
                ValidContractedOutNICodes = "A,B,C,J,X,M,J,Z"
        End Select

        'EXIT SUCCESFULLY
        Exit Function
ValidContractedOutNICodes_Error:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ValidContractedOutNICodes"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


End Module
