Option Strict Off
Option Explicit On
Partial Friend Class frmMan
	Inherits System.Windows.Forms.Form
End Class
