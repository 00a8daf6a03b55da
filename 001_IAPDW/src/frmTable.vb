Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Table of the demagnetization steps of one sample, in core (co_system 0), geographic (1) or
''' tilt corrected (2) coordinates, with its stereoplot and intensity decay. Text1 and Text2 hold
''' the bedding strike and dip that the tilt correction uses; the CEED and 2G readers write them.
''' </summary>
Partial Friend Class frmTable
	Inherits System.Windows.Forms.Form

	Private Sub frmTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Data already loaded (by another form or by free_import) is shown; otherwise a file is asked for.
		If datlen > 0 Then
			Text1.Text = brike
			Text2.Text = bdip
			Call show_data()
		Else
			Call mnuOpen_Click(mnuOpen, New System.EventArgs())
		End If
	End Sub

	Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
		Try
			' For Form "f" open_type reads the file itself (free_import).
			Call open_type()
			If Form <> "f" And nf <> "" Then
				Call open_file()
				Text1.Text = brike
				Text2.Text = bdip
			End If
		Catch
			FileClose()
		End Try
		Call show_data()
	End Sub

	Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
		Dim t_save As New SaveFileDialog
		t_save.Title = "Save Demagnetization File"
		t_save.FileName = nf
		If t_save.ShowDialog() = DialogResult.OK Then
			nf = t_save.FileName
			Try
				Call save_file()
			Catch
			End Try
			FileClose()
		End If
		t_save.Dispose()
	End Sub

	Public Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Puts the steps in the chosen system into DEC/INC: the tilt corrected directions are the
	''' geographic ones turned by the bedding in Text1/Text2.
	''' </summary>
	Private Sub compute()
		Dim n As Integer
		For n = 1 To datlen
			Call TECTONIC(geodec(n), geoinc(n), Val(Text1.Text), Val(Text2.Text), tecdec(n), tecinc(n))
		Next
		Call change_system()
	End Sub

	Private Sub show_data()
		Dim n As Integer
		Me.Text = "Table  Sample:" & SAMPLE
		If co_system = 0 Then RadioButton1.Checked = True
		If co_system = 1 Then RadioButton2.Checked = True
		If co_system = 2 Then RadioButton3.Checked = True
		Call compute()
		' Dec and Inc are edited in core or geographic coordinates, which the file keeps.
		grid1.Columns(2).ReadOnly = (co_system = 2)
		grid1.Columns(3).ReadOnly = (co_system = 2)
		grid1.Rows.Clear()
		For n = 1 To datlen
			grid1.Rows.Add(felt(n), VB6.Format(itt(n), "0.0000"), VB6.Format(DEC(n), "0.0"), VB6.Format(INC(n), "0.0"), VB6.Format(a95(n), "0.0"), comment(n))
		Next
		Call draw_plots()
	End Sub

	Private Sub draw_plots()
		Call Stereo_MD3(MDraw, 0, 0, 0, 0)
		If datlen > 0 Then Call Draw_Decay(Chart1, SAMPLE, 1)
	End Sub

	''' <summary>
	''' An edited cell goes into its step's array (Dec/Inc into the core or geographic one shown),
	''' and the plots are drawn again.
	''' </summary>
	Public Sub grid1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellEndEdit
		Dim n As Integer = e.RowIndex + 1
		Dim v As String = CStr(grid1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
		Select Case e.ColumnIndex
			Case 0 : felt(n) = Val(v)
			Case 1 : itt(n) = Val(v)
			Case 2 : If co_system = 0 Then coredec(n) = Val(v) Else geodec(n) = Val(v)
			Case 3 : If co_system = 0 Then coreinc(n) = Val(v) Else geoinc(n) = Val(v)
			Case 4 : a95(n) = Val(v)
			Case 5 : comment(n) = v
		End Select
		Call compute()
		Call draw_plots()
	End Sub

	Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
		If RadioButton1.Checked And co_system <> 0 Then
			co_system = 0
			Call show_data()
		End If
	End Sub

	Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
		If RadioButton2.Checked And co_system <> 1 Then
			co_system = 1
			Call show_data()
		End If
	End Sub

	Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
		If RadioButton3.Checked And co_system <> 2 Then
			co_system = 2
			Call show_data()
		End If
	End Sub

	Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged
		brike = Val(Text1.Text)
		If co_system = 2 And Me.Visible Then Call show_data()
	End Sub

	Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
		bdip = Val(Text2.Text)
		If co_system = 2 And Me.Visible Then Call show_data()
	End Sub
End Class
