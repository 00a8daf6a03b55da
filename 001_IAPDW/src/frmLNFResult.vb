Option Strict Off
Option Explicit On
''' <summary>
''' DETAILS of frmZij: shows lnf.txt, what LINEFIND reported for each line and plane of the last
''' run, from the program's folder where frmZij reads it.
''' </summary>
Partial Friend Class frmLNFResult
	Inherits System.Windows.Forms.Form

	Private Sub frmLNFResult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If Dir(Iapd_Start_Path & "\lnf.txt") = "" Then
			Text1.Text = "RUN LINEFIND first"
		Else
			Text1.Text = My.Computer.FileSystem.ReadAllText(Iapd_Start_Path & "\lnf.txt")
		End If
		Text1.SelectionStart = 0
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Me.Close()
	End Sub
End Class
