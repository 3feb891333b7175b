Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR.Datasets.Standard

''' <summary>
''' The price lists and their bands: a band charges its value for a quantity from its lower to its
''' upper limit, or above its lower limit when unlimited.
''' </summary>
Partial Friend Class frmManagePriceListBands
    Inherits System.Windows.Forms.Form

    Private mdtPriceListBand As dstPriceListBand.tblPriceListBandDataTable

    Private Sub frmManagePriceListBands_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call PopulatePriceLists(0)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>Fills the price lists, selecting the one given (the first when 0).</summary>
    Private Sub PopulatePriceLists(ByVal intPKPriceList As Integer)
        Dim dtPriceList As New dstPriceList.tblPriceListDataTable

        Call New clsPriceList().GetPriceListRows(dtPriceList)
        cboPriceList.DisplayMember = dtPriceList.strPriceListColumn.ColumnName
        cboPriceList.ValueMember = dtPriceList.lngPKPriceListColumn.ColumnName
        cboPriceList.DataSource = dtPriceList
        If intPKPriceList > 0 Then cboPriceList.SelectedValue = intPKPriceList
        Call PopulateBands()
    End Sub

    ''' <summary>Shows the selected price list's bands for editing.</summary>
    Private Sub PopulateBands()
        mdtPriceListBand = New dstPriceListBand.tblPriceListBandDataTable
        If cboPriceList.SelectedValue IsNot Nothing Then
            Call New clsPriceListBand().GetRowsByFKPriceList(CInt(cboPriceList.SelectedValue), mdtPriceListBand)
        End If
        AddHandler mdtPriceListBand.TableNewRow, AddressOf PriceListBand_TableNewRow
        dgvBands.DataSource = mdtPriceListBand
        dgvBands.Columns(mdtPriceListBand.lngPKPriceListBandColumn.ColumnName).Visible = False
        dgvBands.Columns(mdtPriceListBand.lngFKPriceListColumn.ColumnName).Visible = False
        dgvBands.Columns(mdtPriceListBand.lngFKPriceListBandPreviousYearColumn.ColumnName).Visible = False
        dgvBands.Columns(mdtPriceListBand.strBandNameColumn.ColumnName).HeaderText = "Band"
        dgvBands.Columns(mdtPriceListBand.lngFromColumn.ColumnName).HeaderText = "From"
        dgvBands.Columns(mdtPriceListBand.lngToColumn.ColumnName).HeaderText = "To"
        dgvBands.Columns(mdtPriceListBand.blnUnlimitedColumn.ColumnName).HeaderText = "Unlimited"
        dgvBands.Columns(mdtPriceListBand.dblValueColumn.ColumnName).HeaderText = "Value"
        dgvBands.Enabled = cboPriceList.SelectedValue IsNot Nothing
    End Sub

    Private Sub PriceListBand_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
        Dim drPriceListBand As dstPriceListBand.tblPriceListBandRow = DirectCast(e.Row, dstPriceListBand.tblPriceListBandRow)

        Call New clsPriceListBand().SetRowDefaults(drPriceListBand)
        drPriceListBand.lngFKPriceList = CInt(cboPriceList.SelectedValue)
    End Sub

    Private Sub cboPriceList_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPriceList.SelectionChangeCommitted
        Call PopulateBands()
    End Sub

    Private Sub cmdAddPriceList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddPriceList.Click
        Dim dtPriceList As New dstPriceList.tblPriceListDataTable
        Dim drPriceList As dstPriceList.tblPriceListRow = dtPriceList.NewtblPriceListRow()
        Dim intPKPriceList As Integer = 0
        Dim lsBLLMessage As New List(Of clsBLLMessage)

        Try
            Call New clsPriceList().SetRowDefaults(drPriceList)
            drPriceList.strPriceList = txtPriceList.Text.Trim()
            dtPriceList.AddtblPriceListRow(drPriceList)
            If New clsPriceList().SaveRow(drPriceList, intPKPriceList, lsBLLMessage) Then
                txtPriceList.Text = ""
                Call PopulatePriceLists(intPKPriceList)
            Else
                Call New VALDEVEL.frmDisplayErrors("Price List Errors", True, True, GalneRen.Payroll.Enums.VariantType.NotSet, lsBLLMessage).ShowDialog()
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>Saves the bands added or changed and deletes those removed.</summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objPriceListBand As New clsPriceListBand
        Dim lsBLLMessage As New List(Of clsBLLMessage)
        Dim intPKPriceListBand As Integer

        Try
            dgvBands.EndEdit()
            Me.BindingContext(mdtPriceListBand).EndCurrentEdit()
            For Each drPriceListBand As dstPriceListBand.tblPriceListBandRow In mdtPriceListBand.Rows
                Select Case drPriceListBand.RowState
                    Case DataRowState.Deleted
                        objPriceListBand.DeletePriceListBandRow(CInt(drPriceListBand(mdtPriceListBand.lngPKPriceListBandColumn, DataRowVersion.Original)))
                    Case DataRowState.Added, DataRowState.Modified
                        objPriceListBand.SaveRow(drPriceListBand, intPKPriceListBand, lsBLLMessage)
                End Select
            Next
            If lsBLLMessage.Count > 0 Then
                Call New VALDEVEL.frmDisplayErrors("Price List Band Errors", True, True, GalneRen.Payroll.Enums.VariantType.NotSet, lsBLLMessage).ShowDialog()
            End If
            Call PopulateBands()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
