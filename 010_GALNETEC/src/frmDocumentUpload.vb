' Lets the user pick documents through frmDocumentUploadSelectFile, list them in dgvFileList,
' untick or remove rows, and then upload them to the portal for the current company. After
' cbConfirm is checked, the first click of btnAction turns each grid row into a Report object and
' passes the list to a BackgroundWorker. The worker uploads the reports one at a time by one of
' two routines, chosen by gobjGlobalData.APIVersion. The worker thread writes mstrCurrentProcess
' and mlsBLLError, and the UI thread reads them in bw_Progress and bw_Completed. When the run
' finishes, the result shown is picked by scanning mlsBLLError for Critical messages first, then
' Warning messages.
#Region " Namespaces "

Imports System
Imports System.ComponentModel
Imports VALRAVAN.clsEnum
Imports GalneRen.Generic.Constants

#End Region

Public Class frmDocumentUpload

#Region " Form VARIABLES "

  ''' <summary>
  ''' Its handlers are attached once in BackgroundWorkerSetup, which must run before RunWorkerAsync.
  ''' </summary>
  Dim bw As New BackgroundWorker
  ''' <summary>
  ''' Status text that the worker sets before each ReportProgress call; bw_Progress shows it as the
  ''' panel's Message1.
  ''' </summary>
  Dim mstrCurrentProcess As String = ""
  ''' <summary>
  ''' Replaced as a whole by the selection dialog's result each time a location is chosen;
  ''' PopulateDGV fills the grid from it.
  ''' </summary>
  Dim mlsDocumentUpload As New List(Of VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload)
  ''' <summary>
  ''' Messages from the sync and upload calls and from caught worker exceptions; nothing here clears
  ''' it, so it keeps every message since the form opened.
  ''' </summary>
  Dim mlsBLLError As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)

#End Region

#Region " Form Functions "

#Region " FORM LOAD "

  ''' <summary>
  ''' Wires the worker before Initialise so its handlers exist before any upload can start.
  ''' </summary>
  Private Sub frmDocumentUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim objDesign As VALDEVEL.Design.clsDesign = New VALDEVEL.Design.clsDesign

    Try

      objDesign.SetFormDesign(Me)

      Call DisplayFormIcon(Me)

      BackgroundWorkerSetup()

      Call Initialise()

    Catch ex As Exception

      gobjMessage.DisplayExceptionError(ex)

    End Try

  End Sub

#End Region

#Region " INITIALISE "

  ''' <summary>
  ''' Progress reporting must be on, because both sync routines call ReportProgress, which throws
  ''' InvalidOperationException otherwise. The function always returns True.
  ''' </summary>
  Private Function BackgroundWorkerSetup()

    bw.WorkerReportsProgress = True
    bw.WorkerSupportsCancellation = True

    bw.WorkerReportsProgress = True
    bw.WorkerSupportsCancellation = True

    AddHandler bw.DoWork, AddressOf bw_Work
    AddHandler bw.ProgressChanged, AddressOf bw_Progress
    AddHandler bw.RunWorkerCompleted, AddressOf bw_Completed

    Return True

  End Function


  ''' <summary>
  ''' With the grid still empty, EnablePanels shows pnlNoDatagridRows and pnlStep1, which puts
  ''' btnAction into its first-click branch. blnReturn is never changed, so the function returns
  ''' True even after a caught exception.
  ''' </summary>
  Private Function Initialise() As Boolean

    Dim blnReturn As Boolean = True

    Dim objDesign As VALDEVEL.Design.clsDesign = New VALDEVEL.Design.clsDesign

    Try


      'sets core design properties 
      objDesign.SetFormDesign(Me)

      dgvFileList.ScrollBars = ScrollBars.Both
      dgvFileList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
      dgvFileList.MultiSelect = True


      Call DisplayFormIcon(Me)

      EnablePanels()

      ' May close the form; the header labels below are still set in that case.
      CheckRemoteConnection()

      lblHeaderTitle.Text = "Upload Documents to Portal " & gobjGlobalData.CurrentCompany.CompanyName
      lblCompanyName.Text = gobjGlobalData.CurrentCompany.CompanyName

    Catch ex As Exception

      gobjMessage.DisplayExceptionError(ex)

    End Try

    Return blnReturn

  End Function

  ''' <summary>
  ''' Asks clsWebApi whether the remote server can be reached; on False it warns and closes the
  ''' form, and on an exception it only shows the error.
  ''' </summary>
  Private Sub CheckRemoteConnection()
    Dim blnGoodConnection As Boolean

    'get the connection status of the remote server
    Dim objWebApi As New CyteFen.clsWebApi
    Try
      blnGoodConnection = objWebApi.IsUserAbleToConnectToRemoteServer()

      If blnGoodConnection = False Then
        DisplayWarningMessage("Unable to connect to remote server.")
        Me.Close()
      End If

    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try
  End Sub

  ''' <summary>
  ''' With zero rows it shows the placeholder panel and pnlStep1, which resets btnAction to its
  ''' first-click branch. With rows it only swaps the grid and the placeholder and leaves pnlStep1
  ''' as it is.
  ''' </summary>
  Private Function EnablePanels() As Boolean

    Dim blnReturn As Boolean = True

    Try


      If dgvFileList.Rows.Count = 0 Then 'If we have no rows

        'Display pnlNoDatagridRows
        pnlNoDatagridRows.BringToFront()
        pnlNoDatagridRows.Visible = True
        dgvFileList.Visible = False
        LoadingPanelImport.Visible = False
        pnlStep1.Visible = True

      Else 'If we have rows

        'Hide pnlNoDatagridRows

        dgvFileList.Visible = True
        pnlNoDatagridRows.Visible = False

      End If


    Catch ex As Exception

      gobjMessage.DisplayExceptionError(ex)

    End Try

    Return blnReturn

  End Function




