Option Strict Off
Option Explicit On
''' <summary>
''' Rapid display: the files picked are read one at a time with open_file (in the format set by
''' Form) and each is drawn by Spool_Stereo_MD3; Next and Previous move through them.
''' </summary>
Partial Friend Class FrmSpool
	Inherits System.Windows.Forms.Form

	Friend spool_files() As String ' the files picked, in name order
	Friend spool_file As Integer ' index in spool_files of the file shown

	Private Sub FrmSpool_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Command2.Enabled = False
		Command3.Enabled = False
		Label1.Text = ""
		MDraw.Clear()
	End Sub

	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim open_filter As New OpenFileDialog
		open_filter.Title = "Rapid Display - Open Demagnetization Files"
		open_filter.Filter = "Demagnetization Files (*.*)|*.*"
		open_filter.Multiselect = True
		If open_filter.ShowDialog() = DialogResult.OK Then
			spool_files = open_filter.FileNames
			System.Array.Sort(spool_files)
			spool_file = 0
			Call spool_draw()
		End If
		open_filter.Dispose()
	End Sub

	Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		If spool_file > 0 Then spool_file = spool_file - 1
		Call spool_draw()
	End Sub

	Public Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		If spool_file < UBound(spool_files) Then spool_file = spool_file + 1
		Call spool_draw()
	End Sub

	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Me.Close()
	End Sub

	Private Sub spool_draw()
		MDraw.Clear()
		nf = spool_files(spool_file)
		Label1.Text = "File " & (spool_file + 1) & " of " & (UBound(spool_files) + 1) & ":  " & spool_files(spool_file)
		Try
			Call open_file()
			Call Spool_Stereo_MD3(MDraw, 0, 0, 0, 0)
		Catch
			FileClose()
		End Try
		Command2.Enabled = (spool_file > 0)
		Command3.Enabled = (spool_file < UBound(spool_files))
	End Sub
End Class
