' Menu handlers of the main MDI form for year-end certificate reports, page setup and importing a
' PAYE Desktop Viewer CSV file. Most report items only forward to shared routines; the duplicate
' P14/P60 item sets a global flag just around that shared call. Page setup either opens the QTAC
' printer form or seeds the standard page setup dialog from the print settings held in
' gobjGlobalData, then writes the chosen values back there so the next run starts from them. The
' PDV import reads the location chosen in the folder form from gobjGlobalData. ImportPDVFile then
' scans the file line by line to classify it by record code and count the matching lines, and
' passes the path and that count to exactly one import routine.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Security
Imports System.IO
Imports TelreNia

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    Private Sub P60HandsealPS60ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P60HandsealPS60ToolStripMenuItem.Click
        Dim objTreeView As New TreeView

        On Error GoTo mnuReportsYearendP60HandSeal_click_Error

        ' If frmMain or the tree view is not open, or no node is selected, the next lines raise an
        ' error and jump to the handler, so the report is never started.
        objTreeView = Application.OpenForms("frmMain").Controls("fraTreeView").Controls("tvwCompany")
        Dim strNodeKey As String
        strNodeKey = objTreeView.SelectedNode.Name

        'TFS Issue 1184: printing Garbled characs in the P60 Hand Seal
        Dim objReportDetails As New clsReportValues
        ' The report is set up as a global report with ID 161 and handed to InitReport with no
        ' second argument.
        objReportDetails.GlobalReport = True
        objReportDetails.ReportId = 161
        InitReport(objReportDetails, Nothing)
        objReportDetails = Nothing

        Exit Sub

mnuReportsYearendP60HandSeal_click_Error:

        ' Only errors whose source is this application are relabelled with the handler name;
        ' errors raised by other components keep their own source.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuReportsYearendP60HandSeal_Click"
        Call DisplayErrorMessage(Err)

    End Sub

    Private Sub P60PressureSealPS66ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P60PressureSealPS66ToolStripMenuItem.Click

            mnuGlobalP60PressureSeal()
    End Sub

    Private Sub P14P60CertificateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P14P60CertificateToolStripMenuItem.Click

            mnuGlobalP14P60Click()
    End Sub

    Private Sub DuplicateP14P60CertificateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicateP14P60CertificateToolStripMenuItem.Click
        '14068183: Print Duplicate Certificates UI implementation merging.
        gobjGlobalData.DuplicateP14P60 = True
        ' DuplicateP14P60 is True only for the length of this call, so the shared routine sees a
        ' duplicate request here, while the plain P14/P60 item runs with it False.
        mnuGlobalP14P60Click()
        gobjGlobalData.DuplicateP14P60 = False

    End Sub

    Private Sub _mnuGlobaReports_29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuGlobaReports_29.Click
        ClearPrintedFlags()

    End Sub

    ''' <summary>
    ''' Page setup has two paths: the QTAC printer form, or the standard dialog seeded from, and
    ''' saved back to, CrystalPrinter, Duplex, PaperSize and PaperBin in gobjGlobalData.
    ''' </summary>
    Private Sub mnuFilePageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePageSetup.Click
        '54453: P60: Add ability to auto load hand seal paper into QTAC
        '14068183: Print Duplicate Certificates UI implementation Merging

        Dim objPrintDocument As New System.Drawing.Printing.PrintDocument
        Dim objPrinterForm As frmPrinter
        Dim intPaperSizeCounter As Integer

        On Error GoTo PAGESETUP_ERR

        If gobjGlobalData.UseQtacPrinterForm Then
            objPrinterForm = New frmPrinter
            ' On this path none of the stored page settings are read or written by this method.
            objPrinterForm.ShowDialog()
            objPrinterForm = Nothing
        Else
            'RUN DIALOG
            PageSetupDialog1.Document = objPrintDocument
            PageSetupDialog1.PageSettings = objPrintDocument.DefaultPageSettings
            PageSetupDialog1.AllowPrinter = True

            ' A stored printer name is applied only when it is non-empty; otherwise the dialog
            ' keeps the document's default printer.
            If Not gobjGlobalData.CrystalPrinter Is Nothing Then
                If gobjGlobalData.CrystalPrinter.Length > 0 Then
                    PageSetupDialog1.PrinterSettings.PrinterName = CStr(gobjGlobalData.CrystalPrinter)
                End If
            End If


            If Not gobjGlobalData.Duplex Is Nothing Then
                If gobjGlobalData.Duplex.Length > 0 Then
                    ' The stored duplex value is a string; CInt turns it back into the Duplex
                    ' setting, and a value it cannot convert raises an error into PAGESETUP_ERR.
                    PageSetupDialog1.PrinterSettings.Duplex = CInt(gobjGlobalData.Duplex)
                End If
            End If

            If Not gobjGlobalData.PaperSize Is Nothing Then
                If gobjGlobalData.PaperSize.Length > 0 Then

                    ' Every paper size of the printer is compared by RawKind, and the last one
                    ' that matches becomes the selection. For example, a stored "9" selects the
                    ' size whose RawKind is 9.
                    For intPaperSizeCounter = 0 To objPrintDocument.PrinterSettings.PaperSizes.Count - 1
                        'compare the previous paper size configuration using raw.kind

                        If CDbl(gobjGlobalData.PaperSize) = objPrintDocument.PrinterSettings.PaperSizes(intPaperSizeCounter).RawKind Then
                            PageSetupDialog1.PageSettings.PaperSize = objPrintDocument.PrinterSettings.PaperSizes(intPaperSizeCounter)
                        End If
                    Next
                    ' RawKind is forced onto the selected paper size even when the loop found no
                    ' match, so the stored value is kept on whatever size the page settings
                    ' already held.
                    PageSetupDialog1.PageSettings.PaperSize.RawKind = CInt(gobjGlobalData.PaperSize)
                End If
            End If

            PageSetupDialog1.ShowNetwork = True

            ' The values below are saved however the dialog closes; if it is cancelled they still
            ' hold the values seeded above.
            PageSetupDialog1.ShowDialog()

            'SAVE RESULT
            gobjGlobalData.PaperSize = CStr(PageSetupDialog1.PageSettings.PaperSize.RawKind)
            ' PaperBin is saved here, but this method does not seed it back into the dialog.
            gobjGlobalData.PaperBin = CStr(PageSetupDialog1.PageSettings.PaperSource.RawKind)
            gobjGlobalData.Duplex = CStr(PageSetupDialog1.PageSettings.PrinterSettings.Duplex)
            gobjGlobalData.CrystalPrinter = PageSetupDialog1.PrinterSettings.PrinterName

        End If
        Exit Sub

