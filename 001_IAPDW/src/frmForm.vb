' Lets the user choose a core orientation convention and a single-letter form code, kept in shared
' variables (coreToGeo, Form and the IP1–IP3 triple) that other code reads. On load the form
' centers itself and checks the radio button matching the current shared values. Each
' CheckedChanged handler then writes the chosen value back. The command buttons close the form or
' open frmImp or frmgeo as modal dialogs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Compat = Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility
Friend Class FrmForm
	Inherits System.Windows.Forms.Form
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Me.Close()
	End Sub
	
	Private Sub Command3D1_Click()
		
		Me.Close()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		' ShowDialog is modal, so this form waits until frmImp closes.
		frmImp.ShowDialog()
	End Sub
	
	Private Sub Command3D2_Click()
		frmImp.ShowDialog()
	End Sub
	
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		' Str puts a leading space before non-negative numbers, so 45 becomes " 45" in the text
		' box.
		frmgeo.Text1.Text = Str(rike)
		frmgeo.Text2.Text = Str(dip)
		frmgeo.ShowDialog()
	End Sub
	
	Private Sub Command3D3_Click()
		frmgeo.Text1.Text = Str(rike)
		frmgeo.Text2.Text = Str(dip)
		frmgeo.ShowDialog()
	End Sub
	
	Private Sub FrmForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Center Main form 
        Me.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) / 2) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me.Height) / 2)))
		Me.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) / 2) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(Me.Width) / 2)))
		
		' Setting Checked here raises the CheckedChanged handlers, which write the same value
		' back; for Option34 that also resets IP1–IP3 to 12, 0, 12.
		If coreToGeo = "NGUcore" Then Option34.Checked = True
		If coreToGeo = "NGUhand" Then Option35.Checked = True
		If coreToGeo = "Michigan" Then Option36.Checked = True
		If coreToGeo = "Oxford" Then Option37.Checked = True
		If coreToGeo = "Free" Then Option38.Checked = True
		If Form = "o" Then Option1.Checked = True
		If Form = "b" Then Option2.Checked = True
		If Form = "f" Then Option4.Checked = True
		If Form = "g" Then Option3.Checked = True
		If Form = "a" Then Option5.Checked = True
		If Form = "c" Then Option6.Checked = True
	End Sub
	
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
		' CheckedChanged fires on both the button being cleared and the one being checked, so this
		' test lets only the newly selected button set Form.
		If eventSender.Checked Then Form = "o"
	End Sub
	
	Private Sub Option2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option2.CheckedChanged
		If eventSender.Checked Then Form = "b"
	End Sub
	
	Private Sub Option3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option3.CheckedChanged
		If eventSender.Checked Then Form = "g"
	End Sub
	
	Private Sub Option3D1_Click(ByRef Value As Short)
		
		Form = "o"
	End Sub
	
	Private Sub Option3D2_Click(ByRef Value As Short)
		
		Form = "b"
	End Sub
	
	Private Sub Option3D3_Click(ByRef Value As Short)
		
		Form = "f"
	End Sub
	
	Private Sub Option3D5_Click(ByRef Value As Short)
		
		coreToGeo = "NGUhand"
		IP1 = 3
		IP2 = 0
		IP3 = 3
	End Sub
	
	Private Sub Option3D6_Click(ByRef Value As Short)
		
		coreToGeo = "Michigan"
		IP1 = 12
		IP2 = 90
		IP3 = 12
	End Sub
	
	Private Sub Option3D7_Click(ByRef Value As Short)
		
		coreToGeo = "Oxford"
		IP1 = 12
		IP2 = 90
		IP3 = 6
	End Sub
	
	Private Sub Option3D8_Click(ByRef Value As Short)
		
		coreToGeo = "Free"
	End Sub
	
	Private Sub Option34_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option34.CheckedChanged
		' coreToGeo and all three IP values change together, so they always stay a matching set
		' for this choice.
		If eventSender.Checked Then
			coreToGeo = "NGUcore"
			IP1 = 12
			IP2 = 0
			IP3 = 12
		End If
	End Sub
	
	Private Sub Option4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option4.CheckedChanged
		If eventSender.Checked Then Form = "f"
	End Sub
	
	Private Sub Option5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option5.CheckedChanged
		If eventSender.Checked Then Form = "a"
	End Sub
	
	Private Sub Option6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option6.CheckedChanged
		If eventSender.Checked Then Form = "c"
	End Sub
End Class
