' Dialog for choosing two shared settings: a short code stored in Form and a preset name stored in
' coreToGeo, which for all but "Free" also sets IP1, IP2 and IP3. On load it centres itself and
' checks the radio buttons that match the current values, so the dialog opens showing the earlier
' choices. Each CheckedChanged handler then writes its value back as soon as its button becomes
' checked. Other buttons close the dialog, open frmImp modally, or fill frmgeo's two text boxes
' from rike and dip before opening it modally.
Option Strict Off
Option Explicit On
Friend Class FrmForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Closing leaves Form, coreToGeo and the IP values as the handlers last set them; nothing is
	''' undone.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Does the same as Command1_Click.
	''' </summary>
	Private Sub Command3D1_Click()
		Me.Close()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		frmImp.ShowDialog()
	End Sub
	
	Private Sub Command3D2_Click()
		frmImp.ShowDialog()
	End Sub
	
	''' <summary>
	''' Str gives non-negative numbers a leading space, so rike = 35 shows as " 35" in frmgeo.Text1.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		frmgeo.Text1.Text = Str(rike)
		frmgeo.Text2.Text = Str(dip)
		frmgeo.ShowDialog()
	End Sub
	
	Private Sub Command3D3_Click()
		frmgeo.Text1.Text = Str(rike)
		frmgeo.Text2.Text = Str(dip)
		frmgeo.ShowDialog()
	End Sub
	
	''' <summary>
	''' Checking a button here raises its CheckedChanged handler. For preset names other than
	''' "Free", that handler sets IP1 to IP3 again to the preset's numbers, so any other IP values
	''' are lost on load.
	''' </summary>
	Private Sub FrmForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim screenX As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Dim screenY As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        ' Twips conversion in and out cancels except for rounding. With a screen height of 1080
        ' and a form height of 400, Top = 540 - 200 = 340 pixels.
        Me.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(screenY) / 2) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me.Height) / 2))
        Me.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(screenX) / 2) - (Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(Me.Width) / 2))

        ' A coreToGeo or Form value matching none of these strings leaves every button in its
        ' group unchecked.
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
		If Form = "cal" Then RadioButton1.Checked = True
		If Form = "c" Then Option6.Checked = True
		If Form = "2G" Then RadioButton2.Checked = True
	End Sub
	
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
		' CheckedChanged fires both for the button that gains the check and for the one that loses
		' it. Only the newly checked one writes. Option Strict Off lets Checked be read late-bound
		' from the Object sender.
		If eventSender.Checked Then
			Form = "o"
		End If
	End Sub
	
	Private Sub Option2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option2.CheckedChanged
		If eventSender.Checked Then
			Form = "b"
		End If
	End Sub
	
	Private Sub Option3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option3.CheckedChanged
		If eventSender.Checked Then
			Form = "g"
		End If
	End Sub
	
	''' <summary>
	''' The Option3D handlers set the same values as the matching Option handlers below.
	''' </summary>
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
		If eventSender.Checked Then
			coreToGeo = "NGUcore"
			IP1 = 12
			IP2 = 0
			IP3 = 12
		End If
	End Sub
	
	Private Sub Option35_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option35.CheckedChanged
		If eventSender.Checked Then
			coreToGeo = "NGUhand"
			IP1 = 3
			IP2 = 0
			IP3 = 3
		End If
	End Sub
	
	Private Sub Option36_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option36.CheckedChanged
		If eventSender.Checked Then
			coreToGeo = "Michigan"
			IP1 = 12
			IP2 = 90
			IP3 = 12
		End If
	End Sub
	
	''' <summary>
	''' Oxford differs from Michigan only in IP3, 6 instead of 12.
	''' </summary>
	Private Sub Option37_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option37.CheckedChanged
		If eventSender.Checked Then
			coreToGeo = "Oxford"
			IP1 = 12
			IP2 = 90
			IP3 = 6
		End If
	End Sub
	
	''' <summary>
	''' Free keeps whatever IP1 to IP3 were set before.
	''' </summary>
	Private Sub Option38_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option38.CheckedChanged
		If eventSender.Checked Then
			coreToGeo = "Free"
		End If
	End Sub
	
	Private Sub Option4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option4.CheckedChanged
		If eventSender.Checked Then
			Form = "f"
		End If
	End Sub
	
	Private Sub Option5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option5.CheckedChanged
		If eventSender.Checked Then
			Form = "a"
		End If
	End Sub
	
	Private Sub Option6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option6.CheckedChanged
		If eventSender.Checked Then
			Form = "c"
		End If
	End Sub
	
	''' <summary>
	''' Form can hold multi-character codes such as "cal" and "2G", not only single letters.
	''' </summary>
	Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
		If sender.Checked Then
			Form = "cal"
		End If
	End Sub
	
	Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
		If sender.Checked Then
			Form = "2G"
		End If
	End Sub
End Class
