Option Strict Off
Option Explicit On
Partial Friend Class FrmSun
	Inherits System.Windows.Forms.Form
End Class
