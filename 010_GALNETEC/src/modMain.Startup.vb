' Runs the whole start-up sequence of the application in one procedure, from checking that the
' settings file exists to showing the main form. Settings go first from payroll.ini in the
' datafiles folder into the shared gobjGlobalData and gobjCYRITO objects, then from the database
' once ConnectToDatabase succeeds, and later code reads those objects rather than the ini file.
' The order matters: settings come before the connection, the connection before loading
' configuration, tax year and variant, and the version check before any user signs on. Any runtime
' error jumps to the L4 handler at the end, and several checks end the process outright with End.
Imports System.io
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Data.Sql
Imports CYRITO

Imports ADODB

Imports CYRITO.clsGlobalData
Imports CYRITO.clsConfiguration
Imports CYRITO.clsQTACBL


Partial Module modMain

  ''' <summary>
  ''' Main leaves normally in three ways. A failed connection shows a message and reaches Exit Sub,
  ''' a sign-on after entering a registration exits early, and the full path ends after the main
  ''' form is shown. End stops the process on a missing ini file, a database and executable version
  ''' mismatch, a failed upgrade or a cancelled registration form.
  ''' </summary>
  Sub Main()

    ' Passed to IsProductRegistered and CheckRegistration, and its PIN groups are read later for
    ' the demo check and the version-responder fields. On the unregistered path it is replaced by
    ' a new object whose third PIN group is set by hand.
    Dim objRegistration As New clsRegistration

    Dim strRegistrationNumber As String
    Dim strRemedyKnowledgeBaseID As String
    Dim strEmailAddress As String
    Dim strApplicationHelp As String
    Dim strDatabaseName As String
    Dim strArchivePassword As String
    Dim objLUTaxYears As clsLUTaxYears
    Dim strApplicationTitle As String
    Dim strPath As String
    Dim strTemporaryLogoFileName As String
    Dim strPathLogoName As String
    Dim strUsername As String
    Dim strPassword As String
    Dim strDomain As String
    Dim strIPAddress As String
    Dim strCurrentDB As String
    Dim strTimeDelay As String
    Dim strUmbrellaTimeDelay As String
    Dim strCursorLocation As String
    Dim strUseTalmevikPrinterForm As String
    Dim strCrystalP60 As String
    Dim enumOPHZ1 As modEnums.qgOPHZ1
    Dim strCrystalP45 As String
    Dim strNewDBVersion As String
    Dim strUseCrystalDotmatrixPayslip As String
    Dim strQC21payslip2 As String
    Dim strRemedy As String
    Dim strRegistrationPINNumber As String
    Dim strIRRemPrinter As String
    Dim strQC01Landscape As String
    Dim strDisableDisposeReport As String
    Dim strIgnorePaperOrientation As String
    Dim objCompanies As clsCompanys
    Dim strMarginAdj As String
    Dim strCloseFast As String
    Dim strSubmitNow As String
    Dim intRTISubDelay As Integer
    Dim strAPIVersion As String
    Dim strNoRightMarginQC01 As String
    Dim strNewMailerPayslip As String
    Dim strGrossUpIfNegativeTax As String
    Dim strPayslipNameFormat As String
    Dim strShowEYUOption As String
    Dim intRowsUpdated As Integer
    Dim strBatchThreshold As String
    Dim objAccount As VALRAVAN.clsAccount

    ' Strings start empty so later concatenations and comparisons never see Nothing, whichever ini
    ' keys are absent.
    strRegistrationNumber = ""
    strRemedyKnowledgeBaseID = ""
    strEmailAddress = ""
    strApplicationHelp = ""
    strDatabaseName = ""
    strArchivePassword = ""
    objLUTaxYears = New clsLUTaxYears
    strApplicationTitle = ""
    strPath = ""
    strTemporaryLogoFileName = ""
    strPathLogoName = ""
    strUsername = ""
    strPassword = ""
    strDomain = ""
    strIPAddress = ""
    strCurrentDB = ""
    strTimeDelay = ""
    strUmbrellaTimeDelay = ""
    strCursorLocation = ""
    strUseTalmevikPrinterForm = ""
    strCrystalP60 = ""
    enumOPHZ1 = modEnums.qgOPHZ1.qgCET
    strCrystalP45 = ""
    strNewDBVersion = ""
    strUseCrystalDotmatrixPayslip = ""
    strQC21payslip2 = ""
    strRemedy = ""
    strRegistrationPINNumber = ""
    strIRRemPrinter = ""
    strQC01Landscape = ""
    strDisableDisposeReport = ""
    strIgnorePaperOrientation = ""
    objCompanies = New clsCompanys
    strMarginAdj = ""
    strCloseFast = ""
    strSubmitNow = ""
    intRTISubDelay = 1
    strAPIVersion = "1"
    strNoRightMarginQC01 = ""
    strNewMailerPayslip = ""
    strGrossUpIfNegativeTax = ""
    strPayslipNameFormat = ""
    strShowEYUOption = ""
    intRowsUpdated = 0
    strBatchThreshold = ""
    objAccount = New VALRAVAN.clsAccount

    Dim blnBackupTaken As Boolean
    Dim blnRegistrationValid As Boolean
    Dim blnUserLoggedOn As Boolean
    Dim intMinorExeVersion As Integer
    Dim intMinorDBVersion As Integer
    Dim intRegistrationValue As Integer
    Dim enumP45 As modEnums.qgReportAlignment
    Dim blnSendversion As Boolean
    Dim blnWindowState As Boolean
    Dim blnSuccess As Boolean
    Dim objCompanys As clsCompanys
    Dim objConfigurations As clsConfigurations
    Dim objUsers As clsUsers
    Dim dtmToday As Date
    Dim intButtonPressed As Integer
    Dim intDateResponse As Integer
    Dim lngRecordValue As Long
    Dim enumCursorLocation As ADODB.CursorLocationEnum
    Dim DemoEndDateLong As Integer
    Dim intBackupResponse As Integer
    Dim intCursor As Integer
    Dim lngTimeDelay As Long
    Dim intSecondsFromArChange As Integer
    Dim objEmployee As clsEmployee
    Dim colOpenForms As System.Windows.Forms.FormCollection
    Dim objFrmLoad As frmLoad
    Dim objMDI As frmMDI
    Dim objUser As clsUser
    Dim strVersionResponseString As String
    Dim strDBVersion As String
    Dim strEXEversion As String
    Dim strMessage As String
    Dim strUpgradeMessage As String
    Dim strPrompt As String
    Dim strWindowsVersionCheck As String
    Dim strAppPath As String
    Dim objVersionResponder As Process
    Dim objVersionResponderNewBulletin As Process
    Dim objFrmMain As frmMain

    ' Must run before any form is created, because Windows Forms refuses to change this mode once
    ' a window exists. With ThrowException, an unhandled exception in a form event is not routed
    ' to a ThreadException handler.
    System.Windows.Forms.Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)

    ' From here on any runtime error, including format errors while reading ini values and failed
    ' database calls, transfers control to L4. There is no Resume, so Main finishes after the
    ' handler runs.
    On Error GoTo L4

    ' Captured once so the trial-days count and the system-date prompt use the same day even if
    ' midnight passes during start-up.
    dtmToday = Today

    ' Every later setting writes into this one instance, so it must exist before the first ini
    ' value or database result is stored.
    gobjGlobalData = New clsGlobalData

    gobjMessage = New VALDEVEL.Message.clsMessage

    gobjGlobalData.TALMEVIKSystemDate = Today
    gobjGlobalData.DateSeparator = DateSeparator()


    ' Built by joining a fixed year, a hyphen and that year plus one, so the stored value always
    ' has the form year-nextyear.
    gobjGlobalData.EYUTaxYear = "2017-" & (Val("2017") + 1).ToString()

    gobjGlobalData.EmployeeSelectionType = clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers

    ' Each message box guarded like this appears only when a folder with this name sits beside the
    ' executable. The same test repeats throughout Main as a step trace and changes no state.
    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Start Main")
    End If

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Check Payroll ini")
    End If

    '---------------------------------------------------------------
    'The payroll.ini file must be in the datafiles folder of the application
    '---------------------------------------------------------------
    If Not File.Exists(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini") Then

      ' Reached only when payroll.ini is missing. The executable's file name picks which help-desk
      ' text is shown. Contains is case-sensitive and the branches are tried in order, so a name
      ' matching none of the three substrings gets the last message.
      strCurrentDB = Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)

      If strCurrentDB.Contains("GALRALIA") Then
        strMessage = My.Application.Info.DirectoryPath & "\Payroll.ini is missing" & vbNewLine & vbNewLine & _
                     "Please contact the Help Desk for assistance on 0117 4960777."
      ElseIf strCurrentDB.Contains("DD") Then
        strMessage = My.Application.Info.DirectoryPath & "\Payroll.ini is missing" & vbNewLine & vbNewLine & _
                     "Please contact the Help Desk for assistance on 0845 4960170."
      ElseIf strCurrentDB.Contains("pastel") Then
        strMessage = My.Application.Info.DirectoryPath & "\Payroll.ini is missing" & vbNewLine & vbNewLine & _
                     "Please contact the Help Desk for assistance on 0161 4960040."
      Else
        strMessage = My.Application.Info.DirectoryPath & "\Payroll.ini is missing" & vbNewLine & vbNewLine & _
                     "Please contact the Help Desk for assistance on 0117 4960747."
      End If

      ' End stops the process at once. No form is closed and the L4 handler does not run.
      MsgBox(strMessage, MsgBoxStyle.Exclamation, "Payroll.ini Check")
      End

    End If

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Before frmInitial.Show()")
    End If

    ' Shown modeless so start-up continues. The DoEvents call that follows lets the form paint
    ' before the long, single-threaded work below blocks the message loop.
    frmInitial.Show()

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("After frmInitial.Show()")
    End If

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Before System.Windows.Forms.Application.DoEvents()")
    End If

    System.Windows.Forms.Application.DoEvents()

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("After System.Windows.Forms.Application.DoEvents()")
    End If

    '---------------------------------------------------------------
    'Get database Name from the executable name
    '---------------------------------------------------------------
    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Before Get database name")
    End If

    blnSuccess = GetDatabaseName(strDatabaseName)

    ' Drops the last four characters and upper-cases the rest. A 12-character name keeps its first
    ' 8 characters, so "abcdefgh.xyz" becomes "ABCDEFGH". A name shorter than four characters
    ' makes Left receive a negative length, which raises an error and goes to L4.
    gobjGlobalData.AppVariant = UCase(Left(strDatabaseName, Len(strDatabaseName) - 4))

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Get time delay")
    End If

    ' Val reads leading digits and stops at the first non-digit. "45s" gives 45, and text that
    ' starts with a letter gives 0. The 300 default applies only when the key itself is absent.
    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "TimeDelay", strTimeDelay) Then
      lngTimeDelay = CLng(Val(strTimeDelay))
    Else
      lngTimeDelay = 300
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UmbrellaTimeDelay", strUmbrellaTimeDelay) Then
      ' Same Val conversion as the time delay. A missing key gives 0 instead of leaving the
      ' previous value.
      gobjGlobalData.UmbrellaTimeDelay = CInt(Val(strUmbrellaTimeDelay))
    Else
      gobjGlobalData.UmbrellaTimeDelay = 0
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MarginAdj", strMarginAdj) Then
      ' The comparison is case-sensitive, so "y" counts as False. When the key is absent the
      ' global keeps whatever value it already had, which differs from settings such as
      ' GrossUpIfNegativeTax that are always assigned.
      If strMarginAdj = "Y" Then
        gobjGlobalData.MarginAdj = True
      Else
        gobjGlobalData.MarginAdj = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "CloseAllFaster", strCloseFast) Then
      ' Upper-cased first, so "y" and "Y" both switch this on. Several other Y/N keys in this file
      ' compare without upper-casing.
      If strCloseFast.ToUpper() = "Y" Then
        gobjGlobalData.CloseAllFaster = True
      Else
        gobjGlobalData.CloseAllFaster = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "SubmitNow", strSubmitNow) Then
      If strSubmitNow.ToUpper() = "Y" Then
        gobjGlobalData.SubmitNow = True
      Else
        gobjGlobalData.SubmitNow = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "PortalPayslipJobThreshold", strBatchThreshold) Then
      ' Convert.ToInt32 raises an error on an empty or non-numeric value, so a malformed threshold
      ' sends start-up to L4. Only a missing key uses the 100 default.
      gobjGlobalData.PortalPayslipJobThreshold = Convert.ToInt32(strBatchThreshold)
    Else
      gobjGlobalData.PortalPayslipJobThreshold = 100
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "ShowEYUOption", strShowEYUOption) Then
      If strShowEYUOption = "Y" Then
        gobjGlobalData.ShowEYUOption = True
      Else
        gobjGlobalData.ShowEYUOption = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "PayslipNameFormat", strPayslipNameFormat) Then
      ' Copied as raw text only when the key exists. Otherwise the global value is not touched.
      gobjGlobalData.PayslipNameFormat = strPayslipNameFormat
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "GrossUpIfNegativeTax", strGrossUpIfNegativeTax) Then
      If strGrossUpIfNegativeTax = "Y" Then
        ' Stored as a string. CStr(True) gives "True" and CStr(False) gives "False", so readers
        ' must compare against those words. A missing key is written as "False" too.
        gobjGlobalData.GrossUpIfNegativeTax = CStr(True)
      Else
        gobjGlobalData.GrossUpIfNegativeTax = CStr(False)
      End If
    Else
      gobjGlobalData.GrossUpIfNegativeTax = CStr(False)
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "NoRightMarginQC01", strNoRightMarginQC01) Then
      If strNoRightMarginQC01 = "Y" Then
        gobjGlobalData.NoRightMarginQC01 = True
      Else
        gobjGlobalData.NoRightMarginQC01 = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "NewMailerPayslip", strNewMailerPayslip) Then
      If strNewMailerPayslip = "Y" Then
        gobjGlobalData.NewMailerPayslip = True
      Else
        gobjGlobalData.NewMailerPayslip = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "RTISubDelay", intRTISubDelay) Then
      gobjGlobalData.RTISubDelay = intRTISubDelay
    End If

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Get cursor location")
    End If

    ' Replaces the global API version only when the key exists. The "1" set earlier in the local
    ' variable never reaches the global on its own.
    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "APIVersion", strAPIVersion) Then
      gobjGlobalData.APIVersion = strAPIVersion
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "IRRemPrinter", strIRRemPrinter) Then
      If strIRRemPrinter = "Y" Then
        gobjGlobalData.IRRemPrinter = True
      Else
        gobjGlobalData.IRRemPrinter = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "QC01Landscape", strQC01Landscape) Then
      If strQC01Landscape = "Y" Then
        gobjGlobalData.QC01Landscape = True
      Else
        gobjGlobalData.QC01Landscape = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "IgnorePaperOrientation", strIgnorePaperOrientation) Then
      If strIgnorePaperOrientation = "Y" Then
        gobjGlobalData.IgnorePaperOrientation = True
      Else
        gobjGlobalData.IgnorePaperOrientation = False
      End If
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "DisableDisposeReport", strDisableDisposeReport) Then
      If strDisableDisposeReport = "Y" Then
        gobjGlobalData.DisableDisposeReport = True
      Else
        gobjGlobalData.DisableDisposeReport = False
      End If
    End If

    'Set cursor location from ini file
    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "CursorLocation", strCursorLocation) Then
      ' Any value other than SERVER, in any case, falls back to the client-side cursor, as does a
      ' missing key. "Server" selects server-side and "srv" selects client-side.
      If strCursorLocation.ToUpper() = "CLIENT" Then
        enumCursorLocation = ADODB.CursorLocationEnum.adUseClient
      ElseIf strCursorLocation.ToUpper() = "SERVER" Then
        enumCursorLocation = ADODB.CursorLocationEnum.adUseServer
      Else
        enumCursorLocation = ADODB.CursorLocationEnum.adUseClient
      End If
    Else
      enumCursorLocation = ADODB.CursorLocationEnum.adUseClient
    End If

    If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UseCrystalDotmatrixPayslip", strUseCrystalDotmatrixPayslip) Then
      If strUseCrystalDotmatrixPayslip = "Y" Then
        gobjGlobalData.UseCrystalDotmatrixPayslip = True
      Else
        gobjGlobalData.UseCrystalDotmatrixPayslip = False
      End If
    End If

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("After Get database name")
    End If

    ' A fresh variant object with a generic title exists before the connection, so its title is
    ' readable during connection and start-up messages. SetApplicationVariant then fills in the
    ' real variant below.
    gobjGlobalData.CurrentVariant = New clsVariant
    gobjGlobalData.CurrentVariant.ApplicationTitle = "Payroll Database Connection"

    ' The data-access object is configured with the delay and cursor location before the first
    ' connection and query. Every later TorteTec call goes through this instance.
    gobjCYRITO = New clsQTACBL
    gobjCYRITO.TimeDelay = lngTimeDelay
    gobjCYRITO.CursorLocationProperty = enumCursorLocation

    If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
      MsgBox("Prepare to connect to DB")
    End If

    ' Everything that needs the database sits inside this branch. On failure only the message at
    ' the bottom runs.
    If ConnectToDatabase() Then

      ' The portal account is read through the ini settings and the database, so only once both are known to work.
      gobjGlobalData.CustomerId = objAccount.GetPortalAccountRow()

      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("Connection successful")
      End If

      objConfigurations = New clsConfigurations
      ' Loads every configuration row in ascending order, and Item(1) takes the first because the
      ' collection is indexed from 1. If the call returns False, CurrentConfiguration is left
      ' unset here, yet later steps read its Version, ReportInitialise and date fields without a
      ' check.
      If gobjCYRITO.TorteTecSelectEntities("Configuration", _
                                            TorteTecFieldSelectionEnum.qgFieldsAll, _
                                            objConfigurations, _
                                            Nothing, _
                                            TorteTecSortOrderEnum.qgAscending) Then

        gobjGlobalData.CurrentConfiguration = objConfigurations.Item(1)

      End If

      objLUTaxYears = New clsLUTaxYears
      ' Keeps only the tax year of the latest row. If the select fails, TaxYear keeps its earlier
      ' value.
      If gobjCYRITO.TorteTecSelectEntityLatest("LUTaxYear", _
                                                TorteTecFieldSelectionEnum.qgFieldsAll, _
                                                objLUTaxYears) Then

        gobjGlobalData.TaxYear = objLUTaxYears.Item(1).TaxYear

      End If

      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("SetApplicationVariant()")
      End If

      'The below SetApplicationVariant function has been created
      'to set the current variant of the product and application title
      If SetApplicationVariant() Then

        ' The title the variant now carries is copied to the global title used by later message
        ' boxes.
        gobjGlobalData.ApplicationTitle = gobjGlobalData.CurrentVariant.ApplicationTitle

        ' The initial form is closed only when the variant was set. If SetApplicationVariant
        ' fails, it stays open and no splash or culture change happens.
        frmInitial.Close()

        '*****************************************************
        'S20423 Date format check
        '*****************************************************

        If System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern <> "dd/MM/yyyy" Then

          ' The warning compares the PC's own short-date pattern before the thread culture is
          ' overridden just below. The override affects only this thread and leaves the PC setting
          ' unchanged, which is why the user is still asked to fix it.
          Dim objWeblinkMsg As New frmWebLinkMsg

          objWeblinkMsg.lblHeaderTitle.Text = "Warning Message"
          objWeblinkMsg.txtMsg.Text = "  The date settings on this PC are not in the correct UK format." & vbNewLine & _
                                      "  Please adjust before continuing." & vbNewLine & vbNewLine & _
                                      "  If you are not sure how to do this please click here."

          objWeblinkMsg.txtLinkLabel.Text = "http://www.payroll-help.example/knowledgebase/region-settings/"

          objWeblinkMsg.ShowDialog()
          objWeblinkMsg = Nothing

        End If

        ' From here on, string-to-date conversions on this thread read day first. The year-end
        ' checks further down build strings such as day/month/year and compare them with Now, so
        ' they depend on this culture having been set.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB")

        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.DateSeparator = "/"
        ' The long pattern is set to the same short form, so long-date formatting on this thread
        ' also prints two-digit day, two-digit month and four-digit year with slashes.
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongDatePattern = "dd/MM/yyyy"
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Check if product is registered.")
        End If

        '*****************************************************
        'The below IsProductRegistered function has been created
        'to check if the product is registered
        blnSuccess = IsProductRegistered(objRegistration)

        'Splash form and help file depending on the Variant.
        Select Case gobjGlobalData.CurrentVariant.VariantType

          ' Shows the splash form for the variant modeless and picks its help file. The Select
          ' near the end of the registration section closes the same form. A variant value outside
          ' the four cases shows no splash.
          Case modEnums.qgVariant.qgTALMEVIK

            frmSplash.Show()
            intCursor = frmSplash.Handle.ToInt32()
            strApplicationHelp = My.Application.Info.DirectoryPath & "\TalmevikHelp.chm"

          Case modEnums.qgVariant.qgDD

            frmSplashDD.Show()
            intCursor = frmSplashDD.Handle.ToInt32()
            strApplicationHelp = My.Application.Info.DirectoryPath & "\DDPayHelp.chm"

          Case modEnums.qgVariant.qgGALRALIA

            frmSplashGalralia.Show()
            intCursor = frmSplashGalralia.Handle.ToInt32()
            strApplicationHelp = My.Application.Info.DirectoryPath & "\GalraliaPayHelp.chm"

          Case modEnums.qgVariant.qgPASTEL

            'Picture box to change as per Pastel variant
            frmSplashPastel.Show()
            intCursor = frmSplashPastel.Handle.ToInt32()
            strApplicationHelp = My.Application.Info.DirectoryPath & "\PastelPayHelp.chm"

        End Select

        'Help file.
        Select Case gobjGlobalData.CurrentVariant.VariantType

          ' Sets the help path again for three variants. qgPASTEL has no case here and keeps the
          ' path chosen in the Select above.
          Case modEnums.qgVariant.qgTALMEVIK

            strApplicationHelp = My.Application.Info.DirectoryPath & "\TalmevikHelp.chm"

          Case modEnums.qgVariant.qgDD

            strApplicationHelp = My.Application.Info.DirectoryPath & "\DDPayHelp.chm"

          Case modEnums.qgVariant.qgGALRALIA

            strApplicationHelp = My.Application.Info.DirectoryPath & "\GalraliaPayHelp.chm"

        End Select


        If Dir(strApplicationHelp) <> "" Then

        Else

        End If


        ' Lets the splash form paint before the version check blocks the thread.
        System.Windows.Forms.Application.DoEvents()

      End If

      'Set currentuser to nothing before login
      gobjGlobalData.CurrentUser = New clsUser()

      ' Only the integer minor versions read into these variables decide the path below. The
      ' returned strings are used just for messages and audit text. Both are read before the
      ' skip-folder test, so the skip branch can still display them.
      strDBVersion = DatabaseMajorMinorVersion(intMinorDBVersion)
      strEXEversion = EXEMajorMinorVersion(intMinorExeVersion, 0)

      'Skip the version test if there is a folder named
      '"SKIPDBVERSIONTEST" in the same location as the application
      If Directory.Exists(My.Application.Info.DirectoryPath & "\SKIPDBVERSIONTEST") = False Then

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Test version to see if database needs upgrading")
        End If

        ' An executable older than the database cannot be fixed here. The user is told, may open
        ' the update guide, the mismatch is audited, and the process ends whatever the user
        ' answers.
        If intMinorExeVersion < intMinorDBVersion Then

          If gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgGALRALIA Then
            strMessage = "The database version is more recent than the EXE version." & _
                    vbNewLine & vbNewLine & "You are running an old EXE version."
            strRemedy = "0117 4960777"
          ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgDD Then
            strMessage = "The database version is more recent than the EXE version." & _
                    vbNewLine & "You are running an old EXE version." & vbNewLine & vbNewLine & _
                    "Please contact the Help Desk on 0845 4960170 for the latest version of the EXE program."

          ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgPASTEL Then
            strMessage = "The database version is more recent than the EXE version." & _
                     vbNewLine & "You are running an old EXE version." & vbNewLine & vbNewLine & _
                     "Please contact the Help Desk on 0161 4960040 for the latest version of the EXE program."

          Else
            strRemedy = "0117 4960747"
            strMessage = "The database version is more recent than the EXE version." & _
                    vbNewLine & vbNewLine & "You are running an old EXE version."
          End If

          'Bug 4311 : Change made to display product name for linked applications
          strMessage = strMessage & vbNewLine & vbNewLine & _
                    "Do you wish to obtain the latest version of " & System.Windows.Forms.Application.ProductName & " ?"

          intButtonPressed = MsgBox(strMessage, MsgBoxStyle.YesNo, _
          gobjGlobalData.ApplicationTitle)

          If intButtonPressed = MsgBoxResult.Yes Then

            If objRegistration IsNot Nothing Then

              ' Builds an id from the first PIN group plus the first two characters of the second,
              ' so groups "AB12" and "345" give "AB1234". A second group shorter than two
              ' characters makes Substring raise an error and go to L4.
              If objRegistration.RegistrationPINGroup1 Is Nothing Then
                strRemedyKnowledgeBaseID = "100000"
              Else
                strRemedyKnowledgeBaseID = objRegistration.RegistrationPINGroup1 & objRegistration.RegistrationPINGroup2.Substring(0, 2)
              End If

            Else

              strRemedyKnowledgeBaseID = "100000"

            End If

            ' The form is created only for its window handle, which ShellExecute needs as the
            ' owner when it opens the address with the system's default handler. Both branches do
            ' the same thing.
            Dim objMyHMRCrequest As New frmHMRC

            If gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgGALRALIA Then
              ShellExecute(objMyHMRCrequest.Handle.ToInt32(), "open", "http://www.payroll-help.example/knowledgebase/update-guide/", vbNullString, "", 0)
              objMyHMRCrequest = Nothing
            Else
              ShellExecute(objMyHMRCrequest.Handle.ToInt32(), "open", "http://www.payroll-help.example/knowledgebase/update-guide/", vbNullString, "", 0)
              objMyHMRCrequest = Nothing
            End If

          End If

          ' The audit records the version numbers before End stops the process, so the mismatch is
          ' logged even when the user answers No.
          blnSuccess = InsertAuditRecord(-1, -1, "*** The database version is newer than the EXE version. " _
                        & "Database version: " & DatabaseVersion() & " Old Database version " & strDBVersion & ". EXE Version: " & EXEVersion() & " ***", "", "", "", True)
          End

        End If

        ' An executable newer than the database means an upgrade is due. Equal minor versions skip
        ' both branches and start-up continues.
        If (intMinorExeVersion > intMinorDBVersion) Then

          strUpgradeMessage = "The database is about to be updated." & vbNewLine & _
                        vbNewLine & "Would you like to take a backup before this update ?"

          intBackupResponse = MsgBox(strUpgradeMessage, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, gobjGlobalData.ApplicationTitle)

          'Bug 5576
          blnWindowState = True

          ' Yes offers a backup first, and No goes straight to the upgrade. A backup dialog that
          ' reports other users still logged on clears blnWindowState, which skips the upgrade
          ' entirely.
          Select Case intBackupResponse

            Case MsgBoxResult.Yes
              Dim objBackup As New frmBackup

              With objBackup

                ' Restore is disabled so this dialog can only take a backup, never overwrite the
                ' database about to be upgraded.
                .cmdRestore.Enabled = False
                .ShowDialog()

                If .OtherUsersLoggedOn = True Then
                  blnWindowState = False
                End If

                If .BackupTaken = True Then
                  blnBackupTaken = True
                End If

              End With

              objBackup = Nothing

            Case MsgBoxResult.No
              'Bug 5576
              Exit Select
            Case MsgBoxResult.Cancel
              Tidyup()
          End Select

          ' The connection is closed before the external upgrade program starts and reopened after
          ' it exits, so this process holds no open connection while the upgrade runs.
          If blnWindowState = True Then
            gobjCYRITO.TorteTecCloseConnection()
            If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
              MsgBox("Run database upgrade")
            End If

            Dim objDBUpgradeProcess As New Process

            strAppPath = My.Application.Info.DirectoryPath
            ' Path.Combine builds the full path from the application folder. HasExited is tested
            ' right after the start: a process already gone is treated as not having run, warns
            ' and ends. Otherwise WaitForExit blocks Main until the upgrade finishes.
            objDBUpgradeProcess = Process.Start(Path.Combine(strAppPath, "DatabaseUpgrade1819EXE.exe"))

            If objDBUpgradeProcess.HasExited Then
              strMessage = "The Database Upgrade could not be run"
              DisplayWarningMessage(strMessage)
              End
            Else
              objDBUpgradeProcess.WaitForExit()
            End If

            'Connect again to the DB.
            ConnectToDatabase()

            ' Configuration is read again after reconnecting so version and settings come from the
            ' upgraded database rather than the copy loaded before the upgrade.
            objConfigurations = New clsConfigurations

            If gobjCYRITO.TorteTecSelectEntities("Configuration", _
                                                  TorteTecFieldSelectionEnum.qgFieldsAll, _
                                                  objConfigurations, _
                                                  Nothing, _
                                                  TorteTecSortOrderEnum.qgAscending) Then

              gobjGlobalData.CurrentConfiguration = objConfigurations.Item(1)

            End If

            'Update Archive data
            If blnBackupTaken Then
              ' The archive date is updated only when the backup dialog above reported a backup
              ' taken.
              UpdateTheArchiveDate()
            End If

            'Check the DB has been updated..i.e. that the version # are equal
            'SDR0001933 Get the Major and Minor version of the Database that
            'has just been upgraded
            strNewDBVersion = DatabaseMajorMinorVersion(intMinorDBVersion)
            'SDR0001933 Get the Major and Minor version of the executable
            strEXEversion = EXEMajorMinorVersion(intMinorExeVersion, 0)

            ' After the upgrade both minor versions are read again. Any difference, such as
            ' executable 7 and database 6, means the upgrade did not reach the executable's level,
            ' so the user is warned, the failure is audited and the process ends.
            If intMinorExeVersion <> intMinorDBVersion Then

              If gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgGALRALIA Then
                strMessage = "The database version is older than the EXE version." & vbNewLine & _
                 "Please contact the Help Desk on 0117 4960777 for the latest version of the Database Upgrade program."

              ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgDD Then
                strMessage = "The database version is older than the EXE version." & vbNewLine & _
                 "Please contact the Help Desk on 0845 4960170 for the latest version of the Database Upgrade program."

              ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgPASTEL Then

                strMessage = "The database version is older than the EXE version." & vbNewLine & _
                            "Please contact the Help Desk on 0161 4960040 for the latest version of the Database Upgrade program."

              Else

                strMessage = "The database version is older than the EXE version." & vbNewLine & _
                "Please contact the Help Desk on 0117 4960747 for the latest version of the Database Upgrade program."

              End If

              DisplayWarningMessage(strMessage)

              blnSuccess = InsertAuditRecord(-1, -1, "*** The database version is older than the EXE version. " _
                        & "Database version: " & DatabaseVersion() & " Old Database version " & strDBVersion & ". EXE Version: " & EXEVersion() & " ***", "", "", "", True)
              End

            End If

            ' Records the old and new database versions together with the executable version.
            blnSuccess = InsertAuditRecord(-1, -1, "*** Database Upgraded to " _
                     & DatabaseVersion() & " from " & strDBVersion & ". EXE Version is " & EXEVersion() & " ***", "", "", "", True)
          End If

        End If

      Else

        ' This branch runs when the skip folder exists. No comparison or upgrade happens, and the
        ' version numbers are only displayed.
        MsgBox("Database full version number    = " & gobjGlobalData.CurrentConfiguration.Version _
        & vbNewLine & "Application full version number = " & My.Application.Info.Version.Major _
        & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision _
        & vbNewLine & "Database Minor version          = " & intMinorDBVersion _
        & vbNewLine & "Application Minor version       = " & intMinorExeVersion)

      End If

      intSecondsFromArChange = Second(Now)

      'Load MDI form
      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("Load frmMDI")
      End If

      ' The form is created here but not shown. The main form appears later through ShowMainForm.
      objMDI = New frmMDI

      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("After Load frmMDI")
      End If

      'Set OPHZ1 from settings, ie payroll.INI
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "ReportOPHZ1", enumOPHZ1) Then
        ' If the key is absent, the global keeps its own value rather than the qgCET value the
        ' local variable started with.
        gobjGlobalData.ReportOPHZ1 = enumOPHZ1
      End If

      'Set P45 setting from payroll.INI
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "ReportP45", enumP45) Then
        ' enumP45 has no explicit start value, so it is copied to the global only after a
        ' successful read.
        gobjGlobalData.ReportP45 = enumP45
      End If

      'Bug 5013 - Self Seal changes
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "QC21payslip2", strQC21payslip2) Then
        If strQC21payslip2 = "Y" Then
          gobjGlobalData.SelfSeal2 = True
        Else
          gobjGlobalData.SelfSeal2 = False
        End If
      End If

      'SDR0002663 Use crystal for P60
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UseCrystalP60", strCrystalP60) Then
        If strCrystalP60 = "Y" Then
          gobjGlobalData.CrystalP60 = True
        Else
          gobjGlobalData.CrystalP60 = False
        End If
      End If

      'SDR0002663 Use crystal for P45
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UseCrystalP45", strCrystalP45) Then
        If strCrystalP45 = "Y" Then
          gobjGlobalData.CrystalP45 = True
        Else
          gobjGlobalData.CrystalP45 = False
        End If
      End If

      'To use TalmevikPrinterForm, "UseTalmevikPrinterForm" setting is made as Y in payroll.ini
      If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UseTalmevikPrinterForm", strUseTalmevikPrinterForm) Then
        ' UCase makes this key case-insensitive, unlike the neighbouring Y/N keys that compare
        ' exactly.
        If UCase(strUseTalmevikPrinterForm) = "Y" Then
          gobjGlobalData.UseTalmevikPrinterForm = True
        Else
          gobjGlobalData.UseTalmevikPrinterForm = False
        End If
      End If

      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("Is product registered and does it have a valid PIN Number ?")
      End If

      ' After this call, blnRegistrationValid and blnUserLoggedOn choose between the normal
      ' sign-on path below and the registration-handling path in the Else branch.
      CheckRegistration(objRegistration, _
                        blnRegistrationValid, _
                        strRegistrationNumber, _
                        blnUserLoggedOn, _
                        intRegistrationValue)

      '*****************************
      'Get the User list.
      objUsers = New clsUsers

      'Bug 3465
      strWindowsVersionCheck = GetOSVersion()

      'SDR5037 Windows 98 and Windows Millennium do not initialise the reports
      If gobjGlobalData.CurrentConfiguration.ReportInitialise _
          And Not (strWindowsVersionCheck = "Windows 98") _
          And Not (strWindowsVersionCheck = "Windows Millennium") Then

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Before LoadReport")
        End If

        ' Reports are preloaded only when the configuration asks for it and the version string is
        ' neither of the two excluded names. In every other case an empty report-values object is
        ' created, so later code always finds an instance.
        LoadReport()

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("After LoadReport")
        End If

      Else
        gObjReportValues = New clsReportValues
      End If


      'Close the Splash screen
      Select Case gobjGlobalData.CurrentVariant.VariantType

        Case modEnums.qgVariant.qgTALMEVIK

          ' Closes whichever splash form the first variant Select opened. With a variant outside
          ' these cases nothing was shown and nothing is closed.
          frmSplash.Close()

        Case modEnums.qgVariant.qgDD

          frmSplashDD.Close()

        Case modEnums.qgVariant.qgGALRALIA

          frmSplashGalralia.Close()

        Case modEnums.qgVariant.qgPASTEL

          frmSplashPastel.Close()

      End Select


      ' Both flags true is the normal path: sign on, remove logo files, report demo days and set
      ' the title.
      If blnRegistrationValid And blnUserLoggedOn Then
        '***************************************************
        'Checks if the registration is valid and User have logged on.
        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Product is registered and does have a valid PIN Number ?")
        End If

        frmSignon.ShowDialog()

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("delete TalmevikLogo")
        End If

        strPath = My.Application.Info.DirectoryPath & "\"

        'Delete Temporary Logo files created each time a user logs on
        For lngRecordValue = 1 To 1000

          ' Files are numbered from 1 and deletion stops at the first missing number. If files 1,
          ' 2 and 4 exist, 1 and 2 are deleted, the loop ends at 3, and 4 remains. At most 1000
          ' files are removed.
          strTemporaryLogoFileName = gobjGlobalData.CurrentUser.PKUser & "TalmevikLogo" & lngRecordValue & ".bmp"
          strPathLogoName = strPath + strTemporaryLogoFileName

          If File.Exists(strPathLogoName) Then
            File.Delete(strPathLogoName)
          Else
            Exit For
          End If

        Next

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Pin Number check")
        End If

        'Pin Numbers which designates DEMO software
        If objRegistration.RegistrationPINGroup3 = "9666" _
            Or objRegistration.RegistrationPINGroup3 = "9966" Then

          If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Pin Number check2")
          End If

          ' The difference in OLE Automation date values is a count of days, which CInt rounds to
          ' the nearest whole number. An end date three days after today gives 3. On the end date
          ' itself it gives 0, which falls through to the expired message.
          DemoEndDateLong = CInt(gobjGlobalData.CurrentConfiguration.DemoEndDate.ToOADate() - dtmToday.ToOADate())

          If DemoEndDateLong > 0 Then

            DisplayInformationMessage("You have " & DemoEndDateLong & " days remaining of your trial period.")

          Else

            DisplayInformationMessage("Your trial period has expired." & vbNewLine & vbNewLine & _
                                    "Please contact TALMEVIK Sales on 0117 496 0500 to purchase a full license.")

          End If

        End If

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Pin Number check3")
        End If

        '**********************
        'Change the application title for Pastel variant based on Pin no.
        SetApplicationTitle(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3)

        If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
          MsgBox("Set application title")
        End If


      Else

        '**********************************************************
        objCompanys = New clsCompanys
        ' The success flag is not checked. The company count decides whether the start-up form
        ' runs, so an empty company table means a new database.
        gobjCYRITO.TorteTecSelectEntities("company", _
                                           TorteTecFieldSelectionEnum.qgFieldsAll, _
                                           objCompanys, _
                                           Nothing, _
                                           TorteTecSortOrderEnum.qgAscending)


        If objCompanys.Count = 0 Then

          '*****************************************
          'Load the start up screen
          Dim frmStartup As New frmStartup
          ' After the start-up dialog closes, every user flagged as supervisor is passed to
          ' SetUserToLoggedIn.
          frmStartup.ShowDialog()
          frmStartup = Nothing

          If gobjCYRITO.TorteTecSelectEntities("User", _
                                                TorteTecFieldSelectionEnum.qgFieldsAll, _
                                                objUsers, _
                                                Nothing, _
                                                TorteTecSortOrderEnum.qgAscending) Then

            For Each objUser In objUsers.CollectionObj

              If objUser.Supervisor Then

                Call SetUserToLoggedIn(objUser)

              End If

            Next

          End If

        End If

        ' Registration is checked again because the start-up form may have changed the stored
        ' registration. The fresh flags drive the demo-mode settings below.
        CheckRegistration(objRegistration, blnRegistrationValid, strRegistrationNumber, blnUserLoggedOn, intRegistrationValue)

        If blnRegistrationValid Then

          gobjGlobalData.DemoMode = False

        Else

          gobjGlobalData.DemoMode = True
          gobjGlobalData.AutoEnrolmentPIN = True

        End If

        ' Guarantees CurrentEmployee is never Nothing for code that runs before an employee is
        ' chosen.
        If gobjGlobalData.CurrentEmployee Is Nothing Then

          objEmployee = New clsEmployee
          gobjGlobalData.CurrentEmployee = objEmployee

        End If

        If Not blnRegistrationValid Then

          If Not blnRegistrationValid Then

            ' The configuration is reloaded so the trial-date test below sees the value currently
            ' stored, not the copy read before the version check.
            gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)

            'Start the trial period if it has not been set yet
            If Not (gobjGlobalData.CurrentConfiguration.DemoEndDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then

              Select Case gobjGlobalData.CurrentVariant.VariantType

                Case modEnums.qgVariant.qgTALMEVIK, modEnums.qgVariant.qgDD, modEnums.qgVariant.qgGALRALIA, modEnums.qgVariant.qgPASTEL

                  ' Only a DemoEndDate not later than the default-value constant counts as unset,
                  ' so an existing trial is never extended. A first run sets the end to 45 days
                  ' after today, which the demo-days message later reports as 45.
                  gobjGlobalData.CurrentConfiguration.DemoEndDate = DateAdd(DateInterval.Day, 45, dtmToday)

              End Select

              ' Only the DemoEndDate column is written, leaving the rest of the configuration row
              ' as stored.
              gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, _
                                                      clsQTACBL.enmConfigurationUpdateFields.DemoEndDate, _
                                                      intRowsUpdated)

            End If

            ' As on the empty-database path, each supervisor is passed to SetUserToLoggedIn
            ' without a sign-on dialog.
            If gobjCYRITO.TorteTecSelectEntities("User", _
                                                  TorteTecFieldSelectionEnum.qgFieldsAll, _
                                                  objUsers, _
                                                  Nothing, _
                                                  TorteTecSortOrderEnum.qgAscending) Then

              For Each objUser In objUsers.CollectionObj

                If objUser.Supervisor Then

                  Call SetUserToLoggedIn(objUser)

                End If

              Next

            End If

            ' The new registration carries only a third PIN group. Later lines read it for the
            ' responder fields, and with the first two groups empty the registration number
            ' becomes "NoRegNumber". The employee limit is set to 5.
            objRegistration = New clsRegistration
            objRegistration.RegistrationPINGroup3 = "9995"
            gobjGlobalData.RegistrationDetails = objRegistration
            gobjGlobalData.MaxEmployees = 5

          End If

        ElseIf Not blnUserLoggedOn Then

          ' Reached when registration is valid but the check reported no logged-on user. The user
          ' must enter a PIN before going on.
          strPrompt = "Warning : PIN number is invalid and therefore processing options cannot be determined. " _
                  & "To avoid file corruption enter a valid PIN number before allowing any users to use " & _
                  gobjGlobalData.CurrentVariant.ApplicationTitle

          'S20692 Pastel Application showing wrong application product version
          MsgBox(strPrompt, MsgBoxStyle.Critical, gobjGlobalData.CurrentVariant.ApplicationTitle)

          gobjGlobalData.DemoMode = False

          Dim objFrmRegistration As New frmRegistration
          objFrmRegistration.CalledFromMainForm = True
          objFrmRegistration.ShowDialog()

          ' Cancelling the registration form ends the process.
          If objFrmRegistration.CancelForm Then
            objFrmRegistration = Nothing
            End
          Else
            'Clean up
            objFrmRegistration = Nothing

            ' After a registration is entered, sign-on and the main form follow directly. Exit Sub
            ' then skips the system-date prompt, year-end messages, version responder and table
            ' processing.
            frmSignon.ShowDialog()

            ShowMainForm()

            Exit Sub
          End If

        End If

        objFrmLoad = Nothing
      End If

      If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
        MsgBox("Before use system date check")
      End If


      ' The prompt uses the date captured at the start of Main. Answering No calls Tidyup.
      If gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then

        strPrompt = "The system date is  " & dtmToday & ". Do you wish to continue?"
        intDateResponse = MsgBox(strPrompt, MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

        If intDateResponse = MsgBoxResult.No Then
          Tidyup()
        End If

      End If

      'B4057
      If Now > "01/03/" & Left("2019-04-05", 4) Then

        ' Reached only once Now is past the date built in the If above, parsed with the day-first
        ' culture forced earlier. The configuration flag can switch the message off.
        If gobjGlobalData.CurrentConfiguration.SuppressEOYMessage = False Then

          Dim rsCompanys As New ADODB.Recordset

          ' Fills the recordset with the companies the current user can view. The False argument
          ' is passed through unchanged.
          blnSuccess = ReturnCompaniesUserCanViewFaster(rsCompanys, False)

          ' BOF and EOF both true means the recordset is empty, so the scan is skipped.
          If Not (rsCompanys.BOF And rsCompanys.EOF) Then

            rsCompanys.MoveFirst()


            While rsCompanys.EOF = False

              ' The first company with a zero lngMigrationToNextTaxYear shows the message once.
              ' Exit While stops the scan, so several such companies still produce a single form.
              If rsCompanys.Fields("lngMigrationToNextTaxYear").Value = 0 Then

                Dim ftmEndOfYearMsg As New frmOrderMessage()

                'Bug 4644
                ftmEndOfYearMsg.SuppressEOYMessage = True

                ftmEndOfYearMsg.ShowDialog()
                ftmEndOfYearMsg = Nothing
                Exit While 'First get out of the while loop as the form has been processed
              End If

              rsCompanys.MoveNext()

            End While


          End If

          ' Closed whether or not rows were found, since the recordset was opened by the call
          ' above.
          rsCompanys.Close()


        End If


      End If


      '******************************************************************************
      'Bug 4176 Displaying a Message to all users when the
      'year end is about to run within a month
      If Now > "01/02/" & Left("2019-04-05", 4) Then


        'Bug 4644
        If gobjGlobalData.RegistrationDetails.LicenseExpiryDate < ("01/05/" & Left("2019-04-05", 4)) Then

          ' Shown only when the licence expiry date is before the date built on the line above,
          ' the configuration does not suppress order messages, and the variant is the one tested
          ' on this line.
          If gobjGlobalData.CurrentConfiguration.SuppressOrderMessage = False And gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgTALMEVIK Then


            Dim ftmEndOfYearMsg As New frmOrderMessage()

            'Bug 4644
            ftmEndOfYearMsg.SuppressOrderMessage = True

            ftmEndOfYearMsg.ShowDialog()
            ftmEndOfYearMsg = Nothing

          End If

        End If

      End If

      'SDR00005340 checking version reminder date
      If CDate2Julian(gobjGlobalData.CurrentConfiguration.VersionReminder) < CDate2Julian(Now) Then
        ' A reminder date earlier than today turns on the version request. Both sides go through
        ' CDate2Julian, so they are compared on the same scale.
        blnSendversion = True
      Else
        blnSendversion = False
      End If


      If gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgTALMEVIK Then
        strApplicationTitle = "TALMEVIK"

      ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgDD Then
        strApplicationTitle = "DIAMOND"
        ' The qgDD variant never sends the version request, whatever the reminder date.
        blnSendversion = False

      ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgGALRALIA Then
        strApplicationTitle = "GALRALIA"

      ElseIf gobjGlobalData.CurrentVariant.VariantType = modEnums.qgVariant.qgPASTEL Then
        strApplicationTitle = "PASTEL"

      End If

      ' The registration number joins PIN groups one and two. If both are empty, the length test
      ' below replaces it with "NoRegNumber".
      strRegistrationPINNumber = objRegistration.RegistrationPINGroup3
      strRegistrationNumber = objRegistration.RegistrationPINGroup1 & objRegistration.RegistrationPINGroup2

      strUsername = gobjGlobalData.CurrentConfiguration.UserName
      strPassword = gobjGlobalData.CurrentConfiguration.Password
      strDomain = gobjGlobalData.CurrentConfiguration.Domain
      strIPAddress = gobjGlobalData.CurrentConfiguration.IPAddress

      'Bug 4009, Update version if there is no reg no. in the Payroll.ini file.
      If strRegistrationNumber.Length = 0 Then
        strRegistrationNumber = "NoRegNumber"
      End If

      ' The version request goes only when the reminder is due and the signed-on user is a
      ' supervisor.
      If blnSendversion And gobjGlobalData.CurrentUser.Supervisor Then

        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\VersionResponder1819.exe") Then

          ' The fields are joined with commas and no escaping. A comma inside any value, such as
          ' the user name, shifts every later position. The tenth field is empty here and
          ' "BULLETIN" in the second request. The password field is left empty: the password is
          ' written to the program's standard input, where other users' process listings can't read it.
          strVersionResponseString = strRegistrationNumber & "," & strRegistrationPINNumber & "," _
                                      & strUsername & ",," & strDomain & "," & strIPAddress & "," & strEXEversion _
                                      & ",1819," & strApplicationTitle _
                                      & ",," & gobjGlobalData.CurrentUser.PKUser

          'Version Responder
          objVersionResponder = New Process()
          ' Path.Combine, as for the upgrade: Mono gives a started program the folder of the path as written.

          objVersionResponder = Process.Start(New ProcessStartInfo(Path.Combine(My.Application.Info.DirectoryPath, "VersionResponder1819.exe"), strVersionResponseString) With {.UseShellExecute = False, .RedirectStandardInput = True})
          ' Closing standard input after the single line tells the started program that no more
          ' input follows.
          objVersionResponder.StandardInput.WriteLine(strPassword)
          objVersionResponder.StandardInput.Close()

          ' Responding is read straight after start-up. When it is False, DoEvents lets this
          ' process handle pending window messages, and the child is not waited for.
          If objVersionResponder.Responding = False Then
            System.Windows.Forms.Application.DoEvents()
          End If

        End If

      End If
      '****************************************************
      'S4542 - Rebranding = New version responses
      If gobjGlobalData.CurrentVariant.VariantType <> modEnums.qgVariant.qgDD Then

        ' The bulletin request goes for every variant except qgDD, with no reminder or supervisor
        ' condition. It uses the same fields as the version request, but its tenth field is the
        ' word BULLETIN.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\VersionResponder1819.exe") Then

          strVersionResponseString = strRegistrationNumber & "," & strRegistrationPINNumber & "," _
                                      & strUsername & ",," & strDomain & "," & strIPAddress & "," & strEXEversion _
                                      & ",1819," & strApplicationTitle _
                                      & ",BULLETIN," & gobjGlobalData.CurrentUser.PKUser

          objVersionResponderNewBulletin = New Process()

          objVersionResponderNewBulletin = Process.Start(New ProcessStartInfo(Path.Combine(My.Application.Info.DirectoryPath, "VersionResponder1819.exe"), strVersionResponseString) With {.UseShellExecute = False, .RedirectStandardInput = True})
          objVersionResponderNewBulletin.StandardInput.WriteLine(strPassword)
          objVersionResponderNewBulletin.StandardInput.Close()

          If objVersionResponderNewBulletin.Responding = False Then

          End If

        End If

      End If

      'Updates the tables.db file
      Call ProcessSimplicityTables()

      'Bug 3828 DisplayEmployeesWithIncorrectTax function added
      DisplayEmployeesWithIncorrectTax()

      'Bug 3949
      'Populate tblBatchProcess in the employee database to start batch process of
      'Pension and QPAY process one by one
      PopulatetblBatchProcess()

      'Bug 4537
      'Automatically show the main form
      ShowMainForm()

      'Bringing the main form to the front
      If gobjGlobalData.CurrentUser.QPayMode = False Then
        ' Looks the form up by name among open forms. The result is Nothing when no form of that
        ' name is open, so Reset_Renamed runs only if ShowMainForm left one open.
        colOpenForms = System.Windows.Forms.Application.OpenForms
        objFrmMain = CType(colOpenForms("frmMain"), frmMain)
        If objFrmMain IsNot Nothing Then
          objFrmMain.Reset_Renamed()
        End If
        objFrmMain = Nothing
      End If

      ' Ensured again after the main form is shown, in case an earlier step cleared the current
      ' employee.
      If gobjGlobalData.CurrentEmployee Is Nothing Then

        objEmployee = New clsEmployee
        gobjGlobalData.CurrentEmployee = objEmployee

      End If

    Else

      ' There is no End here, so Main returns normally after this message.
      MsgBox("Could not connect to database")

    End If


    ' Keeps normal flow from falling into the error handler below.
    Exit Sub

' Reached by any runtime error after On Error GoTo L4. Err still describes the failure, and Main
' ends when the handler finishes.
L4:


    ' This matches the error text for that missing stored procedure. The upgrade program is
    ' started but not waited for. The warning shows only if the program is absent or has
    ' already exited.
    If Err.Description = "Could not find stored procedure 'qrySelectLUTaxYear'." Then

      ' The same warning text serves both failure cases below.
      strMessage = "There has been a problem carrying out Database Upgrade. " & _
                   "Please contact the helpdesk on 0117 4960747"

      Dim DBUpgradeProcess As New Process

      ' Without the upgrade program beside the executable only the warning is shown.
      If File.Exists(My.Application.Info.DirectoryPath & "\DatabaseUpgrade1819EXE.exe") Then

        DBUpgradeProcess = Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "DatabaseUpgrade1819EXE.exe"))

        If DBUpgradeProcess.HasExited Then

          DisplayWarningMessage(strMessage)

        End If

      Else

        DisplayWarningMessage(strMessage)

      End If


    Else

      'R9 change
      If UCase(Err.Source) = "GALNETEC" Then
        ' The source is renamed only when it equals GALNETEC in any case. Other sources are shown
        ' as raised.
        Err.Source = "modMain.Main"
      End If

      ' Shows whatever Err holds, with its source renamed above when it matched.
      DisplayErrorMessage(Err)

    End If

  End Sub

End Module
