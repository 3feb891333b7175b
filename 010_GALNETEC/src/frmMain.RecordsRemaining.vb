' Sets the main form's status label (lblRecordsRemaining) to show the user's licence, trial or
' employee-record standing, with text and a red, amber or green background. It first picks one of
' two paths based on the current user's QPayMode. On the QPay path it refreshes the employee
' count, makes sure registration details exist, and then shows either trial days left or employee
' slots left against MaxEmployees. On the other path it shows trial days in demo mode and a blank
' green label otherwise. Later checks for licence expiry and ended trials run after this and can
' overwrite the label, so the last one that matches decides what is shown.
Imports CYRITO
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports GalneRen.Generic.Modules.basGeneric
Imports GalneRen.Generic.Modules.basGeneric.enmMessageBoxType
Imports GalneRen.Generic.Forms.frmSHGeneric
Imports PdfSharp.Pdf
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through shared state in gobjGlobalData and gobjCYRITO, plus the label. The only
    ''' Return gives True, and any runtime error goes to Err_Handler, which raises it again, so
    ''' callers never get False.
    ''' </summary>
    Public Function PopulateRecordsRemaining() As Boolean
        ' Holds the number of days between the trial end date and today. It is used only in the
        ' final trial-ended checks.
        Dim lng_Recordsremaining As Long

        ' Today has no time part, so the Julian and OADate differences below count whole days.
        Dim dtm_CurrentDate As Date = Today

        ' Stays 0 here and is passed as the count argument when the configuration is updated
        ' below.
        Dim int_EmployeeCount As Integer = 0
        Dim objReg As clsRegistration
        On Error GoTo Err_Handler

        ' Free employee slots, worked out as MaxEmployees minus EmployeeCount on the QPay,
        ' non-demo path.
        Dim remaining_Emp As Integer

        'added when users bought into TorteTec
        If gobjGlobalData.CurrentUser.QPayMode Then
            Dim obj_employee As New clsEmployees

            ' Reloads the worker count from the data layer, so the slot count below uses current
            ' figures and not a cached total.
            gobjGlobalData.EmployeeCount = gobjCYRITO.TorteTecSelectEmployeeWorkers
            ' Keeps its default of 0 when registration details had to be created here. Zero is not
            ' in the list of values below that give a green blank label.
            Dim appl_count As Integer
            If gobjGlobalData.RegistrationDetails Is Nothing Then
                If gobjGlobalData.RegistrationDetails Is Nothing Then
                    ' Creates registration details that did not exist, with group 3 set to 9995.
                    ' This also means the licence check further down sees a value starting with 9
                    ' and skips the expiry test.
                    objReg = New clsRegistration
                    objReg.RegistrationPINGroup3 = 9995
                    gobjGlobalData.RegistrationDetails = objReg
                    ' Reloads the configuration first, so the demo end date test acts on stored
                    ' values and not stale ones.
                    gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
                    ' An end date at or before the default marker means no trial has been started.
                    ' Only the listed variant types get a new date, 45 days from today, but the
                    ' configuration is written back whatever the variant is.
                    If gobjGlobalData.CurrentConfiguration.DemoEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                        Select Case gobjGlobalData.CurrentVariant.VariantType
                            Case enmVariantTypes.VariantV1, enmVariantTypes.VariantV1Ext, enmVariantTypes.VariantV2, enmVariantTypes.VariantV3
                                'start new demo
                                gobjGlobalData.CurrentConfiguration.DemoEndDate = FormatString(DateAdd(DateInterval.Day, 45, dtm_CurrentDate), "dd/MM/yyyy")
                        End Select
                        gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.PayrollLiteDemo, int_EmployeeCount)
                    End If
                End If
            Else
                ' Group-3 values that start with 8 are mapped into the 9xxx range by putting 9
                ' before their last three digits. For example, 8599 becomes "9" & "599" = 9599,
                ' which then matches the list below.
                If LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) = 8 Then
                    appl_count = 9 & RightString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3)
                Else

                    ' Any other value is used as it stands.
                    appl_count = CInt(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3)

                End If
            End If
            ' These specific group-3 values show no message and a green background, and the demo
            ' and record checks are skipped.
            If appl_count = 9599 Or appl_count = 9699 Or appl_count = 9999 Or appl_count = 9694 Or appl_count = 9696 Or appl_count = 9699 Or appl_count = 9999 Or appl_count = 9599 Then
                lblRecordsRemaining.Text = ""
                lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green

            Else
                'Remove from Demo Mode
                If gobjGlobalData.DemoMode Then

                    ' The days left are the Julian day of the end date minus today's. For example,
                    ' an end date 3 days away gives 3, which fails the first two tests and falls
                    ' into the under-6 branch as amber text. A negative result, or an end date
                    ' that was never set, ends the trial.
                    If CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 0 Or gobjGlobalData.CurrentConfiguration.DemoEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                        lblRecordsRemaining.Text = "Free trial period over."
                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0)  'Red
                    ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 1 Then
                        lblRecordsRemaining.Text = "Last day of your free trial"
                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                    ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 6 Then
                        lblRecordsRemaining.Text = CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) & " days of your free trial remaining"
                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                        ' Differences from 1 to 5 share one message, so the plural is fixed
                        ' afterwards. A difference of 1 reads "1 day".
                        lblRecordsRemaining.Text = lblRecordsRemaining.Text.Replace("1 days", "1 day")
                    ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) > CDate2Julian(dtm_CurrentDate) Then
                        lblRecordsRemaining.Text = CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) & " days of your free trial remaining"
                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                    End If
                Else
                    'Variant 2
                    'Check Number of records remaining
                    remaining_Emp = gobjGlobalData.MaxEmployees - gobjGlobalData.EmployeeCount
                    ' A negative result means more employees than the limit allows. The text then
                    ' shows the negative number, for example "-2 Records Remaining", in red.
                    ' Exactly one free slot uses the singular word.
                    Select Case remaining_Emp
                        Case Is < 0
                            lblRecordsRemaining.Text = remaining_Emp & " Records Remaining"
                            lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                        Case 1
                            lblRecordsRemaining.Text = remaining_Emp & " Record Remaining"
                        Case Else
                            lblRecordsRemaining.Text = remaining_Emp & " Records Remaining"

                    End Select
                    ' Colour is set only when the limit has not been passed. It depends on the
                    ' MaxEmployees tier and the current count. If a tier or count is not listed
                    ' here, the BackColor is left as it was.
                    If remaining_Emp >= 0 Then

                        Select Case gobjGlobalData.MaxEmployees
                            Case 5
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0,
                                        1,
                                        2,
                                        3
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 4
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 5
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0)  'Red
                                End Select
                            ' The tier whose limit is held in mint_RTI_OFF colours counts 0–7
                            ' green, 8–9 amber and 10 red.
                            Case mint_RTI_OFF
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0,
                                        1,
                                        2,
                                        3,
                                        4,
                                        5,
                                        6,
                                        7
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 8,
                                        9
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 10
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0)  'Red
                                End Select
                            Case 50
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 45
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 46 To 49
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 50
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 100
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 90
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 91 To 99
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 100
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 250
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 240
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 241 To 249
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 250
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 500
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 480
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 481 To 499
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 500
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 1000
                                Select Case gobjGlobalData.EmployeeCount
                                    ' In the larger tiers the amber band is wider. For example,
                                    ' with a 1000 limit a count of 900 falls in 851 To 999 and
                                    ' shows amber while 100 slots are still free.
                                    Case 0 To 850
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 851 To 999
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 1000
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 2500
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 2100
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 2101 To 2499
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 2500
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 5000
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 4250
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 4251 To 4999
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 5000
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 10000
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 8500
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    Case 8501 To 9999
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 10000
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 15000
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 14500
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    ' Select Case uses the first matching Case, so a count of
                                    ' 14500 is green because of the line above. Only counts from
                                    ' 14501 to 14999 reach this amber case.
                                    Case 14500 To 14999
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 15000
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                            Case 20000
                                Select Case gobjGlobalData.EmployeeCount
                                    Case 0 To 19500
                                        lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                                    ' In the same way, a count of 19500 matches the green case
                                    ' first.
                                    Case 19500 To 19999
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                                    Case 20000
                                        lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                                End Select
                        End Select
                    End If
                End If
            End If

            'Remove from Demo Mode
        Else
            ' When QPayMode is off, demo mode uses the same day rules as the QPay path. Slot
            ' counts and registration mapping are not used here.
            If gobjGlobalData.DemoMode Then

                If CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 0 Or gobjGlobalData.CurrentConfiguration.DemoEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                    lblRecordsRemaining.Text = "Free trial period over."
                    lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0)  'Red
                ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 1 Then
                    ' In this branch the last-day message leaves the BackColor as it already was.
                    lblRecordsRemaining.Text = "Last day of your free trial"
                ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) < 6 Then
                    lblRecordsRemaining.Text = CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) & " days of your free trial remaining"
                    lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                    lblRecordsRemaining.Text = lblRecordsRemaining.Text.Replace("1 days", "1 day")
                ElseIf CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) > CDate2Julian(dtm_CurrentDate) Then
                    lblRecordsRemaining.Text = CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) - CDate2Julian(dtm_CurrentDate) & " days of your free trial remaining"
                    lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
                End If
            Else 'Live PAYE
                ' A live, non-demo install outside QPay mode shows no message on a green
                ' background.
                lblRecordsRemaining.Text = ""
                lblRecordsRemaining.BackColor = Color.FromArgb(0, 192, 0) 'Green
            End If
        End If


        ' Licence expiry is checked after all of the above and can replace that text. It needs
        ' RegistrationDetails to be set. The QPay path creates them when they are missing.
        If Not gobjGlobalData.DemoMode Then

            ' A group-3 value whose first character is 9, such as the 9995 set above, skips the
            ' expiry checks.
            If Not LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) = 9 Then

                ' Only month and year are compared, so the warning shows for the whole calendar
                ' month of expiry, even after the day itself has passed. The next test then
                ' overrides it.
                If Month(dtm_CurrentDate) = Month(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And Year(dtm_CurrentDate) = Year(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then
                    lblRecordsRemaining.Text = "Licence Expires on " & FormatString(gobjGlobalData.RegistrationDetails.LicenseExpiryDate, "dd/MM/yyyy")
                    lblRecordsRemaining.BackColor = Color.FromArgb(255, 128, 0) 'Amber
                End If

                ' Runs after the month warning, so that an expired licence replaces the amber
                ' "Expires" text with the red "Expired" text. It also applies to expiry dates in
                ' earlier months.
                If CDate2Julian(dtm_CurrentDate) >= CDate2Julian(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then
                    lblRecordsRemaining.Text = "Licence Expired on " & FormatString(gobjGlobalData.RegistrationDetails.LicenseExpiryDate, "dd/MM/yyyy") & " – Click Here for Details"
                    lblRecordsRemaining.BackColor = Color.FromArgb(255, 0, 0) 'Red
                End If
            End If
        End If

        ' For these three group-3 values, the trial-ended text depends on the first six characters
        ' of PIN groups 1 and 2 put together being "100000". Other registrations depend on the
        ' PayrollLiteDemo flag instead.
        If gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9005 Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8005 Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8007 Then
            If LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup1.ToString() & gobjGlobalData.RegistrationDetails.RegistrationPINGroup2.ToString(), 6) = "100000" Then
                ' The difference between the two OADate values, stored as a Long, gives the days
                ' left. For example, an end date of yesterday gives -1.
                lng_Recordsremaining = gobjGlobalData.CurrentConfiguration.DemoEndDate.ToOADate - dtm_CurrentDate.ToOADate
                ' A difference of zero or less counts as ended only when a real end date is set.
                ' An unset date at or below the default marker is ignored. Only the text changes
                ' here, and the colour set earlier stays.
                If lng_Recordsremaining <= 0 And gobjGlobalData.CurrentConfiguration.DemoEndDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    lblRecordsRemaining.Text = "Your trial period has now ended."
                End If
            End If
        Else
            ' Other registrations apply the same trial-ended test, but only when the configuration
            ' is flagged as a PayrollLiteDemo.
            If gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then
                lng_Recordsremaining = gobjGlobalData.CurrentConfiguration.DemoEndDate.ToOADate - dtm_CurrentDate.ToOADate
                If lng_Recordsremaining <= 0 And gobjGlobalData.CurrentConfiguration.DemoEndDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    lblRecordsRemaining.Text = "Your trial period has now ended."
                End If
            End If

        End If
        Return True

' Errors whose source is GALNETEC, in any case, are tagged with this method's name. All errors are
' then raised again with their original number and description.
Err_Handler:
        With Err()
            ' The source is compared after UCase, so any mix of upper and lower case in "GALNETEC"
            ' is renamed.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateRecordsRemaining"
            End If
            ' Raising the error again passes it to the caller with its original number. Because of
            ' that, this method never returns False.
            .Raise(.Number, .Source, .Description)
        End With
    End Function

End Class
