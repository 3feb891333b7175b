Partial Class frmBACS
    Inherits System.Windows.Forms.Form

    Public WithEvents lblProcessingDate As System.Windows.Forms.Label
    Public WithEvents fraTitle As System.Windows.Forms.GroupBox
    Public WithEvents cmdSearch As System.Windows.Forms.Button
    Public WithEvents lblDestination As System.Windows.Forms.Label
    Public WithEvents fraFileLocation As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents optBACS As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
