Option Strict Off
Option Explicit On
Partial Friend Class frmRev
	Inherits System.Windows.Forms.Form
End Class
