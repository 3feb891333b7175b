' Menu handlers on the main MDI form that each start one pay-period or payment-method report by
' filling a clsReportValues and passing it to InitReport, with Nothing as the second argument.
' Most handlers read the selected node of the tvwCompany tree on the open frmMain form. When that
' node's name starts with "Level", they pass the values to PopDeptDivLocForRptVal before the
' report starts, and the label reports also handle company and employee nodes. Every handler that
' builds values takes CompanyId from gobjGlobalData.CurrentCompany and chooses the report only by
' the numeric ReportId it sets. Most handlers send errors to a local label that renames a
' "GALNETEC" source after the handler and shows the error through DisplayErrorMessage; the GL
' report also raises the shared GLCodeNegateDeduction flag while it runs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CYRITO
Imports GalneRen.Payroll
Imports VALRAVAN
Imports IXVENOR
Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts report 29. It is the only handler here that changes shared state,
    ''' GLCodeNegateDeduction, around the InitReport call.
    ''' </summary>
    Public Sub mnuReportsPayperiodGLReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodGLReport.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        ' The flag lives on the shared gobjGlobalData object, so it is set before InitReport and
        ' stays True for anything that reads it during that call. Both the normal exit and
        ' ErrHandler set it back to False, so reports opened later see False.
        gobjGlobalData.GLCodeNegateDeduction = True
        Dim objReportValues As New clsReportValues
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        ' This lookup chain goes by control name and needs frmMain to be open with fraTreeView
        ' holding tvwCompany. If any link is missing, an error is raised and control jumps to
        ' ErrHandler before any report values are used.
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        ' If the tree has no selected node, SelectedNode is Nothing and reading Name raises an
        ' error, so no report opens and ErrHandler runs instead.
        Dim selName As String = objTree.SelectedNode.Name

        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 29

        ' The length test comes first because Substring(0, 5) raises an error on strings shorter
        ' than five characters. For example, "Level2" passes both tests and gets the department
        ' filter, while a three-character name skips the inner test entirely.
        If selName.Length > 4 Then
            If selName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        ' The values object is fully set up at this point; InitReport gets it together with
        ' Nothing, as in every other handler in this file.
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        gobjGlobalData.GLCodeNegateDeduction = False
        Exit Sub
