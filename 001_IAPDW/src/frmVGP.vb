Option Strict Off
Option Explicit On
Partial Friend Class frmVGP
	Inherits System.Windows.Forms.Form
End Class
