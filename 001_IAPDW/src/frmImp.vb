Option Strict Off
Option Explicit On
''' <summary>
''' Free ASCII layout that free_import reads: header lines, values per step and the column of each
''' value within a step (0 leaves alfa, core dec and core inc out). OK sets tcancel = 0, Cancel
''' (or closing the window) leaves tcancel = 1 so that nothing is imported.
''' </summary>
Partial Friend Class frmImp
	Inherits System.Windows.Forms.Form
	
	Private Sub frmImp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		tcancel = 1
		Text1.Text = CStr(header_lines)
		Text2.Text = CStr(data_lines)
		Text3.Text = CStr(felt_col)
		Text4.Text = CStr(dec_col)
		Text5.Text = CStr(inc_col)
		Text6.Text = CStr(int_col)
		Text7.Text = CStr(alfa_col)
		Text8.Text = CStr(coredec_col)
		Text9.Text = CStr(coreinc_col)
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		header_lines = CInt(Val(Text1.Text))
		data_lines = CInt(Val(Text2.Text))
		felt_col = CInt(Val(Text3.Text))
		dec_col = CInt(Val(Text4.Text))
		inc_col = CInt(Val(Text5.Text))
		int_col = CInt(Val(Text6.Text))
		alfa_col = CInt(Val(Text7.Text))
		coredec_col = CInt(Val(Text8.Text))
		coreinc_col = CInt(Val(Text9.Text))
		tcancel = 0
		Me.Close()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		tcancel = 1
		Me.Close()
	End Sub
End Class
