' Declares a Windows Forms form class that adds no members of its own.
Imports DORVAVO
Imports IXVENOR
Imports BRASAVEL
Imports VALRAVAN
''' <summary>
''' Friend keeps this form visible only inside its own assembly.
''' </summary>
Friend Class frmDDPay
	Inherits System.Windows.Forms.Form
	
End Class
