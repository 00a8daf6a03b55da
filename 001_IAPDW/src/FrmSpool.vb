Option Strict Off
Option Explicit On
Partial Friend Class FrmSpool
	Inherits System.Windows.Forms.Form
End Class
