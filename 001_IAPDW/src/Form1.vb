' Loads a space- or tab-separated demagnetization table and a sample orientation file into
' form-level arrays. It then turns the core declinations and inclinations of one sample, or of
' every sample in turn, into geographic ones and writes them out. mnuOpen_Click fills par,
' Mcomment, mlen and the two sample lists, and mnuOrient_Click fills the mi* arrays and msamp.
' Picking a sample in List2, or running mnUauto_Click, copies that sample's rows into the shared
' arrays felt, itt, a95, coredec and coreinc, finds its strike and dip by name prefix, and runs
' each row through Rot_Conv, CARTESIAN, Spec_To_Geographic and DECL. Command1_Click and
' mnUauto_Click both set Form and nf before calling save_file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class Form1
	Inherits System.Windows.Forms.Form
	'===========================================================================
	'==================================================================
	'	Form1		IMPORT  michigan data files
	'==================================================================
	Dim r(10) As Object
	''' <summary>
	''' Demagnetization rows as par(column, row), rows 1 to mlen, kept as the text read: column 1 is
	''' the sample name, 2 goes to felt, 3 to a95, 4 to itt, and 5 and 6 to coredec and coreinc.
	''' </summary>
	Dim par(6, 2000) As Object
	Dim mlen As Object
	Dim Mcomment(2000) As String
	''' <summary>
	''' Orientation entries 1 to msamp, in file order, one per field of each line; misamp keeps a
	''' last character that the sample lookup drops before comparing.
	''' </summary>
	Dim misamp(200) As String
	Dim micstrike(200) As Object
	Dim micdip(200) As Object
	Dim mibstrike(200) As Object
	Dim mibdip(200) As Object
	Dim msamp As Object
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		'************************************************************************
		' ********** SAVE ALL DECLINATION AND INCLINATION DATA TO A FILE *********
		'************************************************************************
		
		Try
			Form = "o"
			Dim dialog As New SaveFileDialog
			dialog.Title = "Save Table to Datafile"
			dialog.Filter = "Supported Formats|*.dat|Datafile (*.dat)|*.dat"
			dialog.CheckFileExists = False
			dialog.FileName = "*.dat"
			' Cancel leaves nf empty and nothing is saved.
			If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				nf = dialog.FileName
			Else
				nf = ""
			End If
			dialog.Dispose()
			
			If nf = "" Then ' no table to save
				
			Else
				' The boxes are re-read here so a strike or dip typed after choosing the sample is
				' the one in force for save_file.
				rike = CSng(Val(Text1.Text))
				dip = CSng(Val(Text2.Text))
				save_file()
			End If
		Catch
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		
		' FileClose with no argument closes every file opened with FileOpen, so a file left open
		' after an error is released.
		FileClose()
	End Sub
	
	
	Private Sub List2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List2.SelectedIndexChanged
		Dim prefix, ang, ang1, strike, dip1, F1 As Object
		Dim x, j, k, m, i, F2, F3, RHO, MU, gdec, ginc, sampleName As Object
		Dim X1, Y1, Z1, XG, YG, ZG As Object
		
		sampleName = List2.Text
		
		
		List3.Items.Clear()
		List4.Items.Clear()
		
		
		' j counts matched rows from 1; every row whose first field equals the chosen name is
		' copied wherever it sits, so rows of one sample split over the table are gathered
		' together.
		j = 1
		For x = 1 To mlen
			If par(1, x) = sampleName Then
				List3.Items.Add(par(1, x) & "   " & par(2, x) & "   " & par(3, x) & "   " & par(4, x) & "   " & par(5, x) & "   " & par(6, x))
				felt(j) = CSng(par(2, x))
				' The fourth column is scaled by one million: a text value 0.0000123 becomes 12.3.
				itt(j) = CSng(par(4, x) * 1000 * 1000)
				geodec(j) = 0
				geoinc(j) = 0
				a95(j) = CSng(par(3, x))
				coredec(j) = CSng(par(5, x))
				coreinc(j) = CSng(par(6, x))
				comment(j) = Mcomment(x)
				' The boxes are read for every row, so if no orientation entry matches below, the
				' strike and dip left from the previous sample stay in use.
				rike = CSng(Val(Text1.Text))
				dip = CSng(Val(Text2.Text))
				brike = CSng(Val(Text3.Text))
				bdip = CSng(Val(Text4.Text))
				volume = CSng(11.56)
				range = CSng(1)
				signal = CSng(7)
				j = j + 1
			End If
		Next x
		
		If msamp <> 0 Then
			
			For k = 1 To msamp
				Debug.Print(VB6.TabLayout(sampleName, misamp(k)))
				' The last character of the entry is dropped and the rest is compared, ignoring
				' case, with the start of the sample name: entry MI1A gives MI1, which matches
				' sample mi1-03. The first match wins; a one-character entry leaves an empty
				' prefix, which matches any sample.
				m = Len(Trim(VB.UCase(misamp(k))))
				prefix = Mid(misamp(k), 1, m - 1)
				m = Len(Trim(VB.UCase(prefix)))
				If VB.UCase(prefix) = UCase(Mid(CStr(sampleName), 1, m)) Then
					Text1.Text = CStr(Val(micstrike(k)))
					Text2.Text = CStr(Val(micdip(k)))
					Text3.Text = CStr(Val(mibstrike(k)))
					Text4.Text = CStr(Val(mibdip(k)))
					rike = CSng(Val(Text1.Text))
					dip = CSng(Val(Text2.Text))
					brike = CSng(Val(Text3.Text))
					bdip = CSng(Val(Text4.Text))
					Exit For
				End If
			Next k
		End If
		
		' j ended one past the last row stored, so NUMBER is the matched row count; with no match
		' it is 0 and the conversion loop does not run.
		NUMBER = j - 1
		datlen = NUMBER
		TELL = 1
		normal = - 1
		nf = sampleName
		SAMPLE = nf
		
		
		IP1 = 12
		IP2 = 90
		IP3 = 12
		strike = rike
		dip1 = dip
		
		'==================================================================================
		'   CONVERT FROM CORE TO SPECIMEN
		'==================================================================================
		
		For i = 1 To datlen
			
			ang = 45
			ang1 = 45
			
			' Rot_Conv gets the same arguments on every pass, since strike, dip1, the angles and
			' IP values do not change inside the loop.
			Rot_Conv(strike, dip1, ang, ang1, IP1, IP2, IP3, IP4, F1, F2, F3, RHO, MU)
			
			Dim decRad, incRad As Object
			' Both angles are divided by deg before CARTESIAN; its X1, Y1, Z1 go through
			' Spec_To_Geographic, and DECL turns XG, YG, ZG into gdec and ginc.
			decRad = coredec(i) / deg
			incRad = coreinc(i) / deg
			
			CARTESIAN(decRad, incRad, X1, Y1, Z1, 1)
			
			Spec_To_Geographic(X1, Y1, Z1, F1, F2, F3, XG, YG, ZG)
			
			DECL(XG, YG, ZG, gdec, ginc)
			
			geodec(i) = CSng(gdec)
			
			geoinc(i) = CSng(ginc)
		Next i
		
		co_system = 1
		
		' change_system runs once after all rows are converted, and List4 shows the arrays as they
		' stand after it.
		change_system()
		
		
		List4.Items.Add("Sample=" & SAMPLE)
		List4.Items.Add("")
		List4.Items.Add("FIELD  INT  GEODEC  GEOINC  a95  COREDEC   COREINC")
		For j = 1 To datlen
			List4.Items.Add(felt(j) & "   " & itt(j) & "   " & geodec(j) & "   " & geoinc(j) & "   " & a95(j) & "   " & coredec(j) & "   " & coreinc(j))
		Next j
		
	End Sub
	Public Sub mnUauto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnUauto.Click
		Dim ang, ang1, prefix, strike, dip1, F1, sampleName As Object
		Dim x, j, m, i, F2, F3, RHO, MU, gdec, ginc As Object
		Dim X1, Y1, Z1, XG, YG, ZG As Object
		Dim no1 As Object
		
		' mlen and msamp start as Nothing, which compares equal to 0, so these guards also stop a
		' run before either file has been read.
		If mlen = 0 Then
			MsgBox("Open Demagnetization File first", MsgBoxStyle.Critical, "Warning")
			Exit Sub
		End If
		
		If msamp = 0 Then
			MsgBox("Open Orientation File first", MsgBoxStyle.Critical, "Warning")
			Exit Sub
		End If
		
		'  Put files in new succession in output file
		
		For no1 = 0 To List2.Items.Count - 1
			' Samples run in List2 order through the same shared arrays, so afterwards they hold
			' only the last sample processed.
			sampleName = VB6.GetItemString(List2, no1)
			
			' With no match the loop ends with j at msamp + 1, which the test below detects; Exit
			' For leaves j at the matching entry.
			For j = 1 To msamp
				m = Len(Trim(VB.UCase(misamp(j))))
				prefix = Mid(misamp(j), 1, m - 1)
				m = Len(Trim(VB.UCase(prefix)))
				If VB.UCase(prefix) = UCase(Mid(CStr(sampleName), 1, m)) Then
					Text1.Text = CStr(Val(micstrike(j)))
					Text2.Text = CStr(Val(micdip(j)))
					Text3.Text = CStr(Val(mibstrike(j)))
					Text4.Text = CStr(Val(mibdip(j)))
					rike = CSng(Val(Text1.Text))
					dip = CSng(Val(Text2.Text))
					brike = CSng(Val(Text3.Text))
					bdip = CSng(Val(Text4.Text))
					Exit For
				End If
			Next j
			' A sample with no orientation entry is not converted: the boxes still hold another
			' sample's strike and dip.
			If j > msamp Then
				MsgBox("No orientation for " & sampleName & ": not converted", MsgBoxStyle.Critical, "Warning")
				Continue For
			End If
			
			List3.Items.Clear()
			List4.Items.Clear()
			
			j = 1
			For x = 1 To mlen
				If par(1, x) = sampleName Then
					List3.Items.Add(par(1, x) & "   " & par(2, x) & "   " & par(3, x) & "   " & par(4, x) & "   " & par(5, x) & "   " & par(6, x))
					felt(j) = CSng(par(2, x))
					itt(j) = CSng(par(4, x) * 1000 * 1000)
					geodec(j) = 0
					geoinc(j) = 0
					a95(j) = CSng(par(3, x))
					coredec(j) = CSng(par(5, x))
					coreinc(j) = CSng(par(6, x))
					comment(j) = Mcomment(x)
					rike = CSng(Val(Text1.Text))
					dip = CSng(Val(Text2.Text))
					brike = CSng(Val(Text3.Text))
					bdip = CSng(Val(Text4.Text))
					volume = CSng(11.56)
					range = CSng(1)
					signal = CSng(7)
					j = j + 1
				End If
			Next x
			
			NUMBER = j - 1
			datlen = NUMBER
			TELL = 1
			normal = - 1
			nf = sampleName
			SAMPLE = nf
			
			
			IP1 = 12
			IP2 = 90
			IP3 = 12
			strike = rike
			dip1 = dip
			
			'==================================================================================
			'   CONVERT FROM CORE TO SPECIMEN
			'==================================================================================
			
			For i = 1 To datlen
				
				ang = 45
				ang1 = 45
				
				Rot_Conv(strike, dip1, ang, ang1, IP1, IP2, IP3, IP4, F1, F2, F3, RHO, MU)
				
				Dim decRad, incRad As Object
				decRad = coredec(i) / deg
				incRad = coreinc(i) / deg
				
				CARTESIAN(decRad, incRad, X1, Y1, Z1, 1)
				
				Spec_To_Geographic(X1, Y1, Z1, F1, F2, F3, XG, YG, ZG)
				
				DECL(XG, YG, ZG, gdec, ginc)
				
				geodec(i) = CSng(gdec)
				
				geoinc(i) = CSng(ginc)
			Next i
			
			co_system = 1
			
			change_system()
			
			List4.Items.Add("Sample=" & SAMPLE)
			List4.Items.Add("")
			List4.Items.Add("FIELD  INT  GEODEC  GEOINC  a95  COREDEC   COREINC")
			For j = 1 To datlen
				List4.Items.Add(felt(j) & "   " & itt(j) & "   " & geodec(j) & "   " & geoinc(j) & "   " & a95(j) & "   " & coredec(j) & "   " & coreinc(j))
			Next j
			
			Form = "o"
			' Each sample gets its own file, its name plus .dat, with no folder part.
			nf = sampleName + ".dat"
			save_file()
		Next no1
	End Sub
	
	Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub
	Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
		' ************************************************************
		' **********  MACRO: OPEN DEMAGNETIZATION TABLE FILE   *******
		' ************************************************************
		Dim locate, items, i As Object
		Dim nfl As String
		Dim delim, cline As String
		Try
			
			Dim dialog As New OpenFileDialog
			
			dialog.Title = "Open Michigan Demagnetization Files"
			dialog.Filter = "Supported Formats|*.txt|Michigan Files (*.txt)|*.txt"
			dialog.FileName = "*.txt"
			If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
				nfl = dialog.FileName
			Else
				nfl = ""
			End If
			dialog.Dispose()
			
			' On cancel nfl is empty, FileOpen throws, and the Catch ends the sub quietly with
			' nothing loaded.
			FileOpen(45, nfl, OpenMode.Input)
			' The lists are cleared only once the file has opened, so a cancelled dialog keeps the
			' previous table and lists.
			List1.Items.Clear()
			List2.Items.Clear()
			
			' items is the next free row; par and Mcomment end at row 2000, so row 2001 raises an
			' error that the Catch handles.
			items = 1
			delim = Chr(9) ' delimited by TAB
			Do While Not EOF(45)
				
				cline = LineInput(45) ' Read line into variable.
				
				For i = 1 To 6
					' Each field ends at the first space, or at the first tab if the line has no
					' space, and the remainder is trimmed so runs of spaces are skipped. For "A1
					' 10 2.5 0.3 120 45 note" r(1) to r(6) get A1 through 45 and r(7) gets note;
					' once no separator is left, the fields still to fill stay empty and the rest
					' goes to r(7).
					locate = InStr(cline, " ")
					If locate = 0 Then
						locate = InStr(cline, delim)
					End If
					r(i) = Trim(Mid(cline, 1, locate))
					cline = Trim(cline)
					cline = Trim(Mid(cline, locate + 1))
				Next i
				
				r(7) = cline
				
				For i = 1 To 6
					par(i, items) = r(i)
				Next i
				Mcomment(items) = r(7)
				List1.Items.Add(r(1))
				items = items + 1
			Loop 
			mlen = items - 1
			
			' put in non-rep list
			FileClose(45)
			' Only adjacent repeats are dropped: names A, A, B, A give A, B, A.
			For i = 0 To List1.Items.Count - 1
				If i = 0 Then
					List2.Items.Add(VB6.GetItemString(List1, i))
				ElseIf VB6.GetItemString(List1, i) <> VB6.GetItemString(List1, i - 1) Then 
					List2.Items.Add(VB6.GetItemString(List1, i)) 'adds to list if not same as last
				End If
				
			Next i
		Catch
			' A file that fails part-way keeps the rows read.
			If items > 0 Then mlen = items - 1
			If nfl <> "" Then MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		
		FileClose()
	End Sub
	Public Sub mnuOrient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOrient.Click
		Dim i As Object
		Dim cline As String
		Dim delim As String
		Dim items As Object
		Dim locate As Object
		Dim nfl As String
		Try
			Dim dialog As New OpenFileDialog
			
			dialog.Title = "Open Michigan Orientation File"
			dialog.Filter = "Michigan Orientation File|*.txt|Michigan Orientation File (*.txt)|*.txt"
			dialog.FileName = "*.txt"
			If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
				nfl = dialog.FileName
			Else
				nfl = ""
			End If
			dialog.Dispose()
			' Nothing is cleared first: entries are overwritten from index 1 and msamp is reset,
			' so older entries past the new count remain but are never searched.
			FileOpen(45, nfl, OpenMode.Input)
			items = 1
			delim = Chr(9) ' delimited by TAB
			Do While Not EOF(45)
				
				cline = LineInput(45) ' Read line into variable.
				' A blank line is no entry.
				If Trim(cline) = "" Then Continue Do
				
				' Four fields are split as in mnuOpen_Click and the rest of the line becomes the
				' fifth; the mi* arrays end at index 200, so a 201st entry raises an error that
				' the Catch handles.
				For i = 1 To 4
					locate = InStr(cline, " ")
					If locate = 0 Then
						locate = InStr(cline, delim)
					End If
					r(i) = Trim(Mid(cline, 1, locate))
					cline = Trim(cline)
					cline = Trim(Mid(cline, locate + 1, Len(cline)))
				Next i
				
				r(5) = cline
				misamp(items) = r(1)
				micstrike(items) = r(2)
				micdip(items) = r(3)
				mibstrike(items) = r(4)
				mibdip(items) = r(5)
				items = items + 1
			Loop 
			msamp = items - 1
			
			FileClose(45)
		Catch
			' Cancel leaves nfl empty and ends here quietly. A file that fails part-way keeps the
			' entries read.
			If items > 0 Then msamp = items - 1
			If nfl <> "" Then MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		
		FileClose()
	End Sub
End Class
