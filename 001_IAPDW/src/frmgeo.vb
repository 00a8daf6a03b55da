Option Strict Off
Option Explicit On
Partial Friend Class frmgeo
	Inherits System.Windows.Forms.Form
End Class