PAGESETUP_ERR:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuFilePageSetup_Click"
        ' Error 5 is taken to mean the stored printer settings could not be applied; any other
        ' error, or error 5 on the default printer (none installed), is shown to the user and the
        ' dialog is not opened.
        If Err.Number = 5 And Not objPrintDocument.PrinterSettings.IsDefaultPrinter Then 'Error 5 = Invalid procedure call or argument
            'the printer settings stored are not found, use the default settings
            objPrintDocument.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            ' The dialog gets fresh default printer settings, and Resume runs the failing
            ' statement again. If it fails with error 5 once more on the default printer, the
            ' condition is False and the error is shown instead.
            PageSetupDialog1.PrinterSettings = objPrintDocument.PrinterSettings
            PageSetupDialog1.ShowNetwork = True
            Resume
        End If

        ' Errors reaching this point are only shown and are not raised to the caller.
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' These handlers only forward to shared routines of this form and have no error handling of
    ''' their own.
    ''' </summary>
    Private Sub HMRCRemittanceAdviceToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HMRCRemittanceAdviceToolStripMenuItem1.Click
        mnuGlobalIRRemittanceClick()
    End Sub

    Private Sub P451LeaversCertificateToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P451LeaversCertificateToolStripMenuItem1.Click
        mnuGlobalP45Click()
    End Sub

    Private Sub StartDocumentsNotReceivedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDocumentsNotReceivedToolStripMenuItem.Click
        mnuStartDocsNotRec()

    End Sub

    Private Sub mnuEmployeePAYEDesktopViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeePAYEDesktopViewer.Click
        EmployeePAYEDesktopViewer()
    End Sub

    Private Sub EmployeePAYEDesktopViewer()

        '******************************************************************************************************************
        '* Name                                                                          EmployeePAYEDesktopViewer                                    *
        '******************************************************************************************************************
        '* Description                                                                                                    *
        '* Asks for the location of a PAYE Desktop Viewer import file and imports it.                                    *
        '******************************************************************************************************************

        Dim frmFolder As frmSelectFolder
        Dim strFile As String
        Dim strResult As String = ""


        On Error GoTo mnuPDVError

        frmFolder = New frmSelectFolder
        ' The file name box is disabled, so only the location is chosen here; PDV and SetFileName
        ' are set before ShowDialog so the form runs in that mode.
        frmFolder.txtFileName.Enabled = False
        frmFolder.lblFileName.Enabled = False
        With frmFolder
            .Text = "Select Location of PAYE Desktop Viewer import file."
            .PDV = True
            .SetFileName = True
            .ShowDialog()
        End With
        frmFolder = Nothing

        ' The full path is rebuilt from the FilePath and FileName values held after the dialog
        ' closes. Dir returns "" when no matching file exists there, and the import then stops
        ' with a warning.
        If Dir(gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName, vbNormal) = "" Then
            strResult = "import file has not been found at the selected location."
            DisplayWarningMessage(strResult)
            Exit Sub
        End If

        strFile = gobjGlobalData.FilePath & "\" & gobjGlobalData.FileName

        ' ImportPDVFile checks existence and extension again and shows its own messages; its
        ' Boolean result is not used here, and errors it re-raises land in mnuPDVError.
        ImportPDVFile(strFile)

        Exit Sub

