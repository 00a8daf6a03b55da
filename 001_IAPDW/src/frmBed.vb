Option Strict Off
Option Explicit On
Partial Friend Class frmBed
	Inherits System.Windows.Forms.Form
End Class
