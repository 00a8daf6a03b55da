Option Strict Off
Option Explicit On
''' <summary>
''' Keyboard input of a plane. OK sets greatdec (strike) and greatinc (dip), which frmGreat's
''' mnudraw_Click draws with Draw_Great_MD and FrmFish's mnuTec_Click passes to TECTONIC after
''' this modal dialog has closed.
''' </summary>
Partial Friend Class frmPlane
	Inherits System.Windows.Forms.Form

	Private Sub frmPlane_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Text1.Text = Trim(Str(greatdec))
		Text2.Text = Trim(Str(greatinc))
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		greatdec = Val(Text1.Text)
		greatinc = Val(Text2.Text)
		Me.Close()
	End Sub
End Class
