<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinter
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents lblPrinter As System.Windows.Forms.Label
    Public WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Public WithEvents lblPaperSize As System.Windows.Forms.Label
    Public WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Public WithEvents lblPaperBin As System.Windows.Forms.Label
    Public WithEvents cboPaperBin As System.Windows.Forms.ComboBox
    Public WithEvents lblDuplex As System.Windows.Forms.Label
    Public WithEvents cboDuplex As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.lblPaperBin = New System.Windows.Forms.Label()
        Me.cboPaperBin = New System.Windows.Forms.ComboBox()
        Me.lblDuplex = New System.Windows.Forms.Label()
        Me.cboDuplex = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(12, 15)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(150, 17)
        Me.lblPrinter.TabIndex = 0
        Me.lblPrinter.Text = "Printer"
        '
        'cboPrinter
        '
        Me.cboPrinter.Location = New System.Drawing.Point(170, 12)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(298, 21)
        Me.cboPrinter.TabIndex = 1
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPaperSize
        '
        Me.lblPaperSize.Location = New System.Drawing.Point(12, 42)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(150, 17)
        Me.lblPaperSize.TabIndex = 2
        Me.lblPaperSize.Text = "Paper size"
        '
        'cboPaperSize
        '
        Me.cboPaperSize.Location = New System.Drawing.Point(170, 39)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(298, 21)
        Me.cboPaperSize.TabIndex = 3
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPaperBin
        '
        Me.lblPaperBin.Location = New System.Drawing.Point(12, 69)
        Me.lblPaperBin.Name = "lblPaperBin"
        Me.lblPaperBin.Size = New System.Drawing.Size(150, 17)
        Me.lblPaperBin.TabIndex = 4
        Me.lblPaperBin.Text = "Paper source"
        '
        'cboPaperBin
        '
        Me.cboPaperBin.Location = New System.Drawing.Point(170, 66)
        Me.cboPaperBin.Name = "cboPaperBin"
        Me.cboPaperBin.Size = New System.Drawing.Size(298, 21)
        Me.cboPaperBin.TabIndex = 5
        Me.cboPaperBin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDuplex
        '
        Me.lblDuplex.Location = New System.Drawing.Point(12, 96)
        Me.lblDuplex.Name = "lblDuplex"
        Me.lblDuplex.Size = New System.Drawing.Size(150, 17)
        Me.lblDuplex.TabIndex = 6
        Me.lblDuplex.Text = "Duplex"
        '
        'cboDuplex
        '
        Me.cboDuplex.Location = New System.Drawing.Point(170, 93)
        Me.cboDuplex.Name = "cboDuplex"
        Me.cboDuplex.Size = New System.Drawing.Size(298, 21)
        Me.cboDuplex.TabIndex = 7
        Me.cboDuplex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 141)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 141)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmPrinter
        '
        Me.ClientSize = New System.Drawing.Size(480, 180)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cboPrinter)
        Me.Controls.Add(Me.lblPaperSize)
        Me.Controls.Add(Me.cboPaperSize)
        Me.Controls.Add(Me.lblPaperBin)
        Me.Controls.Add(Me.cboPaperBin)
        Me.Controls.Add(Me.lblDuplex)
        Me.Controls.Add(Me.cboDuplex)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrinter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Printer Set Up"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
