Option Strict Off
Option Explicit On
Partial Friend Class frmEDS
	Inherits System.Windows.Forms.Form

	' Data row of the fold-test sites (FrmStep, Edit > Add a data row): Text1..Text5 hold dec, inc,
	' strike, dip and alfa95, Text6 the site name. OK writes them at index gridx, Cancel keeps the
	' arrays as they are; tcancel tells FrmStep which was pressed.
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		tcdec(gridx) = Val(Text1.Text)
		tcinc(gridx) = Val(Text2.Text)
		tcstrike(gridx) = Val(Text3.Text)
		tcdip(gridx) = Val(Text4.Text)
		tcalfa(gridx) = Val(Text5.Text)
		tcsamp(gridx) = Text6.Text
		tcancel = 0
		Me.Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		tcancel = 1
		Me.Close()
	End Sub
End Class
