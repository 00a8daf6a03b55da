' Drives a Zijderveld plot of one sample's data, drawn into MDraw by Module1.Zijder_MD3. It keeps
' two lists of fitted results in shared arrays: lines in Atell, xtell, ytell and ztell, counted by
' TELL, and planes in ctell, counted by cplanes. Both counters sit one above the number of stored
' rows, so 1 means empty. Fits come either from an external run (WriteToLnf writes line.inn and
' runs iapdlnf32.exe, then Command1_Click parses lnf.txt) or from pcacontrol through compute.
' After a change, load_comp rebuilds the lines table and Zijder_MD3 redraws; row header clicks set
' gridx, erow and gridy, which the delete buttons then use.
Option Strict Off
Option Explicit On
Imports MetaDrawLib
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmZij
	Inherits System.Windows.Forms.Form
    Dim deleted As Object
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		
		' Here -1 is VB's True; every change of the box redraws, so the plot follows the new
		' showtext value at once.
		If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
			showtext = - 1
			Module1.Zijder_MD3(MDraw)
		Else
			showtext = 0
			Module1.Zijder_MD3(MDraw)
		End If
		
	End Sub
	
	Private Sub Combo2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.SelectedIndexChanged
		' Val yields 0 for text that is not a number, and a 0 lnfrho makes Command1_Click skip the
		' external run entirely; a negative one is reset to 1 there.
		lnfrho = Val(Combo2.Text)
	End Sub
	
	Private Sub Combo3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo3.SelectedIndexChanged
		' madset takes the chosen value the same way; Val reads only a leading number, so "10"
		' gives 10 and blank gives 0.
		madset = Val(Combo3.Text)
    End Sub
	
	Private Sub Comedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The closing paths set dismode (0 here, -1 in Command5_Click, 1 in Comstereo_Click) and
		' dislogic = -1 in shared state before the form closes; mnuFile_Click closes with dislogic
		' = 0 instead.
		dismode = 0
		dislogic = - 1
		Me.Close()
	End Sub
	
	''' <summary>
	''' Runs the external line finder and loads its output: WriteToLnf(0) writes line.inn, deletes
	''' any old lnf.txt and waits for iapdlnf32.exe, then each result line is parsed from fixed
	''' columns into the line or plane arrays.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim a As Integer
		Dim leng As Integer
		Dim RMarker As Object
        Dim RFound As String
        Dim rb2out As Object
		Dim rasdf As String
		Dim filebe As Object
        Dim planes As Object
        Dim inplanes As Object

        ' linefind = -1 marks the results as LNF ones: load_comp then shows an a95 column and
        ' Command11_Click labels them LINE(LNF).
        linefind = -1
		If lnfrho < 0 Then
			lnfrho = 1
		End If

        If lnfrho > 0 Then

            Call WriteToLnf(0)
			
			RFound = Dir(Iapd_Start_Path & "\lnf.txt", FileAttribute.Normal) 
			' Because WriteToLnf deleted the previous lnf.txt, a missing file means this run wrote
			' nothing; the method stops and the lists keep their old contents.
			If RFound = "" Then Exit Sub
			planes = False
			filebe = FreeFile
			' Both lists restart from empty here, so each run replaces earlier lines and planes
			' rather than adding to them.
			TELL = 1
			cplanes = 1
            ' A fit is kept only if its step count exceeds a: with suppress = 1 it needs at least
            ' 3 steps, otherwise 2; e.g. steps 4 TO 5 give leng 2, kept only when suppress is not
            ' 1.
            If suppress = 1 Then
                a = 2
            Else
                a = 1
            End If
			FileOpen(filebe, Iapd_Start_Path & "\lnf.txt", OpenMode.Input)
			
			Do While Not EOF(filebe)
				rasdf = LineInput(filebe)
                ' A header containing LINE starts the lines section; one containing PLANES ends it
                ' and starts the planes section, which stays on for the rest of the file.
                RMarker = InStr(rasdf, "LINE")
				If RMarker <> 0 Then
					planes = True
					TELL = 1
				End If
                rb2out = InStr(rasdf, "PLANES")
				If rb2out <> 0 Then
					planes = False
					inplanes = True
				End If
				If planes = True Then
                    RMarker = InStr(rasdf, "TO")
					' Columns 1-4 and 7-10 hold the first and last step numbers. These and the
					' value in columns 23-32 are stored before the length test, so a rejected line
					' leaves them in slot TELL without moving TELL, and the next kept line
					' overwrites them.
					If RMarker <> 0 Then
						Atell(10, TELL) = Val(Mid(rasdf, 1, 4))
						Atell(11, TELL) = Val(Mid(rasdf, 7, 4))
                        Atell(2, TELL) = Val(Mid(rasdf, 23, 10))
                        leng = Atell(11, TELL) - Atell(10, TELL) + 1
                        If leng > a Then
                            ' Only kept lines take the remaining fields: Atell(1), 3, 4 and 6, and
                            ' the two fitted end points in xtell, ytell and ztell, read from
                            ' 13-wide columns starting at 53.
                            Atell(1, TELL) = Val(Mid(rasdf, 10, 11)) : Atell(3, TELL) = Val(Mid(rasdf, 33, 6))
                            Atell(4, TELL) = Val(Mid(rasdf, 40, 6)) : Atell(6, TELL) = Val(Mid(rasdf, 47, 6))
                            xtell(1, TELL) = Val(Mid(rasdf, 53, 13)) : ytell(1, TELL) = Val(Mid(rasdf, 66, 13))
                            ztell(1, TELL) = Val(Mid(rasdf, 79, 13)) : xtell(2, TELL) = Val(Mid(rasdf, 92, 13))
                            ytell(2, TELL) = Val(Mid(rasdf, 105, 13)) : ztell(2, TELL) = Val(Mid(rasdf, 118, 13))
                            TELL = TELL + 1
                        End If
                    End If
				End If
				If inplanes = True Then
                    RMarker = InStr(rasdf, "TO")
					If RMarker <> 0 Then
						' Planes use the same column layout but have no end points, and cplanes
						' advances only for those long enough.
						ctell(10, cplanes) = Val(Mid(rasdf, 1, 4))
						ctell(11, cplanes) = Val(Mid(rasdf, 7, 4))
                        ctell(2, cplanes) = Val(Mid(rasdf, 23, 10))
                        leng = ctell(11, cplanes) - ctell(10, cplanes) + 1
                        If leng > a Then
                            ctell(1, cplanes) = Val(Mid(rasdf, 10, 11)) : ctell(3, cplanes) = Val(Mid(rasdf, 33, 6))
                            ctell(4, cplanes) = Val(Mid(rasdf, 40, 6)) : ctell(6, cplanes) = Val(Mid(rasdf, 47, 6))
                            cplanes = cplanes + 1
                        End If
                    End If
				End If
				
			Loop 
			FileClose(filebe)
            auto_fit = True
            zmode = -1
            ' With at least one kept line the view switches to RadioButton2's mode (normal =
            ' False), else to RadioButton1's. Zijder_MD3 is called either way, because checking a
            ' button that is already checked raises no event.
            If TELL > 1 Then
                normal = False
                RadioButton2.Checked = True
                Module1.Zijder_MD3(MDraw)
            Else
                normal = True
                RadioButton1.Checked = True
                Module1.Zijder_MD3(MDraw)
            End If
            load_comp()
		End If
	End Sub
	
	''' <summary>
	''' Clears both lists by resetting their counters only; the old array contents stay but lie
	''' beyond what load_comp reads.
	''' </summary>
	Private Sub Command10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command10.Click
		TELL = 1
		cplanes = 1
		normal = True
        RadioButton1.Checked = True
		load_comp()
		Module1.Zijder_MD3(MDraw)
		
	End Sub
	
	Private Sub Command11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command11.Click
        Dim sitename As Object
		' Saving needs at least one line. comm records whether the lines came from LNF (linefind =
		' -1) or PCA (linefind = 0), and location, strike and dip are copied from the text boxes
		' so that the values shown are in shared state before save_lines runs.
		If TELL > 1 Then
			If linefind = - 1 Then
				comm = "LINE(LNF)" 
			End If
			If linefind = 0 Then
				comm = "LINE(PCA)" 
			End If
			comp = "?" 
			IAPDW1.location = Text4.Text
			bed_strike = Val(Text5.Text)
			bed_dip = Val(Text6.Text)
			save_lines()
		Else
			Dim k As MsgBoxResult
            k = MsgBox("RUN LINEFIND or PCA first", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
		End If
		
	End Sub
	
	Private Sub Command12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command12.Click
        Dim sitename As Object
		'Save planes
		If cplanes > 1 Then
			' Counterpart of Command11_Click for planes: it needs cplanes > 1 and labels the save
			' PLANE.
			comm = "PLANE" 
			comp = "?" 
            IAPDW1.location = Text4.Text
            bed_strike = Val(Text5.Text)
            bed_dip = Val(Text6.Text)
            save_planes()
		Else
			Dim k As MsgBoxResult
            k = MsgBox("RUN LINEFIND", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
		End If
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        frmLNFResult.ShowDialog()
	End Sub
	
	Private Sub Command3D2_Click()
		Dim sitename As Object
		If TELL > 1 Then
			If linefind = - 1 Then
				comm = "LINE(LNF)" 
			End If
			If linefind = 0 Then
				comm = "LINE(PCA)" 
			End If
			comp = "?" 
            sitename = Text4.Text
            bed_strike = Val(Text5.Text)
			bed_dip = Val(Text6.Text)
			save_lines()
		Else
			Dim k As MsgBoxResult
            k = MsgBox("RUN LINEFIND or PCA first", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
		End If
	End Sub
	
	Private Sub Command3D3_Click()
		'Save planes
        Dim sitename As Object
		If cplanes > 1 Then
			comm = "PLANE" 
			comp = "?" 
            sitename = Text4.Text
            bed_strike = Val(Text5.Text)
            bed_dip = Val(Text6.Text)
            save_planes()
		Else
			Dim k As MsgBoxResult
            k = MsgBox("RUN LINEFIND", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
		End If
	End Sub
	
	Private Sub Command3D7_Click()
        Dim Label4 As Object
        Frmlf.ShowDialog()

        auto_fit = True
        zmode = -1
        If TELL > 1 Then
            normal = False
            Label4.Value = True
        Else
            normal = True
            Label4.Value = True
        End If
        Label4.Caption = "Lines-" & Trim(Str(TELL - 1))
	End Sub
	
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		' linefind = 0 marks PCA results, so load_comp shows a MAD column; auto_fit = True lets
		' compute run pcacontrol without first showing frmMan.
		linefind = 0
		auto_fit = True
		compute()
		load_comp()
	End Sub
	
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dismode = - 1
		dislogic = - 1
		Me.Close()
	End Sub
	
	Private Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click
		linefind = 0
		' Same as Command4_Click except that auto_fit = False makes compute show frmMan as a modal
		' dialog before fitting.
		auto_fit = False
		compute()
        load_comp()
	End Sub
	
	Private Sub Command8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command8.Click
		Dim mrow As Object
		Dim erow As Object
		Dim xrow As Object
		Dim prws As Object
		Dim a As Object

        ' Deletes the selected planes, rows gridx to erow, only after a row header click in grid2
        ' has set gridy = 2.
        If gridx > 0 And gridy = 2 Then
			erow = gridx
			xrow = IAPDW1.erow
			' Each pass removes the row at the first selected index by shifting later rows up one,
			' so k passes remove k consecutive rows: with planes 1-5 (cplanes = 6) and rows 2-4
			' selected, three passes leave the old rows 1 and 5 and cplanes = 3.
			For mrow = erow To xrow
				prws = erow
				For a = 1 To cplanes - 1
					' When the row to remove is the last one nothing is copied; lowering the
					' counter alone drops it.
					If a = prws And a = cplanes - 1 Then
					ElseIf a >= prws Then 
						ctell(11, a) = ctell(11, a + 1)
						ctell(10, a) = ctell(10, a + 1)
						ctell(1, a) = ctell(1, a + 1)
						ctell(2, a) = ctell(2, a + 1)
						ctell(3, a) = ctell(3, a + 1)
						ctell(4, a) = ctell(4, a + 1)
						ctell(5, a) = ctell(5, a + 1)
						ctell(6, a) = ctell(6, a + 1)
					End If
				Next 
				cplanes = cplanes - 1
			Next 
			' The selection is used once; a further Delete needs a new click on a row header.
			gridy = 0
            load_comp()
		Else
			Dim k As MsgBoxResult
            k = MsgBox("Select a line first", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
		End If
		
	End Sub

    ''' <summary>
    ''' Shows frmMan modally when auto_fit is False, runs pcacontrol under a wait cursor, then picks
    ''' the view mode the same way as Command1_Click, by whether any line exists.
    ''' </summary>
    Private Sub compute()
        If auto_fit = False Then
            frmMan.ShowDialog()
        End If
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        pcacontrol()
        If TELL > 1 Then
            normal = False
            RadioButton2.Checked = True
            Module1.Zijder_MD3(MDraw)
        Else
            normal = True
            RadioButton1.Checked = True
            Module1.Zijder_MD3(MDraw)
        End If
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
	
	Private Sub Command9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command9.Click
		Dim prws As Object
        Dim erow As Object
        Dim xrow As Object
		Dim mrow As Object
		Dim a As Object
		
		' Line counterpart of Command8_Click: it needs a grid1 row header click (gridy = 1),
		' removes rows gridx to erow by repeated shifts at gridx, and redraws as well as reloading
		' the table.
		If gridx > 0 And gridy = 1 Then 
			erow = gridx
			xrow = IAPDW1.erow
			For mrow = erow To xrow
				prws = erow
				For a = 1 To TELL - 1
					If a = prws And a = TELL - 1 Then
					ElseIf a >= prws Then 
						Atell(11, a) = Atell(11, a + 1)
						Atell(10, a) = Atell(10, a + 1)
						Atell(1, a) = Atell(1, a + 1)
						Atell(2, a) = Atell(2, a + 1)
						Atell(3, a) = Atell(3, a + 1)
						Atell(4, a) = Atell(4, a + 1)
						Atell(5, a) = Atell(5, a + 1)
						Atell(6, a) = Atell(6, a + 1)
						' LINEFIND's fitted ends, which lnf_fit draws, move with their line.
						xtell(1, a) = xtell(1, a + 1) : xtell(2, a) = xtell(2, a + 1)
						ytell(1, a) = ytell(1, a + 1) : ytell(2, a) = ytell(2, a + 1)
						ztell(1, a) = ztell(1, a + 1) : ztell(2, a) = ztell(2, a + 1)
					End If
				Next a
				TELL = TELL - 1
			Next mrow
			gridy = 0
			load_comp()
            Module1.Zijder_MD3(MDraw)
        Else

            Dim k As MsgBoxResult
            k = MsgBox("Select a line first", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Information")
        End If
	End Sub
	
	Private Sub Comstereo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dismode = 1
		dislogic = - 1
		Me.Close()
	End Sub
	
	Private Sub frmZij_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sitename As Object
        Dim temp2 As Object

        ' The side frame is pinned to the right edge of the primary screen, and the drawing fills
        ' the space to its left and down to 95% of the screen height.
        Frame3.Left = Screen.PrimaryScreen.Bounds.Width - Frame3.Width
        Frame3.Height = Screen.PrimaryScreen.Bounds.Height - Frame3.Top
        Frame1.Width = Screen.PrimaryScreen.Bounds.Width
		
		MDraw.Width = Frame3.Left - MDraw.Left
		MDraw.Height = (Screen.PrimaryScreen.Bounds.Height * 0.95) - MDraw.Top
		
		Text4.Text = IAPDW1.location
		Text5.Text = brike.ToString()
		Text6.Text = bdip.ToString()
		MDraw.MousePointer = 5
		
		If normal = True Then
			RadioButton1.Checked = True
		End If
		
		If normal = False Then
			RadioButton2.Checked = True
		End If
		If showtext = True Then
			Check1.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		If showtext = False Then
			Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		' The plot is shown only when there is more than one data step.
		If datlen > 1 Then
			MDraw.Visible = True
		Else
			MDraw.Visible = False
		End If

		' fac is the scale that Button5 and Button6 change; the centre starts at 4000, 4000 (half
		' of 8000) and is moved by the pan buttons and P1_MouseDown.
		fac = 30
        my_Renamed = 3300
		Me.Text = "Zijderveld  Sample:" & SAMPLE
		temp2 = 8000
		xcenter = temp2 / 2
		ycenter = temp2 / 2

        Combo2.Items.Add("0.4")
        Combo2.Items.Add("0.8")
        Combo2.Items.Add("1.0")
        Combo2.Items.Add("1.2")
        Combo2.Items.Add("1.5")
        Combo2.Items.Add("1.7")
        Combo2.Items.Add("2.0")
        Combo2.Items.Add("2.5")
        Combo2.Items.Add("3.0")
        Combo2.Items.Add("3.5")
        Combo2.Items.Add("4.0")
        Combo2.Items.Add("4.5")
        Combo2.Items.Add("5.0")
        ' The lists offer common values, but the box text shows the current lnfrho and madset even
        ' when these are not in the list.
        Combo2.Text = Trim(Str(lnfrho))

        Combo3.Items.Add("1")
        Combo3.Items.Add("3")
        Combo3.Items.Add("5")
        Combo3.Items.Add("7")
        Combo3.Items.Add("10")
        Combo3.Items.Add("15")
        Combo3.Items.Add("20")
        Combo3.Text = Trim(Str(madset))

        deleted = 0

        ' Check1 stays disabled while its state is set and the first draw runs, and is enabled
        ' afterwards.
        Check1.Enabled = False
        Dim m As Object
		
		' XTT, yTT and ZtT hold each step's X5, Y5 and Z5 divided by that step's itt;
		' mnuOpen_Click repeats this after loading a file, and the projection menu items replace
		' XTT and yTT.
		For m = 1 To datlen
			XTT(m) = X5(m) / itt(m)
			yTT(m) = Y5(m) / itt(m)
			ZtT(m) = Z5(m) / itt(m)
		Next m
		
		' Results are treated as PCA ones until Command1_Click sets linefind = -1.
		linefind = 0

        If origo = True Then Check32.Checked = True
        If anch = 2 Then Check33.Checked = True

        Module1.Zijder_MD3(MDraw)

        Check1.Enabled = True

	End Sub
	
	Private Sub Grid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Me.Text = "Table - Line " & Str(frow) & " to " & Str(erow)
	End Sub
	
	Private Sub Grid2_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Me.Text = "Table - Line " & Str(frow) & " to " & Str(erow)
	End Sub
	
	''' <summary>
	''' Rebuilds the lines table from Atell on every call, as a new DataTable bound to grid1 through
	''' a DataView.
	''' </summary>
	Private Sub load_comp()
        Dim leng As Object
        ' A zero counter is raised to 1, the empty state, so later additions start at slot 1.
        If TELL = 0 Then TELL = 1

        If cplanes = 0 Then cplanes = 1

        Dim table1 As New DataTable

        ' The grid is hidden while its source is replaced and shown again after binding.
        grid1.Visible = False

        'Add columns
        table1.Columns.Add("From", GetType(String))
        table1.Columns.Add("To", GetType(String))
        table1.Columns.Add("DECL", GetType(String))
        table1.Columns.Add("INCL", GetType(String))
        ' The fifth column is MAD for PCA results (linefind = 0) and a95 for LNF ones; both show
        ' Atell(6).
        If linefind = 0 Then
            table1.Columns.Add("MAD", GetType(String))
        Else
            table1.Columns.Add("a95", GetType(Single))
        End If
        table1.Columns.Add("N", GetType(Integer))

        Dim myDataView As DataView
        Dim m As Object
        Dim myDataRow As DataRow

        With table1
            For m = 1 To TELL - 1
                myDataRow = table1.NewRow 'myDataRow is a generic DataRow type
                leng = Atell(11, m) - Atell(10, m) + 1
                ' Values are rounded to one decimal by VB6.Format and turned back into numbers, so
                ' trailing zeros go. Str puts a space before positive numbers and only the first
                ' part is trimmed, e.g. Atell(1) = 12.34 and Atell(10) = 3 give "12.3/ 3".
                myDataRow("From") = Trim(Str(CDbl(VB6.Format(Atell(1, m), ".0")))) + "/" + Str(CDbl(VB6.Format(Atell(10, m), ".0")))
                myDataRow("To") = Trim(Str(Atell(2, m))) + "/" + Str(Atell(11, m))
                myDataRow("DECL") = Trim(Str(CDbl(VB6.Format(Atell(3, m), ".0"))))
                myDataRow("INCL") = Trim(Str(CDbl(VB6.Format(Atell(4, m), ".0"))))
                If linefind = 0 Then
                    myDataRow("MAD") = Trim(Str(CDbl(VB6.Format(Atell(6, m), ".0"))))
                Else
                    myDataRow("a95") = Trim(Str(CDbl(VB6.Format(Atell(6, m), ".0"))))
                End If

                ' N is the number of steps in the fit: last minus first plus one.
                myDataRow("N") = Trim(Str(leng))

                .Rows.Add(myDataRow)
            Next m
        End With

        myDataView = New DataView(table1)
        grid1.DataSource = myDataView
        grid1.Visible = True

    End Sub
	
	
	Sub mnuCOPYC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCOPYC.Click
		Dim a As Object
		Dim q As Short
		Dim b As Object
		' a starts empty, so it becomes the mask value 16; a beep follows when CopyToClipboard
		' returns a positive result.
		a = a + CType(16, MetaDrawLib.C_ClipBoardMask)
		q = MDraw.CopyToClipboard(a, b)
		
		If q > 0 Then
			Beep()
		End If
	End Sub
	
	Sub mnuFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile.Click
		dislogic = 0
		Me.Close()
	End Sub
	
	Private Sub mnuMCom_Click()
		
		compute()
		
	End Sub
	
	Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
		Dim m As Integer
		
		' A failure while opening, reading or drawing is shown; Cancel in the open dialog leaves nf
		' empty and ends quietly.
		Try
			open_type()
			open_file()
			For m = 1 To datlen
				XTT(m) = X5(m) / itt(m)
				yTT(m) = Y5(m) / itt(m)
				ZtT(m) = Z5(m) / itt(m)
			Next m
            Module1.Zijder_MD3(MDraw)
        Catch
            If nf <> "" Then MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
	End Sub
	
	Private Sub mnuRedraw_Click()
	End Sub
	
	Private Sub mnuSave_Click()
		save_lines()
	End Sub

    Private Sub Option3D1_Click(ByRef Value As Short)
        showtext = True
    End Sub

    Private Sub Option3D2_Click(ByRef Value As Short)
        showtext = False
    End Sub

	Private Sub Option3D3_Click(ByRef Value As Short)
        normal = True
	End Sub

    Private Sub Option3D4_Click(ByRef Value As Short)
        normal = False
    End Sub
	
	Private Sub Option3D5_Click(ByRef Value As Short)
        auto_fit = False
	End Sub
	
	Private Sub Option3D6_Click(ByRef Value As Short)
        auto_fit = True
	End Sub
	
	Private Sub P1_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
		' The clicked point becomes the new centre, with X and Y used as given.
		xcenter = X
		ycenter = Y
        Module1.Zijder_MD3(MDraw)
	End Sub

    Private Sub Text4_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text4.TextChanged
        Dim temps As Object
        temps = Text4.Text

    End Sub

    Private Sub Text5_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text5.TextChanged
        ' Strike follows the text box as it is typed, and dip does the same below; text that is
        ' not a number gives 0.
        bed_strike = Val(Text5.Text)
    End Sub

    Private Sub Text6_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text6.TextChanged
        bed_dip = Val(Text6.Text)
    End Sub

    ''' <summary>
    ''' Writes the input file line.inn, then runs iapdlnf32.exe and blocks until it ends, since
    ''' Shell's Wait argument is True; Command1_Click reads lnf.txt only after this returns.
    ''' </summary>
    Private Sub WriteToLnf(ByRef LABEL As Object)
        Dim lnf As Integer
        Dim RFound As String
        Dim shell_ret As Long

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor ' vbHourglass

        FileOpen(1, Iapd_Start_Path & "\line.inn", OpenMode.Output)
		
		' The file holds the label, then 13 parameter lines in fixed order, then one row per step,
		' then a row starting 99999 that ends the data.
		PrintLine(1, LABEL)
		PrintLine(1, lnfrho)
		PrintLine(1, lnfRADTOL)
		PrintLine(1, lnfspcon)
		PrintLine(1, lnfnt)
		PrintLine(1, lnfiwt)
		PrintLine(1, lnfklin)
		PrintLine(1, lnfincl0)
		PrintLine(1, lnfIANCH)
		PrintLine(1, lnfinasd)
		PrintLine(1, lnfrinc)
		PrintLine(1, lnfntry)
		PrintLine(1, lnfCRITL)
		PrintLine(1, lnfCRITP)
        ' Each step row puts felt, itt, DEC, INC and a95 at tab columns 1, 8, 20, 26 and 32; an
        ' a95 of zero or less is replaced by 1, and the change is written back into the shared a95
        ' array.
        For lnf = 1 To datlen
            If a95(lnf) <= 0 Then a95(lnf) = 1
            PrintLine(1, felt(lnf), TAB(8), VB6.Format(itt(lnf), "0.0000"), TAB(20), VB6.Format(DEC(lnf), "0.0"), TAB(26), VB6.Format(INC(lnf), "0.0"), TAB(32), VB6.Format(a95(lnf), "0.0"))
        Next lnf
		
        PrintLine(1, 99999, TAB(8), 0, TAB(20), 0, TAB(26), 0, TAB(32), 0)

        FileClose(1)
		
		' An lnf.txt left in the program's folder is removed before the run.
		RFound = Dir(Iapd_Start_Path & "\lnf.txt")
		' So the lnf.txt Command1_Click finds afterwards can only come from this run.
		If RFound <> "" Then
			Kill(Iapd_Start_Path & "\lnf.txt")
		End If
		
        shell_ret = Shell(Iapd_Start_Path & "\iapdlnf32.exe", AppWinStyle.MinimizedFocus, True)
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default ' vbDefault

     
	End Sub
    Private Sub mnuWMF_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWMF.Click

        ' shows the save file dialog

        Dim myDialog As New SaveFileDialog
        Dim myfile

        myDialog.Title = "Save Picture to Vector File"
        myDialog.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"

        myDialog.CheckFileExists = False
        myDialog.FileName = "*.wmf"

        ' Cancel leaves myfile empty and nothing is written; otherwise the picture is saved to the
        ' chosen path after the dialog is disposed.
        If myDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            myfile = myDialog.FileName

        Else
            myfile = ""
        End If
        myDialog.Dispose()

        ' if no file was selected, exit

        If myfile = "" Then
            Exit Sub
        End If
        ' ok, write the file
        MDraw.SavePicture(myfile, 0)

    End Sub
    Private Sub Frame3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame3.Enter

    End Sub
    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged

        If Check1.Checked = 1 Then
            showtext = True
            Module1.Zijder_MD3(MDraw)
        Else
            showtext = False
            Module1.Zijder_MD3(MDraw)
        End If
    End Sub

    Private Sub mnuHPGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub MDraw_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MDraw.Scroll

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The pan buttons move the centre by 500 units per click, in the same units as the 4000,
        ' 4000 start set at load.
        xcenter = xcenter + 500
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        xcenter = xcenter - 500
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ycenter = ycenter - 500
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ycenter = ycenter + 500
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Each change of view mode redraws at once.
        normal = True
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        normal = False
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' RadioButton3 stores 2 in normal, next to the True and False of the other two buttons.
        normal = 2
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Zoom steps multiply rather than add, so zooming in then out does not return exactly: 30
        ' becomes 33, then 29.7.
        fac = fac * 1.1
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        fac = fac * 0.9
        Module1.Zijder_MD3(MDraw)
    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        Frmlf.ShowDialog()
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged

    End Sub
    Private Sub grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellContentClick

    End Sub
    Private Sub grid1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid1.RowHeaderMouseClick

        ' gridx and erow are the lowest and highest selected rows, and indexes become 1-based to
        ' match Atell: SelectedRows holds the rows newest first, not by row.
        RowSelected = grid1.SelectedRows(0).Index
        RowSelected = RowSelected + 1 '(*) nos gusta el 1 
        RowNumbers = grid1.SelectedRows.Count
        erow = RowSelected
        If RowNumbers = 1 Then
            gridx = RowSelected
        Else
            selected_block(grid1)
        End If
        ' The delete buttons refuse to act until a row header click has set gridy, 1 for this
        ' table and 2 for the planes table.
        gridy = 1

    End Sub
    Private Sub grid2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid2.CellContentClick

    End Sub
    Private Sub grid2_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid2.RowHeaderMouseClick

        ' Same selection bookkeeping as grid1's handler; gridy = 2 sends a later delete to the
        ' planes list through Command8_Click.
        RowSelected = grid2.SelectedRows(0).Index
        RowSelected = RowSelected + 1 '(*) nos gusta el 1 
        RowNumbers = grid2.SelectedRows.Count
        erow = RowSelected
        If RowNumbers = 1 Then
            gridx = RowSelected
        Else
            selected_block(grid2)
        End If
        gridy = 2

    End Sub
    Private Sub Frame1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame1.Enter

    End Sub
    Private Sub _mnuProjItem_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuProjItem_0.Click
        Dim m As Integer
        Dim CX As Object
        ' With proj = 180 the two shifts cancel: DEC 30 gives 30 - 180 = -150, then 210, then 390,
        ' wrapped to 30, so CX points the same way as DEC.
        proj = 180

        For m = 1 To datlen

            CX = DEC(m) - proj
            If CX < 0 Then CX = 360 + CX
            CX = CX + 180

            If CX > 360 Then CX = CX - 360

            ' XTT and yTT become the horizontal components of a unit vector at angle CX and
            ' inclination INC, both multiplied by PIE for the trig calls, without the itt scaling
            ' used at load; ZtT is not changed here.
            XTT(m) = Math.Cos(CX * PIE) * Math.Cos(INC(m) * PIE)
            yTT(m) = Math.Sin(CX * PIE) * Math.Cos(INC(m) * PIE)

        Next m
        Module1.Zijder_MD3(MDraw)
    End Sub
    Private Sub _mnuProjItem_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuProjItem_1.Click
        Dim m As Integer
        Dim CX As Object
        ' With proj = 270 the result turns 90 degrees: DEC 30 gives -240, then 120, then 300, so
        ' CX is DEC - 90 wrapped into 0 to 360.
        proj = 270

        For m = 1 To datlen

            CX = DEC(m) - proj
            If CX < 0 Then CX = 360 + CX
            CX = CX + 180

            If CX > 360 Then CX = CX - 360

            XTT(m) = Math.Cos(CX * PIE) * Math.Cos(INC(m) * PIE)
            yTT(m) = Math.Sin(CX * PIE) * Math.Cos(INC(m) * PIE)

        Next m
        Module1.Zijder_MD3(MDraw)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Check33_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check33.CheckedChanged
        ' Check33 sets anch to 2 when checked and 1 otherwise, and Check32 below sets origo the
        ' same way; neither handler redraws.
        If Check33.Checked = True Then
            anch = 2
        Else
            anch = 1
        End If
    End Sub

    Private Sub Check32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check32.CheckedChanged
        If Check32.Checked = True Then
            origo = True
        Else
            origo = False
        End If
    End Sub
End Class
