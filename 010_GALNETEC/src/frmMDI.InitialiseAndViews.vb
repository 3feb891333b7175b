' Sets up the MDI parent window at startup and switches its menus, toolbar and docked child form
' between the start, payroll and activity views. Initialise sizes the window from payroll.ini or
' theme-based defaults, then sets the caption and labels, populates the form and picks the payroll
' or calculator option from the current user. It then calls SetUIStyle, which picks SetPayrollView
' or SetStartView from the feature set and UI style. SetStartView, SetPayrollView and
' SetActivityView each look up their child form among the open forms and record the view in
' gobjGlobalData.plView. Each then sets menu and toolbar visibility, colours the active button and
' docks the child form to fill this window.
Imports System.ComponentModel
Imports System.IO
Imports GALNETEC.modEnums
Imports GALNETEC.UserInterface
Imports GALNETEC.UserOptions
Imports GalneRen

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backed by mblnPopulated. Initialise sets it False before populating and True only after the
    ''' section sync, so it reads False while PopulateForm, SetUIStyle and SetNewCurrentSection run.
    ''' </summary>
    Public Property Populated() As Boolean
        Get
            Populated = mblnPopulated
        End Get
        Set(ByVal value As Boolean)
            mblnPopulated = value
        End Set
    End Property

    ''' <summary>
    ''' Plain wrapper over mlngModificationMode with no validation of the value assigned.
    ''' </summary>
    Public Property ModificationMode() As qgModificationModeEnum
        Get
            ModificationMode = mlngModificationMode
        End Get
        Set(value As qgModificationModeEnum)
            mlngModificationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new frmMain instance on every call and shows it without setting MdiParent, so
    ''' unlike SetPayrollView it is not docked inside this window.
    ''' </summary>
    Public Sub ShowMain()
        Dim frmMain As New frmMain
        frmMain.Show()
    End Sub

    ''' <summary>
    ''' Any runtime error jumps to PROC_ERR and is re-raised to the caller. CurrentVariant,
    ''' CurrentUser, CurrentCompany and CurrentConfiguration on gobjGlobalData are all read
    ''' directly, so they must be loaded before this runs.
    ''' </summary>
    Private Function Initialise() As Boolean
        '=======================================================
        'Purpose: Initialise this class module
        '=======================================================
        On Error GoTo PROC_ERR

        Dim strOS As String
        Dim strThemeActivated As String

        Dim lngScreenWidth As Long
        Dim lngScreenHeight As Long
        Dim strTemp As String
        Dim strTemp1 As String

        ' Both buffers start empty before GetINIFileString fills them with the MDIWidth and
        ' MDIHeight values.
        strTemp = ""
        strTemp1 = ""

        ' These message boxes appear only when a folder named "TALMEVIK DEV MSG" exists next to
        ' the executable.
        If Directory.Exists(String.Concat(My.Application.Info.DirectoryPath, "\TALMEVIK DEV MSG")) Then
            MsgBox("frmMDI.Initialise - Start")
        End If

        mstrDateSeparator = gobjGlobalData.DateSeparator

        Populated = False

        DisplayFormIcon(Me)

        'GET VERSION OF THE OS
        strOS = GetOSVersion()

        'SETTING MDI SCREEN HEIGHT/WIDTH
        With Me
            .Top = 0
            .Left = 0

            strThemeActivated = GetTheme()

            If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MDIWidth", strTemp) Then

                ' Val reads leading digits only, so an INI value of "1280px" gives 1280 and a
                ' non-numeric value such as "abc" gives 0.
                lngScreenWidth = Val(strTemp)

            Else
                ' BUG 2265 MDI window width & height has to be increased slightly for Vista due to  revised scroll bar arrangement.

                If strThemeActivated.Contains("Custom.theme") Then
                    Me.Width = 1032

                    'we expect to have this resolution
                    lngScreenWidth = 1032

                Else
                    ' The theme test matches "Custom.theme" anywhere in GetTheme's result. With it
                    ' the defaults are 1032 wide and 745 high, otherwise 1024 by 742.
                    lngScreenWidth = 1024

                End If

            End If

            If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MDIHeight", strTemp1) Then

                lngScreenHeight = Val(strTemp1)

            Else
                ' BUG 2265 MDI window width & height has to be increased slightly for Vista due to  revised scroll bar arrangement.
                If strThemeActivated.Contains("Custom.theme") Then
                    lngScreenHeight = 745

                Else
                    lngScreenHeight = 742

                End If
            End If

            ' Size is applied only after both lookups. With no INI keys and the custom theme the
            ' window ends up 1032 by 745.
            .Width = lngScreenWidth
            .Height = lngScreenHeight
        End With

        'SETTING CAPTION
        If gobjGlobalData.AutoEnrolmentPIN Then
            ' The caption gains " + Auto Enrolment" only when AutoEnrolmentPIN is true; otherwise
            ' it is the variant's title alone.
            Text = String.Concat(gobjGlobalData.CurrentVariant.ApplicationTitle, " + Auto Enrolment")
        Else
            Text = gobjGlobalData.CurrentVariant.ApplicationTitle
        End If

        ' Variant types 0 to 3 get the Payroll/Calculator wording on the option buttons and menu
        ' items. Any other type keeps the designer text.
        Select Case gobjGlobalData.CurrentVariant.VariantType

            Case 0, 1, 2, 3
                optQPay.Text = "&Payroll"
                optCyneTec.Text = "&Calculator"
                mnuCalculatorQpay.Text = "&Payroll Mode"
                mnuCalculatorCynetec.Text = "&Calculator Mode"

        End Select

        ' PopulateForm runs while Populated is still False.
        PopulateForm()

        ' Exactly one of the two options ends up checked, chosen by the user's QPayMode flag.
        If gobjGlobalData.CurrentUser.QPayMode = True Then
            optQPay.Checked = True
        Else
            optCyneTec.Checked = True
        End If

        ' The view is set after PopulateForm, so the chosen view is laid out over a populated
        ' form.
        SetUIStyle()

        'Check current User Section and current company is same or not
        If Not (gobjGlobalData.CurrentCompany.FKSection = gobjGlobalData.CurrentUser.FKCurrentSection) And gobjGlobalData.CurrentCompany.FKSection > 0 Then
            'Set Current User's current Section as Current Company's Section
            gobjGlobalData.CurrentUser.FKCurrentSection = gobjGlobalData.CurrentCompany.FKSection

            'Current User's current Section is set to Company's Section
            SetNewCurrentSection(CInt(gobjGlobalData.CurrentCompany.FKSection), False)
        End If

        ' The section sync just above runs only when the company's section is greater than zero
        ' and differs from the user's. For example, company section 5 with user section 3 moves
        ' the user to 5 and calls SetNewCurrentSection(5, False), while a company section of 0
        ' changes nothing.
        Populated = True

        ' These later steps, including the data security check for feature set 2, run after
        ' Populated is True.
        UnsetEAForSingleDirectors(True)

        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Then
            DataSecurityCheck()
        End If

        If gobjGlobalData.ShowCompany = True Then
            ' When ShowCompany is set, company maintenance opens straight on the General tab.
            mnuCompanyMaintenance(qgCompanyTabNumberEnum.qgTabGeneral)
        End If

        If Directory.Exists(String.Concat(My.Application.Info.DirectoryPath, "\TALMEVIK DEV MSG")) Then
            MsgBox("frmMDI.Initialise - End")
        End If

        Exit Function
