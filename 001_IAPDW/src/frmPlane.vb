Option Strict Off
Option Explicit On
Partial Friend Class frmPlane
	Inherits System.Windows.Forms.Form
End Class
