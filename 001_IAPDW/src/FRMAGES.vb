Option Strict Off
Option Explicit On
Partial Friend Class FRMAGES
	Inherits System.Windows.Forms.Form
End Class