mnuPDVError:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.EmployeePAYEDesktopViewer"
        Call DisplayErrorMessage(Err)

    End Sub
    Private Function ImportPDVFile(ByVal vstrFilePath As String) As Boolean

        '******************************************************************************************************************
        '* Name                                                                            ImportPDVFile                                               *
        '******************************************************************************************************************
        '* Description                                                                                                    *
        '* Import Tax code or SL file 
        '******************************************************************************************************************
        Dim blnTaxCodeFile As Boolean
        Dim blnTaxCodeFileNotFound As Boolean
        Dim blnNOTFile As Boolean
        Dim blnNVRFile As Boolean
        Dim blnPortalTaxCodeFile As Boolean
        Dim blnSLstartFile As Boolean
        Dim blnSLstopFile As Boolean
        Dim blnPortalSLstartFile As Boolean
        Dim blnPortalSLstopFile As Boolean
        Dim strFilesToImport As String
        Dim intcounter As Integer
        Dim blnPortalTaxCodeFile2 As Boolean


        Dim objFileStream As StreamReader

        Dim blnTempResult As Boolean
        Dim objEmployeesForCompany As CYRITO.clsEmployeesForCompanys

        On Error GoTo ImportFile_Error

        'TFS 64616 - Import SL File with error creating SL gives access violation on next import
        'Starting the file import
        blnTempResult = True
        Cursor.Current = Cursors.WaitCursor

        objEmployeesForCompany = New CYRITO.clsEmployeesForCompanys


        'Check if file exists
        If Len(Dir$(vstrFilePath, FileAttribute.Normal)) = 0 Then
            Cursor.Current = Cursors.Arrow
            strFilesToImport = "File does not exist."
            DisplayWarningMessage(strFilesToImport)
            blnTaxCodeFileNotFound = True
        End If

        'Getting the last 3 characters from the file path (file type)
        If RightString(vstrFilePath, 3) <> "csv" Then
            Cursor.Current = Cursors.Arrow
            strFilesToImport = "File is not a CSV file."
            DisplayWarningMessage(strFilesToImport)
            blnTaxCodeFileNotFound = True
        End If

        ' Scanning and import happen only when both checks passed; otherwise the function leaves
        ' at the Else branch.
        If blnTaxCodeFileNotFound = False Then


            ' The ReportPayAnomaly rows whose FKUser is the current user are deleted through
            ' gobjCYRITO before the file is read, whatever type the file turns out to be.
            blnTempResult = gobjCYRITO.TorteTecDeleteEntityBylng("ReportPayAnomaly", "FKUser", gobjGlobalData.CurrentUser.PKUser)

            objFileStream = File.OpenText(vstrFilePath)
            Dim strLine As String
            Dim IstoppedFile As Boolean
            ' Each non-empty line adds at most one to intcounter, through the first branch it
            ' matches. The count covers lines of every type, not just the type that finally
            ' chooses the importer.
            Do While Not objFileStream.EndOfStream
                'Reading a line from the file
                strLine = objFileStream.ReadLine

                'Determining the type of the file
                If strLine.Length > 0 Then
                    ' Lines before the portal header line are tested for quoted desktop codes, and
                    ' lines after it for unquoted comma-delimited portal codes; the header line
                    ' itself is not counted.
                    If IstoppedFile = True Then
                        'Portal file for Tax Code Change
                        If strLine.Contains(",P9,") = True Then
                            blnPortalTaxCodeFile2 = True
                            intcounter = intcounter + 1
                        ElseIf strLine.Contains(",P6B,") = True Then
                            'Portal file for Tax Code Change
                            blnPortalTaxCodeFile2 = True
                            intcounter = intcounter + 1
                        ElseIf strLine.Contains(",P6,") = True Then
                            'Portal file for Tax Code Change
                            blnPortalTaxCodeFile2 = True
                            intcounter = intcounter + 1
                        ElseIf strLine.Contains(",SL1,") = True Or strLine.Contains(",SL1 start,") = True Then
                            'Portal file for SL change IN
                            blnPortalSLstartFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.Contains(",SL2,") = True Or strLine.Contains(",SL2 stop,") = True Then
                            'Portal file for SL change OUT
                            blnPortalSLstartFile = True
                            intcounter = intcounter + 1
                        End If


                    Else

                        ' Finding this column header switches every later line to the portal tests
                        ' above.
                        If strLine.Contains("Event sequence number,Tax year,Employer name,Employer reference,Employee name") = True Then
                            IstoppedFile = True
                        ElseIf strLine.IndexOf("""P6""") > 0 Then
                            'Desktop P11D file for Tax Code change in
                            blnTaxCodeFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""P6B""") > 0 Then
                            'Desktop P11D file for Tax Code change in
                            blnTaxCodeFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""P9""") > 0 Then
                            'Desktop P11D file for Tax Code change in
                            blnPortalTaxCodeFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""SL1""") > 0 Then
                            'Desktop P11D file for Form change in
                            blnSLstartFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""SL2""") > 0 Then
                            'Desktop file for SL change OUT
                            blnSLstopFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""NOT""") > 0 Then
                            'Desktop file for NOT notice
                            blnNOTFile = True
                            intcounter = intcounter + 1
                        ElseIf strLine.IndexOf("""NVR""") > 0 Then
                            'Desktop file for NVR notice
                            blnNVRFile = True
                            intcounter = intcounter + 1
                        End If

                    End If

                End If

            Loop

            'Closing and disposing the file stream
            objFileStream.Close()
            objFileStream.Dispose()
            objFileStream = Nothing

        Else
            Exit Function

        End If


        ' The first true test picks the importer in this order: portal SL, portal tax code,
        ' NOT/NVR, desktop tax code, desktop SL. For example, a portal file with one ,P9, line and
        ' one ,SL1, line goes to ImportPortalSLChanges with a count of 2.
        If blnPortalSLstartFile = True Or blnPortalSLstopFile = True Then
            ImportPortalSLChanges(vstrFilePath, intcounter)
        ElseIf blnPortalTaxCodeFile2 = True Then
            ImportPortalTaxCodeChanges(vstrFilePath, intcounter)
        ElseIf blnNOTFile = True Or blnNVRFile = True Then
            ImportNOTNVR(vstrFilePath, intcounter)
        ElseIf blnTaxCodeFile = True Or blnPortalTaxCodeFile = True Then
            ImportTaxCodeChanges(vstrFilePath, intcounter)
        ElseIf blnSLstartFile = True Or blnSLstopFile = True Then
            ' blnSLstopFile is passed on so that the SL import is told whether any SL2 lines were
            ' seen.
            ImportSLChanges(vstrFilePath, intcounter, blnSLstopFile)
        Else
            'TFS Issue 1160: pdv error to be shown when it appears the file is not in expected format.
            DisplayValidationMessage("File is in an invalid format." & vbNewLine & vbNewLine & "If the File is opened the format of the file is changed.")
        End If



        Exit Function

ImportFile_Error:
        ' Runtime errors 75 and 57 raised while opening or reading the file are reported as a
        ' locked file, and the function returns without importing.
        If Err.Number = 75 Then
            DisplayWarningMessage("The file " & vstrFilePath & " is Locked by another user. Close the file and try again.")
            Exit Function
        End If

        If Err.Number = 57 Then
            DisplayWarningMessage("The file " & vstrFilePath & " is Locked by another user. Close the file and try again.")
            Exit Function
        End If
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.ImportFile"
        ' Any other error is raised again to the caller with its source relabelled, so
        ' EmployeePAYEDesktopViewer's handler displays it.
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

End Class
