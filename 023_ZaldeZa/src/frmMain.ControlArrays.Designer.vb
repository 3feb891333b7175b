Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents lblFormLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTaxCodeGroup As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTaxCodeUplift As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents optListCompanies As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region 
End Class