ErrHandler:
        With Err()
            ' Errors whose Source is "GALNETEC" in any case are relabelled with this method's name.
            ' Any other Source is kept, so the message still points to where the error began.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodGLReport_Click"
        End With

        ' The Source has already been renamed above, so the message shows either this handler's
        ' name or the source the error came from.
        DisplayErrorMessage(Err())
        ' The flag is cleared only after DisplayErrorMessage returns, so it stays True until the
        ' error has been shown.
        gobjGlobalData.GLCodeNegateDeduction = False
    End Sub

    ''' <summary>
    ''' Starts report 105. It is the only handler that builds values without reading the tree, so it
    ''' runs for the whole current company with no level filter, even when no tree node is selected.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymentList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymentList.Click
        On Error GoTo ErrHandler

        Dim objReportValues As New clsReportValues

        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 105
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymentList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 49, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymentSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymentSummary.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues

        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        If selName.Length > 4 Then
            If selName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        ' ReportId is assigned after PopDeptDivLocForRptVal, so any ReportId that call might set
        ' is replaced with 49.
        objReportValues.ReportId = 49
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymentSummary_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 67 from the tree selection.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodAutomatedPaymentList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodAutomatedPaymentList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler


        Dim objReportValues As New clsReportValues
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 67
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    ' PopDeptDivLocForRptVal gets the same object the With block targets, so it
                    ' works on values that already hold CompanyId and ReportId 67.
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodAutomatedPaymentList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Menu entry for report 68. The work is done in mnuReportsPayperiodPaymethodAutopaylistRun so
    ''' that it can also be started without event arguments.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodAutopaylist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodAutopaylist.Click
        On Error GoTo ErrHandler

        ' Run has its own error handler, so errors inside it are shown there and do not come back
        ' to this handler's ErrHandler.
        mnuReportsPayperiodPaymethodAutopaylistRun()
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodAutopaylist_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Builds and starts report 68 from the current tree selection. It needs frmMain's tree to be
    ''' present, just as the click handler does.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodAutopaylistRun()
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler

        Dim objReportValues As New clsReportValues
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 68
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            ' The click handler's name is used as the Source here, so an error reads the same
            ' whether the report was started from the menu or by a direct call to this method.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodAutopaylist_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 23, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodAutopaySubmission_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodAutopaySubmission.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 23
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodAutopaySubmission_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' This handler has no error handler of its own. OpenBacsExportForm supplies one, and calling
    ''' it with no argument makes the BACS list use the tree selection.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodBACSList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodBACSList.Click


        OpenBacsExportForm()

    End Sub

    ''' <summary>
    ''' Wrapper that passes objSelection through unchanged. Errors inside
    ''' mnuReportsPayperiodPaymethodBACSListClick are handled by that method, so this ErrHandler
    ''' only sees errors raised by the call itself.
    ''' </summary>
    Public Sub OpenBacsExportForm(Optional objSelection As clsSelectionActivity = Nothing)
        On Error GoTo ErrHandler

        mnuReportsPayperiodPaymethodBACSListClick(objSelection)
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodBACSList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 24 in one of two modes. With no objSelection, it uses the tree selection as
    ''' the other handlers do. With an objSelection, it ignores the tree and hands the selection
    ''' activity to the report values.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodBACSListClick(Optional objSelection As clsSelectionActivity = Nothing)
        Dim objTree As New System.Windows.Forms.TreeView
        Dim frms As System.Windows.Forms.FormCollection
        Dim objReportValues As clsReportValues
        ' selName starts as an empty string so that it has a value even in selection mode, where
        ' the tree is never read.
        Dim selName As String = ""

        On Error GoTo ErrHandler

        ' The tree is read only when no selection activity is given, so callers that pass one need
        ' neither frmMain's tree nor a selected node.
        If objSelection Is Nothing Then
            frms = System.Windows.Forms.Application.OpenForms
            objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
            selName = objTree.SelectedNode.Name
        End If

        objReportValues = New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 24
            ' In selection mode the level filter is skipped completely, even if a "Level" node
            ' happens to be selected in the tree.
            If objSelection Is Nothing Then
                If selName.Length > 4 Then
                    If selName.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            Else
                ' Both the object and the SelectionActivity flag are set together, so the report
                ' values carry the selection and the marker that it is in use.
                .SelectionActivityObject = objSelection
                .SelectionActivity = True
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodBACSListClick"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 22, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodBankGiroList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodBankGiroList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 22
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodBankGiroList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Menu entry for report 25. It follows the same split as the autopay list, and errors inside
    ''' the Run method are handled there.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodBOBSList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodBOBSList.Click
        On Error GoTo ErrHandler

        mnuReportsPayperiodPaymethodBOBSListRun()
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodBOBSList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Builds and starts report 25 from the tree selection. Its errors are labelled with the click
    ''' handler's name.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodBOBSListRun()
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 25
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodBOBSList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 17. As in the payment summary, ReportId is set after the level filter, so any
    ''' value the filter call gives it is replaced.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodCashReceiptList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodCashReceiptList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        If selName.Length > 4 Then
            If selName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        objReportValues.ReportId = 17
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodCashReceiptList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 20, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodChequeList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodChequeList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler

        Dim objReportValues As New clsReportValues
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 20
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodChequeList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 26. It is the only handler that calls PopDeptDivLocForRptVal before setting
    ''' CompanyId.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodCoinAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodCoinAnalysis.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues

        If selName.Length > 4 Then
            If selName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        ' CompanyId and ReportId are both written after the level filter call, so either one set
        ' by that call is replaced here.
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = 26
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodCoinAnalysis_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 36, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodFaxpayList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodFaxpayList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 36
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodFaxpayList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 21, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodGiros_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodGiros.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 21
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodGiros_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 45, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodPayflowlist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodPayflowlist.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 45
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodPayflowlist_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 37, using the tree selection for the level filter.
    ''' </summary>
    Public Sub mnuReportsPayperiodPaymethodTelepayList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPaymethodTelepayList.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler

        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 37
            If selName.Length > 4 Then
                If selName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPaymethodTelepayList_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 16. Unlike the payment-method handlers, it also reacts to company and employee
    ''' nodes.
    ''' </summary>
    Public Sub mnuReportsPayperiodPayrolllabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPayrolllabels.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 16
        End With

        ' There is no length check here. The node name needs at least three characters for the
        ' first two tests, and at least five when it reaches the Level test, or ErrHandler runs.
        ' For example, "Emp7" sets EmployeeId, while "Division" matches none of the three branches
        ' and leaves the company-wide values unchanged.
        If selName.Substring(0, 3) = "Com" Then
            ' CompanyId was already set to this same value above, so a company node leaves the
            ' values exactly as they were before the branch.
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        ElseIf selName.Substring(0, 3) = "Emp" Then
            ' EmployeeId comes from gobjGlobalData.CurrentEmployee and not from the node itself,
            ' so it relies on that global matching the selected employee node. CompanyId stays set
            ' as well.
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        ElseIf selName.Substring(0, 5) = "Level" Then
            PopDeptDivLocForRptVal(objReportValues)
        End If

        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPayrolllabels_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' Starts report 77 using the same company, employee and level dispatch as report 16, with the
    ''' same name-length needs.
    ''' </summary>
    Public Sub mnuReportsPayperiodPayrolllabels38mm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPayrolllabels38mm.Click
        Dim objTree As New System.Windows.Forms.TreeView
        On Error GoTo ErrHandler

        Dim objReportValues As New clsReportValues
        Dim frms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
        objTree = frms.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim selName As String = objTree.SelectedNode.Name
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 77
        End With

        If selName.Substring(0, 3) = "Com" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        ElseIf selName.Substring(0, 3) = "Emp" Then
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        ElseIf selName.Substring(0, 5) = "Level" Then
            PopDeptDivLocForRptVal(objReportValues)
        End If
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
ErrHandler:
        With Err()
            ' This Source uses the name mnuReportsPayperiodPayrolllabels_Click, the same text as
            ' report 16's handler, so error messages from the two label reports show the same
            ' origin.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPayrolllabels_Click"
        End With

        DisplayErrorMessage(Err())
    End Sub

    ''' <summary>
    ''' No report values are built and no error handler is set here. The call gets Nothing, and any
    ''' error it raises leaves this handler without going through DisplayErrorMessage.
    ''' </summary>
    Public Sub mnuReportsPayperiodPayslips_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsPayperiodPayslips.Click
        OpenPayslipSelectionForm(Nothing)
    End Sub

End Class
