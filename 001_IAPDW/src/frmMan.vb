Option Strict Off
Option Explicit On
''' <summary>
''' Manual fit range: the user picks the first and last step of the loaded sample by its felt
''' label. OK sets sa and sb (step indexes 1..datlen), which frmZij and frmGreat read after this
''' modal dialog has closed; closing it otherwise leaves them as they were.
''' </summary>
Partial Friend Class frmMan
	Inherits System.Windows.Forms.Form

	Private Sub frmMan_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim t As Integer
		Combo1.Items.Clear()
		Combo2.Items.Clear()
		For t = 1 To datlen
			Combo1.Items.Add(Trim(Str(felt(t))))
			Combo2.Items.Add(Trim(Str(felt(t))))
		Next t
		If datlen < 1 Then Exit Sub
		' The last range chosen is offered again; otherwise all steps.
		If Val(sa) >= 1 And Val(sa) <= datlen Then Combo1.SelectedIndex = sa - 1 Else Combo1.SelectedIndex = 0
		If Val(sb) >= 1 And Val(sb) <= datlen Then Combo2.SelectedIndex = sb - 1 Else Combo2.SelectedIndex = datlen - 1
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		sa = Combo1.SelectedIndex + 1
		sb = Combo2.SelectedIndex + 1
		Me.Close()
	End Sub
End Class
