Option Strict Off
Option Explicit On
Partial Friend Class frmLNFResult
	Inherits System.Windows.Forms.Form
End Class
