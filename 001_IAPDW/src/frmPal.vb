Option Strict Off
Option Explicit On
Partial Friend Class frmPal
	Inherits System.Windows.Forms.Form
End Class
