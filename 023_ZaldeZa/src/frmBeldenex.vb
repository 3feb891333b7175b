Partial Friend Class frmBeldenex
  ''' <summary>
  ''' This only builds the designer-defined controls and does no other setup.
  ''' </summary>
  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub
End Class
