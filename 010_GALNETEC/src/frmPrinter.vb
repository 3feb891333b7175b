Option Strict Off
Option Explicit On

''' <summary>
''' The printer set up of the reports: the printer, paper and duplex the reports use, kept in
''' gobjGlobalData and handed to the printer settings of modMain.
''' </summary>
Partial Friend Class frmPrinter
    Inherits System.Windows.Forms.Form

    Private Sub frmPrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colPrinters As New CYRITO.clsPrinters
        Dim i As Integer

        On Error GoTo ErrHandler
        ' The printers known to the payroll database first, then those installed on this machine.
        If SelectPrinterRecords(colPrinters) Then
            For i = 1 To colPrinters.Count
                cboPrinter.Items.Add(colPrinters.Item(i).DeviceName)
            Next i
        End If
        AddInstalledPrinters()
        cboDuplex.Items.AddRange(New Object() {"Simplex", "Vertical", "Horizontal"})
        cboDuplex.SelectedIndex = 0
        If Not String.IsNullOrEmpty(gobjGlobalData.Duplex) AndAlso IsNumeric(gobjGlobalData.Duplex) AndAlso CInt(gobjGlobalData.Duplex) >= 1 AndAlso CInt(gobjGlobalData.Duplex) <= 3 Then cboDuplex.SelectedIndex = CInt(gobjGlobalData.Duplex) - 1
        cboPrinter.SelectedIndex = cboPrinter.Items.IndexOf(If(gobjGlobalData.CrystalPrinter, ""))
        If cboPrinter.SelectedIndex = -1 And cboPrinter.Items.Count > 0 Then cboPrinter.SelectedIndex = 0
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPrinter.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Adds the printers installed on this machine; a machine without a print system has none.</summary>
    Private Sub AddInstalledPrinters()
        Try
            For Each strPrinter As String In Printing.PrinterSettings.InstalledPrinters
                If Not cboPrinter.Items.Contains(strPrinter) Then cboPrinter.Items.Add(strPrinter)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The paper sizes and sources of the printer chosen, where this machine knows it.</summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        Dim objSettings As New Printing.PrinterSettings
        Dim objPaperSize As Printing.PaperSize
        Dim objPaperSource As Printing.PaperSource

        cboPaperSize.Items.Clear()
        cboPaperBin.Items.Clear()
        Try
            objSettings.PrinterName = cboPrinter.Text
            If objSettings.IsValid Then
                For Each objPaperSize In objSettings.PaperSizes
                    cboPaperSize.Items.Add(New DataItem(CStr(objPaperSize.RawKind), objPaperSize.PaperName))
                    If CStr(objPaperSize.RawKind) = gobjGlobalData.PaperSize Then cboPaperSize.SelectedIndex = cboPaperSize.Items.Count - 1
                Next
                For Each objPaperSource In objSettings.PaperSources
                    cboPaperBin.Items.Add(New DataItem(CStr(objPaperSource.RawKind), objPaperSource.SourceName))
                    If CStr(objPaperSource.RawKind) = gobjGlobalData.PaperBin Then cboPaperBin.SelectedIndex = cboPaperBin.Items.Count - 1
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngPaperSize As Integer
        Dim lngPaperBin As Integer

        On Error GoTo ErrHandler
        If cboPrinter.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose a printer.")
            Exit Sub
        End If
        If cboPaperSize.SelectedIndex <> -1 Then lngPaperSize = CInt(CType(cboPaperSize.SelectedItem, DataItem).ID)
        If cboPaperBin.SelectedIndex <> -1 Then lngPaperBin = CInt(CType(cboPaperBin.SelectedItem, DataItem).ID)
        With gobjGlobalData
            .CrystalPrinter = cboPrinter.Text
            .Duplex = CStr(cboDuplex.SelectedIndex + 1)
            .PaperSize = CStr(lngPaperSize)
            .PaperBin = CStr(lngPaperBin)
        End With
        SavePrinterSettings(cboPrinter.Text, lngPaperBin, cboDuplex.SelectedIndex + 1, lngPaperSize)
        SetGlobalPrinterSettings()
        Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPrinter.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