#End Region


#Region " main buttons"

  ''' <summary>
  ''' Which branch runs depends on pnlStep1.Visible, not on a counter, so EnablePanels with an empty
  ''' grid brings back the first branch.
  ''' </summary>
  Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click

    Dim obj As New List(Of VALRAVAN.Classes.WebAPI.Standard.Report)

    Try

      'First time through
      If pnlStep1.Visible Then 'Importing data


        pnlNoDatagridRows.Visible = False
        LoadingPanelImport.Visible = True
        ' Lets the loading panel paint before the row loop, which reads every file into memory on
        ' this thread.
        Application.DoEvents()

        ' The worker thread runs bw_Work on the reports read here from the grid's rows, as the grid
        ' may be read only on this thread. The loading panel is shown and painted first, and
        ' pnlStep1 is hidden only afterwards, so the next click on btnAction takes the Else
        ' branch.
        For Each objDataRow As DataGridViewRow In dgvFileList.Rows
          obj.Add(CopyDataRowtoReportObject(objDataRow))
        Next
        bw.RunWorkerAsync(obj)

        pnlStep1.Visible = False

        btnAction.Text = "Upload"
        ' The button stays disabled while the worker runs; bw_Completed then hides it.
        btnAction.Enabled = False

      Else 'Second Time 


        DataConversionCompanyImport()


      End If

    Catch ex As Exception


      gobjMessage.DisplayExceptionError(ex)


    End Try


  End Sub

#End Region

#Region " Populate data Grid view"

  ''' <summary>
  ''' clsDataGridView builds the rows from mlsDocumentUpload. EnableButtons runs in both branches,
  ''' so the button states always follow the new row count, and the placeholder is hidden only when
  ''' rows exist. It always returns True.
  ''' </summary>
  Private Function PopulateDGV()

    Dim blnReturn As Boolean = True
    Dim objDGV As New VALDEVEL.clsDataGridView
    Dim objDALFilters As New IXVENOR.clsDALFilters

    Try

      dgvFileList.Visible = True
      'Normal dgv population
      objDGV.dgvControl = dgvFileList

      objDGV.PopulateDocumentsForUploadToPortal(objDGV, mlsDocumentUpload)

      If dgvFileList.Rows.Count > 0 Then

        pnlNoDatagridRows.Visible = False

        EnableButtons()

      Else

        EnableButtons()

      End If


      Call objDGV.ResizeDatagridHeight(objDGV)

    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try

    Return blnReturn

  End Function

#End Region

#Region " search buttons"


  ''' <summary>
  ''' ShowDialog is modal, so DocumentsToUpload is read only after the dialog closes. Any earlier
  ''' grid contents are replaced by the new selection.
  ''' </summary>
  Private Sub btnSelectLocation_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectLocation.Click

    Dim frmSelectFile As frmDocumentUploadSelectFile

    Try

      frmSelectFile = New frmDocumentUploadSelectFile

      With frmSelectFile
        .ShowDialog()
        mlsDocumentUpload = .DocumentsToUpload

        PopulateDGV()
      End With

    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try

  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    Me.Close()

  End Sub


  Private Sub btnRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItems.Click

    RemoveItems()

  End Sub


#End Region


#Region " RemoveItems "


  ''' <summary>
  ''' Walks the rows from the last index down so that RemoveAt never shifts a row not yet visited.
  ''' With three rows where rows 0 and 1 are ticked, it checks row 2 and keeps it, then removes 1,
  ''' then 0, and the survivor becomes row 0.
  ''' </summary>
  Private Function RemoveItems()

    Dim blnReturn As Boolean = True
    Dim lngCount As Integer = 0

    Try

      For lngCount = dgvFileList.Rows.Count - 1 To 0 Step -1

        If dgvFileList.Rows(lngCount).Cells("colSelect").Value = True Then
          dgvFileList.Rows.RemoveAt(lngCount)
        End If

      Next lngCount

      dgvFileList.ClearSelection()

      Call EnableButtons()
      ' EnableButtons runs before EnablePanels; when every row is gone, the second call also shows
      ' pnlStep1 again.
      Call EnablePanels()

    Catch ex As Exception

      gobjMessage.DisplayExceptionError(ex)

    End Try


    Return blnReturn


  End Function


