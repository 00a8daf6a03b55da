Option Strict Off
Option Explicit On
Partial Friend Class frmTable
	Inherits System.Windows.Forms.Form
End Class
