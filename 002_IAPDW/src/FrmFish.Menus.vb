' Menu and option handlers for the Fisher form load, filter, sort, transform and save a table of
' records. The records live in shared 1-based arrays (fDEC, fINC, samp and the line_ and stat_
' arrays), and flen holds their count. mnuOpen_Click fills those arrays from a .gsl file, and
' mnusavefilter_Click writes the rows that filter_line accepts back out in the same 14-field
' order, so a saved file reopens. After the arrays change, reload_grid rebuilds the grid and
' calc_draw usually redraws. The statistics menus compute a running mean and sample deviation over
' filtered rows and show them in Text10 to Text12.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.IO

Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form
	
	Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
		Dim j, totpos, aaa As Object
		Dim b As String
		
		Try
			OpenFileDialog1.Filter = "Demagnetization Files (*.gsl)|*.gsl"
			OpenFileDialog1.FilterIndex = 1
			OpenFileDialog1.FileName = "*.gsl"
			' Cancelling jumps past the load, but the reset block after End Try still runs.
			If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Try
			filename_iap = OpenFileDialog1.FileName
			filename_iap = VB.Trim(filename_iap)
			
			FileOpen(1, filename_iap, OpenMode.Input)
			' The arrays are cleared before reading, so a shorter file leaves no rows from the
			' previous one.
			Array.Clear(fDEC, 0, fDEC.Length)
			Array.Clear(fINC, 0, fINC.Length)
			Array.Clear(line_from, 0, line_from.Length)
			Array.Clear(line_to, 0, line_to.Length)
			Array.Clear(line_mad, 0, line_mad.Length)
			Array.Clear(samp, 0, samp.Length)
			Array.Clear(line_loc, 0, line_loc.Length)
			Array.Clear(line_strike, 0, line_strike.Length)
			Array.Clear(line_dip, 0, line_dip.Length)
			Array.Clear(line_comp, 0, line_comp.Length)
			Array.Clear(line_comm, 0, line_comm.Length)
			Array.Clear(stat_n, 0, stat_n.Length)
			Array.Clear(stat_r, 0, stat_r.Length)
			Array.Clear(stat_k, 0, stat_k.Length)
			
			j = 1
			' Each record is 14 comma-or-line separated fields in this fixed order, stored from
			' index 1. EOF is tested only between records, so a partial final record raises an
			' error inside the loop.
			Do Until (EOF(1))
				Input(1, samp(j))
				Input(1, line_loc(j))
				Input(1, line_from(j))
				Input(1, line_to(j))
				Input(1, line_comp(j))
				Input(1, fDEC(j))
				Input(1, fINC(j))
				Input(1, line_mad(j))
				Input(1, line_strike(j))
				Input(1, line_dip(j))
				Input(1, line_comm(j))
				Input(1, stat_n(j))
				Input(1, stat_r(j))
				Input(1, stat_k(j))
				j = j + 1
			Loop 
			
			' j is one past the last record stored, so flen is the record count and 0 for an empty
			' file.
			flen = j - 1
			FileClose(1)
			' With no records, the grid and plot are not rebuilt.
			If flen <> 0 Then
				reload_grid()
				
				calc_draw()
			End If
			Me.Text = "Fisher file: " & filename_iap
			aaa = Len(Trim(filename_iap))
			Dim i As Object
			' The loop scans backwards for the last backslash, then drops it and the
			' four-character extension. For "C:\d\x.gsl" (length 10), i=5 finds the backslash, and
			' Mid(..., 6, 10-5-4) gives "x".
			For i = aaa To 1 Step -1
				totpos = InStr(i, filename_iap, "\")
				If totpos <> 0 Then
					Text16.Text = Trim(Mid(filename_iap, i + 1, aaa - i - 4))
					Exit For
				End If
			Next 
			Label11.Text = b
		Catch
			' The arrays were cleared once j is set: flen keeps the records read before the failure.
			If j > 0 Then flen = j - 1
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		
		''''''INIZIALITION
		CheckBox1.Checked = False
		Chart1.Visible = False
		Chart2.Visible = False
		Chart3.Visible = False
		FisherResult.Visible = False
		F_Test = False
		' With no argument, FileClose closes every open file, which releases handle 1 if an error
		' left it open.
		FileClose()
		
	End Sub
	
	
	
	Public Sub mnuQ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQ.Click
		Dim n As Single
		Dim delta, mean, summ, vgp_dec As Single
		Dim devst As Single
		Dim inc As Short
		Dim k, meandec As Single
		Dim m As Short
		Dim selected As Object
		
		inc = 0
		
		mean = 0
		summ = 0
		' Each value is line_mad / ((comment / 12.56636) * 0.5). For example, a comment of
		' 25.13272 and a line_mad of 3 give k = 2 and a value of 3 / (2 * 0.5) = 3.
		n = 0.5
		
		For m = 1 To flen
			vgp_dec = line_mad(m)
			k = Val(line_comm(m))
			' Rows whose comment field reads as zero or non-numeric are skipped before the filter
			' is asked.
			If k > 0 Then
				filter_line(selected, m)
				If selected = True Then
					k = k / 12.56636
					meandec = vgp_dec / (k * n)
					inc = inc + 1
					' This is a running (Welford) mean and sum of squared deviations. For the
					' values 2 and 4: the mean goes 2, then 3, and summ goes 0, then 2*(4-3)=2, so
					' devst = sqrt(2/1) ≈ 1.4.
					delta = meandec - mean
					mean = mean + delta / inc
					summ = summ + delta * (meandec - mean)
				End If
			End If
		Next 
		
		' Sample deviation divides by inc - 1; a single counted row has no deviation.
		If inc > 1 Then devst = Math.Sqrt(summ / (inc - 1))
		
		' The mean is rounded to one decimal through Format and then turned back into a number so
		' Str drops trailing zeros.
		Text10.Text = Trim(Str(CDbl(VB6.Format(mean, "0.0"))))
		Text11.Text = Trim(Str(CDbl(VB6.Format(devst, "0.0"))))
		Text12.Text = Trim(Str(inc))
		
	End Sub
	
	Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusave.Click
		
		
	End Sub
	
	Public Sub mnusavefilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusavefilter.Click
		Dim j As Integer
		Dim a2 As Object
		Dim SaveFileDialog1 As New SaveFileDialog
		SaveFileDialog1.Title = "Save Fisher Table to Datafile"
		SaveFileDialog1.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
		SaveFileDialog1.CheckFileExists = False
		SaveFileDialog1.FileName = "*.gsl"
		If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			filename_iap = SaveFileDialog1.FileName
		Else
			' On cancel, filename_iap is set to empty, and the empty name is what skips the write
			' below.
			filename_iap = ""
		End If
		SaveFileDialog1.Dispose()
		If filename_iap = "" Then
		Else
			FileOpen(1, filename_iap, OpenMode.Output)
			
			' Only rows that filter_line accepts are written, one field per line in the order
			' mnuOpen_Click reads them.
			For j = 1 To flen
				filter_line(a2, j)
				If a2 = True Then
					PrintLine(1, samp(j))
					PrintLine(1, line_loc(j))
					PrintLine(1, line_from(j))
					PrintLine(1, line_to(j))
					PrintLine(1, line_comp(j))
					PrintLine(1, fDEC(j))
					PrintLine(1, fINC(j))
					PrintLine(1, line_mad(j))
					PrintLine(1, line_strike(j))
					PrintLine(1, line_dip(j))
					PrintLine(1, line_comm(j))
					PrintLine(1, stat_n(j))
					PrintLine(1, stat_r(j))
					PrintLine(1, stat_k(j))
				End If
			Next 
			
			FileClose(1)
		End If
		FileClose()
		
	End Sub
	
	Public Sub mnuSort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSort.Click
		
		' The grid is rebuilt after sorting so it shows the new array order.
		shell_sort((1))
		reload_grid()
		
	End Sub
	
	Public Sub mnuSus1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSus1.Click
		Dim n As Single
		Dim delta, mean, summ, devst As Single
		Dim m, inc As Short
		
		Dim eventsuscpt As Object
		
		mean = 0
		summ = 0
		inc = 0
		For m = 1 To flen
			' This is the same running statistics as mnuQ_Click, but taken on the numeric comment
			' field itself.
			If Val(line_comm(m)) > 0 Then
				filter_line(eventsuscpt, m)
				If eventsuscpt = True Then
					inc = inc + 1
					delta = Val(line_comm(m)) - mean
					mean = mean + delta / inc
					summ = summ + delta * (Val(line_comm(m)) - mean)
				End If
			End If
		Next 
		
		If inc > 1 Then devst = Math.Sqrt(summ / (inc - 1))
		
		Text10.Text = Trim(Str(CDbl(VB6.Format(mean, "0.0"))))
		Text11.Text = Trim(Str(CDbl(VB6.Format(devst, "0.0"))))
		Text12.Text = Trim(Str(inc))
	End Sub
	
	Public Sub mnuTec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTec.Click
		Dim m As Object
		Dim greaterdec, greaterinc As Object
		Dim entdec, entinc As Object
		
		' The modal dialog must close before greatdec and greatinc are read.
		frmPlane.ShowDialog()
		greaterdec = greatdec
		greaterinc = greatinc
		' Every record's Dec and Inc are overwritten in place by the TECTONIC result, so choosing
		' the menu again applies the transform a second time.
		For m = 1 To flen
			TECTONIC(fDEC(m), fINC(m), greaterdec, greaterinc, entdec, entinc)
			fDEC(m) = entdec
			fINC(m) = entinc
		Next 
		reload_grid()
		calc_draw()
	End Sub
	
	Public Sub mnuvector_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuvector.Click
		Dim SaveFileDialog1 As New SaveFileDialog
		SaveFileDialog1.Title = "Save Picture to Vector File"
		SaveFileDialog1.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"
		SaveFileDialog1.CheckFileExists = False
		SaveFileDialog1.FileName = "*.wmf"
		Dim errorr As String
		' Cancelling leaves an empty name, and the handler returns without saving.
		If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			errorr = SaveFileDialog1.FileName
		Else
			errorr = ""
		End If
		SaveFileDialog1.Dispose()
		If errorr = "" Then Exit Sub
		MDraw.SavePicture(errorr, 0)
	End Sub
	
	Public Sub mnuVGP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVGP.Click
		
		' The current mean direction and alfa are copied, rounded to one decimal, into the
		' dialog's Text1 to Text3 before it is shown.
		frmVGP.Controls.Item("Text1").Text = Str(CDbl(VB6.Format(mdec, "0.0")))
		frmVGP.Controls.Item("Text2").Text = Str(CDbl(VB6.Format(minc, "0.0")))
		frmVGP.Controls.Item("Text3").Text = Str(CDbl(VB6.Format(alfa, "0.0")))
		frmVGP.ShowDialog()
	End Sub
	
	Private Sub newshell(ByRef scode As Short)
		Dim smark As Short
		Dim i As Short
		Dim j As Short
		Dim Found As Short
		Dim temp, holdstr, holdstr1 As String
		Dim tmp2 As Single
		
		smark = flen
		
		While smark > 1
			' smark is a Short, so halving rounds to even. With flen = 3 the gaps are 2 then 1,
			' and the loop stops once the gap reaches 1.
			smark = smark / 2
			
			' Passes at the same gap repeat until one pass makes no swap, meaning Found stays 1.
			Do 
				Found = 1
				For i = 1 To flen - smark
					j = i + smark
					If holdstr > holdstr1 Then
						tmp2 = fDEC(j)
						fDEC(j) = fDEC(i)
						fDEC(i) = tmp2
						tmp2 = fINC(j)
						fINC(j) = fINC(i)
						fINC(i) = tmp2
						tmp2 = line_from(j)
						line_from(j) = line_from(i)
						line_from(i) = tmp2
						tmp2 = line_to(j)
						line_to(j) = line_to(i)
						line_to(i) = tmp2
						tmp2 = line_mad(j)
						line_mad(j) = line_mad(i)
						line_mad(i) = tmp2
						temp = samp(j)
						samp(j) = samp(i)
						samp(i) = temp
						Found = 0
					End If
				Next 
			Loop While Found <> 1
		End While
	End Sub
	
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
		' alfa_show takes the value 1, 2 or 3, set by whichever option is checked. Only the newly
		' checked button redraws, which avoids a second redraw from the button being unchecked.
		If eventSender.Checked Then
			alfa_show = 1
			calc_draw()
		End If
		
		
	End Sub
	
	Private Sub Option2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option2.CheckedChanged
		If eventSender.Checked Then
			alfa_show = 2
			calc_draw()
		End If
		
		
	End Sub
	
	Private Sub Option3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option3.CheckedChanged
		If eventSender.Checked Then
			alfa_show = 3
			calc_draw()
		End If
		
		
	End Sub
	
	
	Private Sub Option3D1_Click(ByRef Value As Short)
		' These set the same alfa_show values as Option1 to Option3.
		alfa_show = 1
		calc_draw()
	End Sub
	
	Private Sub Option3D2_Click(ByRef Value As Short)
		alfa_show = 2
		calc_draw()
	End Sub
	
	Private Sub Option3D3_Click(ByRef Value As Short)
		alfa_show = 3
		calc_draw()
	End Sub
	
	Private Sub P1_Click()
		
		calc_draw()
	End Sub
	
	Private Sub reload_grid()
		Dim selle As Boolean
		Dim t As DataTable
		Dim Griglia As DataView
		Dim g As DataRow
		
		' With no records, the drawing is hidden and the grid keeps its previous contents.
		If flen < 1 Then
			MDraw.Visible = False
			Exit Sub
		Else
			MDraw.Visible = True
			' The grid stays hidden while the table is built and is shown again once bound to the
			' new view.
			grid1.Visible = False
			t = New DataTable
			
			grid1.Visible = False
			
			t.Columns.Add("No(Incl)", GetType(String))
			t.Columns.Add("Sample", GetType(String))
			t.Columns.Add("Site", GetType(String))
			t.Columns.Add("From", GetType(Object))
			t.Columns.Add("To", GetType(Object))
			t.Columns.Add("Component", GetType(String))
			t.Columns.Add("Dec", GetType(Single))
			t.Columns.Add("Inc", GetType(Single))
			t.Columns.Add("alfa", GetType(Single))
			t.Columns.Add("Strike", GetType(Single))
			t.Columns.Add("Dip", GetType(Single))
			t.Columns.Add("Comment", GetType(String))
			t.Columns.Add("N", GetType(Integer))
			t.Columns.Add("R", GetType(Single))
			t.Columns.Add("k", GetType(Single))
			
			
			
			
			Dim i As Integer
			With t
				Try
					For i = 1 To flen
						g = t.NewRow
						filter_line(selle, i)
						' Rows accepted by filter_line show their index with " **", and the others
						' show a blank.
						If selle = False Then
							g.Item("No(Incl)") = ""
						Else
							g.Item("No(Incl)") = CStr(i) & " **"
						End If
						g.Item("Sample") = CStr(samp(i))
						g.Item("Site") = CStr(line_loc(i))
						g.Item("From") = line_from(i)
						g.Item("To") = line_to(i)
						g.Item("Component") = CStr(line_comp(i))
						g.Item("Dec") = Format(fDEC(i), "0.0")
						g.Item("Inc") = Format(fINC(i), "0.0")
						g.Item("alfa") = Format(line_mad(i), "0.0")
						g.Item("Strike") = Format(line_strike(i), ".0")
						g.Item("Dip") = Format(line_dip(i), ".0")
						g.Item("Comment") = CStr(line_comm(i))
						g.Item("N") = Str(stat_n(i))
						g.Item("R") = Format(stat_r(i), "0.0")
						g.Item("k") = Format(stat_k(i), "0.0")
						.Rows.Add(g)
					Next
				Catch
				End Try
			End With
			
			Griglia = New DataView(t)
			
			grid1.DataSource = Griglia
			grid1.Visible = True
		End If
	End Sub
End Class
