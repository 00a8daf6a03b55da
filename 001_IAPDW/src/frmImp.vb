Option Strict Off
Option Explicit On
Partial Friend Class frmImp
	Inherits System.Windows.Forms.Form
End Class
