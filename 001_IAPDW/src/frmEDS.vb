Option Strict Off
Option Explicit On
Partial Friend Class frmEDS
	Inherits System.Windows.Forms.Form
End Class