PROC_ERR:
        ' The source is replaced only when it is "GALNETEC" in any letter case, so errors raised
        ' from elsewhere keep their own source. Raise passes the same number and description up to
        ' the caller.
        With Err
            '  Default error action
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.Initialise"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object holding True. Feature set 1 uses
    ''' UIStyle: Classic gives the payroll view and Modern gives the start view, and any other style
    ''' leaves the view unchanged. Every other feature set always gets the payroll view with the
    ''' modern toolstrip hidden.
    ''' </summary>
    Public Function SetUIStyle()
        Try

            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then

                If gobjGlobalData.UIStyle = PL.UserInterface.Enums.UIStyle.Classic Then

                    ToolStripModern.Visible = False
                    SetPayrollView()

                ElseIf gobjGlobalData.UIStyle = PL.UserInterface.Enums.UIStyle.Modern Then

                    MainMenu1.BackColor = Color.White
                    tbrMain.BackColor = Color.White

                    ToolStripModern.Visible = True

                    ' The frmMain default instance is created and shown while invisible, so it is
                    ' already loaded behind the start view.
                    With GALNETEC.frmMain
                        .Visible = False
                        .Show()
                    End With

                    SetStartView()

                End If

                ' Within feature set 1, My Activities shows unless the configuration's enmUIStyle
                ' is 1.
                MyActivitiesToolStripMenuItem.Visible = True
                If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then
                    If gobjGlobalData.CurrentConfiguration.enmUIStyle = 1 Then
                        MyActivitiesToolStripMenuItem.Visible = False
                    End If
                End If
            Else

                ToolStripModern.Visible = False
                SetPayrollView()

            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the open form count and names to debug output only; changes no form state and always
    ''' returns True.
    ''' </summary>
    Public Function DisplayOpenForms() As Boolean
        Dim openForms As FormCollection = Application.OpenForms
        Debug.Print(CStr(openForms.Count))
        For Each f As Form In openForms
            Debug.Print(f.Name)
        Next
        Return True
    End Function

    Public Function SetStartView()
        Try

            DisplayOpenForms()
            Dim openForms As FormCollection = Application.OpenForms()
            ' The lookup is by form Name and yields Nothing when no form of that name is open.
            frmMainModern = CType(openForms("frmMainModern"), frmMainModern)
            If frmMainModern Is Nothing Then
                Dim frm As New frmMainModern
            End If

            ' The current view is recorded before the layout changes below.
            gobjGlobalData.plView = PL.UserInterface.Enums.PLView.Start
            frmMainModern.WindowState = FormWindowState.Normal

            ' configure various settings
            With Me
                ' The start view keeps only the File, Admin and Help menus, disables the main
                ' toolbar and hides every item on it.
                .mnuFileMenu.Visible = True
                .mnuBureau.Visible = False
                .mnuCompanyMenu.Visible = False
                .mnuEmployee.Visible = False
                .mnuAutoEnrolmentMain.Visible = False
                .mnuReports.Visible = False
                .mnuAdminFBI.Visible = False
                .mnuCalculator.Visible = False
                .mnuAdminMenu.Visible = True
                .mnuSettings.Visible = False
                .mnuHelpmnu.Visible = True
                .mnuInvoicing.Visible = False
                .tbrMain.Enabled = False
                For Each tsi As ToolStripItem In tbrMain.Items
                    tsi.Visible = False
                Next
            End With

            With Me
                ' The payroll/calculator selector panel and its four combos are hidden here and
                ' shown again by the payroll and activity views.
                .pnlPayrollorCalculator.Visible = False
                .cboTaxYear.Visible = False
                .cboTaxYear.BackColor = Color.White
                .cboPayFrequency.Visible = False
                .cboPayFrequency.BackColor = Color.White
                .cboNICalc.Visible = False
                .cboNICalc.BackColor = Color.White
                .cboCalcType.Visible = False
                .cboCalcType.BackColor = Color.White

                ' The active view's button is coloured #842D91 and the other two #448EEF; the
                ' other views use the same scheme.
                .btnStart.BackColor = ColorTranslator.FromHtml("#842D91")
                .btnPayroll.BackColor = ColorTranslator.FromHtml("#448EEF")
                .btnActivities.BackColor = ColorTranslator.FromHtml("#448EEF")

            End With

            ' The child is made borderless with no control box. MdiParent is set before Show so it
            ' opens inside this window and fills it.
            With GALNETEC.frmMainModern
                .ControlBox = False
                .FormBorderStyle = FormBorderStyle.None
                .MaximizeBox = False
                .MinimizeBox = False
                .StartPosition = FormStartPosition.WindowsDefaultBounds

                .MdiParent = Me
                .Dock = DockStyle.Fill

                .Visible = True
                .Show()
                .Select()
            End With

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Only shows a message naming the view and the company key, then returns True. It changes no
    ''' view state.
    ''' </summary>
    Public Function TestView(ByVal venmPLView As GalneRen.PL.UserInterface.Enums.PLView, ByVal vlngPKCompany As Integer)
        Try

            Select Case venmPLView
                Case PL.UserInterface.Enums.PLView.Start
                    MessageBox.Show("Start, lngPKCompany = " & vlngPKCompany.ToString)
                Case PL.UserInterface.Enums.PLView.Payroll
                    MessageBox.Show("Payroll, lngPKCompany = " & vlngPKCompany.ToString)
                Case PL.UserInterface.Enums.PLView.Activity
                    MessageBox.Show("Activity, lngPKCompany = " & vlngPKCompany.ToString)

            End Select

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unlike the start view, this enables MainMenu1 and the toolbar and makes every toolbar item
    ''' and listed menu visible, including Invoicing.
    ''' </summary>
    Public Function SetPayrollView()
        Try

            DisplayOpenForms()
            Dim openForms As FormCollection = Application.OpenForms()
            frmMain = CType(openForms("frmMain"), frmMain)
            If frmMain Is Nothing Then
                Dim frm As New frmMain
            End If

            gobjGlobalData.plView = PL.UserInterface.Enums.PLView.Payroll
            frmMain.WindowState = FormWindowState.Normal
            ' configure various settings
            With Me
                .MainMenu1.Enabled = True
                .tbrMain.Enabled = True
                .mnuFileMenu.Visible = True
                .mnuBureau.Visible = True
                .mnuCompanyMenu.Visible = True
                .mnuEmployee.Visible = True
                .mnuAutoEnrolmentReports.Visible = True
                .mnuReports.Visible = True
                .mnuAdminFBI.Visible = True
                .mnuCalculator.Visible = True
                .mnuAdminMenu.Visible = True
                .mnuSettings.Visible = True
                .mnuHelpmnu.Visible = True
                .mnuInvoicing.Visible = True
                For Each tsi As ToolStripItem In tbrMain.Items
                    tsi.Visible = True
                Next
            End With

            With Me
                .pnlPayrollorCalculator.Visible = True
                .cboTaxYear.Visible = True
                .cboPayFrequency.Visible = True
                .cboNICalc.Visible = True
                .cboCalcType.Visible = True
                .cboTaxYear.BackColor = Color.White
                .cboPayFrequency.BackColor = Color.White
                .cboNICalc.BackColor = Color.White
                .cboCalcType.BackColor = Color.White

                .btnStart.BackColor = ColorTranslator.FromHtml("#448EEF")
                .btnPayroll.BackColor = ColorTranslator.FromHtml("#842D91")
                .btnActivities.BackColor = ColorTranslator.FromHtml("#448EEF")
            End With

            ' frmMain keeps its own border and control box settings; only the parent and docking
            ' are set here.
            With GALNETEC.frmMain
                .MdiParent = Me
                .Dock = DockStyle.Fill
                .Visible = True
                .Show()
                .Select()
            End With

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same layout as the payroll view except that Invoicing is hidden and the Activities button is
    ''' highlighted.
    ''' </summary>
    Public Function SetActivityView()
        Try

            DisplayOpenForms()
            Dim openForms As FormCollection = Application.OpenForms()
            frmUserActivity = CType(openForms("frmUserActivity"), frmUserActivity)
            If frmUserActivity Is Nothing Then
                Dim frm As New frmUserActivity
            End If

            frmUserActivity.WindowState = FormWindowState.Normal

            gobjGlobalData.plView = PL.UserInterface.Enums.PLView.Activity

            With Me
                .MainMenu1.Enabled = True
                .tbrMain.Enabled = True
                .mnuFileMenu.Visible = True
                .mnuBureau.Visible = True
                .mnuCompanyMenu.Visible = True
                .mnuEmployee.Visible = True
                .mnuAutoEnrolmentReports.Visible = True
                .mnuReports.Visible = True
                .mnuAdminFBI.Visible = True
                .mnuCalculator.Visible = True
                .mnuAdminMenu.Visible = True
                .mnuSettings.Visible = True
                .mnuHelpmnu.Visible = True
                .mnuInvoicing.Visible = False
                For Each tsi As ToolStripItem In tbrMain.Items
                    tsi.Visible = True
                Next
            End With

            With Me
                .pnlPayrollorCalculator.Visible = True
                .cboTaxYear.Visible = True
                .cboPayFrequency.Visible = True
                .cboNICalc.Visible = True
                .cboCalcType.Visible = True
                .cboTaxYear.BackColor = Color.White
                .cboPayFrequency.BackColor = Color.White
                .cboNICalc.BackColor = Color.White
                .cboCalcType.BackColor = Color.White

                .btnStart.BackColor = ColorTranslator.FromHtml("#448EEF")
                .btnPayroll.BackColor = ColorTranslator.FromHtml("#448EEF")
                .btnActivities.BackColor = ColorTranslator.FromHtml("#842D91")
            End With

            With GALNETEC.frmUserActivity
                .ControlBox = False
                .FormBorderStyle = FormBorderStyle.None
                .MaximizeBox = False
                .MinimizeBox = False
                .StartPosition = FormStartPosition.WindowsDefaultBounds

                .MdiParent = Me
                .Dock = DockStyle.Fill

                .Visible = True
                .Show()
                .Select()
            End With

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each case only creates a local form and sets MainMenu1 and tbrMain enabled, which is true
    ''' for Payroll alone. Whatever the view, the frmMain default instance is then docked.
    ''' Exceptions are shown through gobjMessage rather than rethrown, and blnStatus is never
    ''' changed, so every path returns False.
    ''' </summary>
    Public Function SetView(ByVal venmPLView As GalneRen.PL.UserInterface.Enums.PLView)
        Dim blnStatus As Boolean = False

        Try

            Select Case venmPLView
                Case PL.UserInterface.Enums.PLView.Start

                    Dim frmMainModern = New frmMainModern
                    MainMenu1.Enabled = False
                    tbrMain.Enabled = False

                Case PL.UserInterface.Enums.PLView.Payroll
                    Dim frmMain = New frmMain
                    MainMenu1.Enabled = True
                    tbrMain.Enabled = True

                Case PL.UserInterface.Enums.PLView.Activity

                    Dim frmUserActivity = New frmUserActivity
                    MainMenu1.Enabled = False
                    tbrMain.Enabled = False

            End Select

            With GALNETEC.frmMain
                .MdiParent = Me
                .Dock = DockStyle.Fill
                .Show()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)

        End Try

        Return blnStatus

    End Function
End Class