#End Region

#Region " EnableButtons "

  ''' <summary>
  ''' btnAction is enabled only when at least one row exists and cbConfirm is checked; with zero
  ''' rows both buttons are disabled.
  ''' </summary>
  Private Function EnableButtons()

    Dim blnReturn As Boolean = True

    Try


      If dgvFileList.Rows.Count = 0 Then

        btnRemoveItems.Enabled = False
        btnAction.Enabled = False

      Else

        btnRemoveItems.Enabled = True
        btnRemoveItems.Visible = True

        If cbConfirm.Checked Then

          btnAction.Enabled = True

        Else

          btnAction.Enabled = False

        End If

      End If

    Catch ex As Exception

      gobjMessage.DisplayExceptionError(ex)

    End Try

    Return blnReturn

  End Function
#End Region

#End Region


#Region " Background Worker"


  ''' <summary>
  ''' Runs on the worker thread, where the form's controls must not be touched. An APIVersion equal
  ''' to 2.0 selects version 2, and any other value selects version 1. An exception is stored as a
  ''' Critical message, so bw_Completed reports "Upload Failed" instead of relying on e.Error.
  ''' </summary>
  Private Sub bw_Work(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
    Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
    Try

      If gobjGlobalData.APIVersion = 2.0 Then
        'Version 2
        SynchroniseUsingVersion2(worker, e)


      Else
        'original
        SynchroniseUsingVersion1(worker, e)
      End If


    Catch ex As Exception
      mlsBLLError.Add(New VALRAVAN.clsBLLMessage(ex.Message, enmMessageType.Critical))
    End Try
  End Sub

  ''' <summary>
  ''' Uploads all company records that need synchronising before sending any report; a False result
  ''' marks the run as cancelled and the report loop still runs. Each report is then sent in its own
  ''' one-item list.
  ''' </summary>
  Private Sub SynchroniseUsingVersion1(ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
    Dim objExport As New VALRAVAN.clsExport

    Dim lngCount As Integer = 0
    Dim objDataRow As DataGridViewRow

    'Call create report class
    Dim objReport As New VALRAVAN.Classes.WebAPI.Standard.Report
    Dim lstReports As New List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
    Dim mstrErrorString As String = ""
    Dim objPortalReports As New CyteFen.clsPortalReport
    Dim objSync As New CyteFen.Complex.Sync

    mstrCurrentProcess = "Synchronising of Company Records..."
    If Not objSync.UploadAllRecordsRequiringSynchronisationByCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), False, CInt(gobjGlobalData.CurrentUser.PKUser), mlsBLLError) Then
      e.Cancel = True
    End If

    For Each objReport In e.Argument
      ' The list is reused, so clearing it makes each CreatePortalReport call carry exactly one
      ' report. The progress value is 0 because the panel shows only text.
      lstReports.Clear()
      mstrCurrentProcess = "Uploading " & objReport.strDisplayName
      bw.ReportProgress(0)
      lstReports.Add(objReport)
      objPortalReports.CreatePortalReport(lstReports, CInt(gobjGlobalData.CurrentUser.PKUser), mlsBLLError)
    Next

  End Sub

  ''' <summary>
  ''' Checks CancellationPending once, before the loop. For each report, a new BllFactory and
  ''' ReportService build a DTO for the current company and submit it. When the DTO reports
  ''' dependencies needing synchronisation, a Critical message is added, which makes bw_Completed
  ''' show failure.
  ''' </summary>
  Private Sub SynchroniseUsingVersion2(ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
    Dim objExport As New VALRAVAN.clsExport
    Dim lngCount As Integer = 0
    Dim objDataRow As DataGridViewRow

    'Call create report class
    Dim objReport As New VALRAVAN.Classes.WebAPI.Standard.Report
    Dim lstReports As New List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
    Dim mstrErrorString As String = ""
    Dim objPortalReports As New CyteFen.clsPortalReport
    Dim objSync As New CyteFen.Complex.Sync
    Dim objBllFactory As CyteFen.Factory.IBllFactory
    Dim objReportService As CyteFen.Abstract.IReportService
    Dim objReportDtoPayload As VALRAVAN.Classes.WebAPI.DTOs.ReportDto

    If bw.CancellationPending Then
      e.Cancel = True
    Else
      Try


        For Each objReport In e.Argument
          lstReports.Clear()
          mstrCurrentProcess = "Uploading " & objReport.strDisplayName
          bw.ReportProgress(0)

          objBllFactory = New CyteFen.Factory.BllFactory
          objReportService = New CyteFen.Concrete.ReportService(objReport, objBllFactory)

          objReportDtoPayload = objReportService.BuildCompanyReportsDtoPayload(gobjGlobalData.CurrentCompany.PKCompany)

          If objReportDtoPayload.HasDependenciesRequiringSynchronisation() Then
            mlsBLLError.Add(New VALRAVAN.clsBLLMessage("Report Sync Error", "", "Company synchronisation required before report can be uploaded.", enmMessageType.Critical))
            e.Cancel = True
          End If

          objReportService.SubmitReportDto(objReportDtoPayload, gobjGlobalData.CurrentUser.PKUser, mlsBLLError)
        Next
      Catch ex As Exception
        mlsBLLError.Add(New VALRAVAN.clsBLLMessage(ex.Message, enmMessageType.Critical))
      End Try
    End If

  End Sub

  ''' <summary>
  ''' The payroll group key comes from the first row returned by the lookup on lngFKPayrollGroup,
  ''' and stays 0 when the lookup returns False. The file at strFullPath is read into bytes. On an
  ''' exception the error is shown and the function ends without a Return, giving Nothing.
  ''' </summary>
  Private Function CopyDataRowtoReportObject(ByVal row As DataGridViewRow) As VALRAVAN.Classes.WebAPI.Standard.Report

    Dim reportObj As New VALRAVAN.Classes.WebAPI.Standard.Report

    Dim objRowPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
    Dim objDTPayrollGroup As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

    Dim objBLLPayrollGroup As New VALRAVAN.clsPayrollGroup
    Dim lngWPKPayrollGroup As Integer = 0
    Try

      If objBLLPayrollGroup.GetPayrollGroupRow(row.Cells("lngFKPayrollGroup").Value, objDTPayrollGroup) Then

        objRowPayrollGroup = DirectCast(objDTPayrollGroup.Rows(0), IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
        lngWPKPayrollGroup = objRowPayrollGroup.lngWPKPayrollGroup

      End If

      'convert file to bytes and add to bytes record 
      reportObj.bytReport = GalneRen.Generic.clsIO.CovertFileToBytes(row.Cells("strFullPath").Value)

      reportObj.dtmUploadDate = Date.Now
      'force tax year change from tax year to TaxYear_CurrentYEAR
      reportObj.lngTaxYear = Convert.ToInt32("1819")
      reportObj.lngVersionNumber = 1
      reportObj.lngWFKCompany = gobjGlobalData.CurrentCompany.WPKCompany
      reportObj.lngWFKPayrollGroup = lngWPKPayrollGroup
      reportObj.strDisplayName = row.Cells("strDisplayName").Value
      reportObj.strFileName = row.Cells("strFileName").Value
      reportObj.lngenmPayFrequency = row.Cells("lngenmPayFrequency").Value

      ' Start and end both take lngPayPeriod, so each report covers a single pay period.
      reportObj.lngStartTaxWM = row.Cells("lngPayPeriod").Value
      reportObj.lngEndTaxWM = row.Cells("lngPayPeriod").Value
      reportObj.dtmPayPeriodEndDate = VALRAVAN.clsPay.GetPayPeriodEndDateForCompanyByPayWM(row.Cells("lngPayPeriod").Value, row.Cells("lngenmPayFrequency").Value, gobjGlobalData.CurrentCompany.PKCompany)

      ' A frequency of 1 or more gives report type 6; 0 or a negative value gives 5.
      If reportObj.lngenmPayFrequency > 0 Then
        reportObj.lngenmReportType = 6
      Else
        reportObj.lngenmReportType = 5
      End If


      ' An end date earlier than the checking constant, as returned when no date is found, is
      ' replaced with the default setting value.
      If reportObj.dtmPayPeriodEndDate < clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
        reportObj.dtmPayPeriodEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
      End If


      Return reportObj


    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try


  End Function

  ''' <summary>
  ''' Runs on the UI thread. Message2 shows only the newest entry of mlsBLLError, so earlier
  ''' messages appear only in the final error list.
  ''' </summary>
  Private Sub bw_Progress(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
    Try
      LoadingPanelImport.Message1 = mstrCurrentProcess

      If mlsBLLError.Count > 0 Then
        LoadingPanelImport.Message2 = mlsBLLError(mlsBLLError.Count - 1).MessageDescription
      End If

      LoadingPanelImport.Refresh()
      LoadingPanelImport.refreshControls()
    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Critical messages take precedence over warnings; with neither, "Upload Processed" is shown.
  ''' btnAction is hidden afterwards in every case, so this form instance cannot start a second
  ''' upload.
  ''' </summary>
  Private Sub bw_Completed(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
    Dim message As New VALRAVAN.clsBLLMessage
    Dim lsError As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)
    Try
      LoadingPanelImport.ErrorList = mlsBLLError

      If CriticalErrorInlsMessage() Then
        LoadingPanelImport.processFailed("Upload Failed")
        LoadingPanelImport.ErrorFormTitle = "Upload Failed"
        LoadingPanelImport.ErrorList = mlsBLLError
        LoadingPanelImport.processMessages("Upload Errors")
      ElseIf WarningErrorInlsMessage() Then
        LoadingPanelImport.processFailed("Upload Succeeded with Warnings")
        LoadingPanelImport.ErrorFormTitle = "Upload Succeeded with Warnings"
        LoadingPanelImport.ErrorList = mlsBLLError
        LoadingPanelImport.processMessages("Upload Warnings")
      Else
        LoadingPanelImport.processMessages("Upload Processed")
        LoadingPanelImport.MessagePanelVisible = True
        LoadingPanelImport.Refresh()
        LoadingPanelImport.refreshControls()
      End If
      Me.btnAction.Visible = False
      Me.btnAction.Enabled = False
    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Stops at the first Critical message; if there is none, it reaches the end and returns the
  ''' default False.
  ''' </summary>
  Private Function CriticalErrorInlsMessage() As Boolean

    Try

      For Each er As VALRAVAN.clsBLLMessage In mlsBLLError

        If er.MessageType = VALRAVAN.clsEnum.enmMessageType.Critical Then
          Return True
        End If

      Next

    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try

  End Function

  ''' <summary>
  ''' Same scan as CriticalErrorInlsMessage, for Warning messages; it returns False when none is
  ''' found.
  ''' </summary>
  Private Function WarningErrorInlsMessage() As Boolean

    Try

      For Each er As VALRAVAN.clsBLLMessage In mlsBLLError

        If er.MessageType = VALRAVAN.clsEnum.enmMessageType.Warning Then
          Return True
        End If

      Next

    Catch ex As Exception
      gobjMessage.DisplayExceptionError(ex)
    End Try

  End Function


#End Region

  ''' <summary>
  ''' Unlike EnableButtons, this handler sets btnAction from the checkbox alone, without checking
  ''' the row count.
  ''' </summary>
  Private Sub cbConfirm_CheckedChanged(sender As Object, e As EventArgs) Handles cbConfirm.CheckedChanged
    If cbConfirm.Checked = True Then
      btnAction.Enabled = True
    Else
      btnAction.Enabled = False
    End If
  End Sub
End Class
