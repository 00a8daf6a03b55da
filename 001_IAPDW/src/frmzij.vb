' Plots the loaded sample's step vectors on the MDraw control and fits lines and planes to them.
' Lines come from one of two routes. The LINEFIND route writes line.inn, runs iapdlnf32.exe and
' parses its lnf.txt. The PCA route goes through pcacontrol. Fitted lines are kept in the shared
' arrays Atell, xtell, ytell and ztell, with TELL - 1 rows, and planes in ctell, with cplanes - 1
' rows. load_comp lists both in grid1 and grid2, where rows can be selected, deleted or saved.
' Nearly all state lives in globals shared with other forms, so after any change to the arrays or
' counters load_comp must run, and any view change must be followed by Zijder_MD3.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmZij
	Inherits System.Windows.Forms.Form
	
	Dim deleted As Object
	
	''' <summary>
	''' Sets the shared showtext flag (-1 on, 0 off) and redraws at once, so the plot always matches
	''' the box.
	''' </summary>
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
			showtext = -1
			Call Zijder_MD3(MDraw)
		Else
			showtext = 0
			Call Zijder_MD3(MDraw)
		End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Combo2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.SelectedIndexChanged
		' Val reads the leading number of the text, so "1.5" gives 1.5 and text with no leading
		' number gives 0. With 0, Command1 does nothing, because it only runs LINEFIND when lnfrho
		' is above 0.
		lnfrho = Val(Combo2.Text)
	End Sub
	
	Private Sub Combo3_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo3.SelectedIndexChanged
		' Same Val parsing as Combo2: "10" gives madset 10 and a non-numeric entry gives 0.
		madset = Val(Combo3.Text)
	End Sub
	
	''' <summary>
	''' The close handlers differ only in the dismode/dislogic pair they leave in the shared values
	''' when the form closes. This one leaves dismode 0 and dislogic -1, Command5 leaves -1/-1,
	''' Comstereo leaves 1/-1 and mnuFile leaves only dislogic 0.
	''' </summary>
	Private Sub Comedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dismode = 0
		dislogic = - 1
		Me.Close()
	End Sub
	
	''' <summary>
	''' Runs LINEFIND and loads its result. linefind -1 marks the results as LNF, which changes the
	''' grid column to a95 and the saved label to LINE(LNF).
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		'  ////////////////////////////////////////////////////////////////
        linefind = -1
        ' A negative entry is raised to 1, but exactly 0 passes this line and then skips the whole
        ' run at the next test.
        If lnfrho < 0 Then lnfrho = 1 '{Beschermen tegen 0 in lnf-txt: delete errors}
		If lnfrho > 0 Then
			' WriteToLnf waits for iapdlnf32.exe to exit and has already deleted any old lnf.txt,
			' so if the Dir check finds the file it is fresh output. If the program wrote nothing,
			' the handler returns with the old tables untouched.
			Call WriteToLnf(0)
			Dim file As String
            file = Dir(Iapd_Start_Path & "\lnf.txt")
            If file = "" Then Exit Sub
            '     //////////////////////////////////////////////////
            Dim LIJN As String, BAND As Object
			Dim B As Integer, PP As Object
            Dim inPlanes As Object
            Dim fileNo As Object, sup As Integer
			Dim inLines As Object
			inLines = False
            fileNo = FreeFile()
			' TELL and cplanes are the next free 1-based slot, not counts: TELL = 1 means no
			' lines, and TELL = 4 means rows 1 to 3 are filled.
			TELL = 1
			cplanes = 1
            ' sup is the step count a segment must exceed to be kept: with suppress = 1 a fit
            ' needs at least 3 steps, otherwise at least 2.
            If suppress = 1 Then
                sup = 2
            Else
                sup = 1
            End If
            FileOpen(fileNo, Iapd_Start_Path & "\lnf.txt", OpenMode.Input)
            Do Until EOF(fileNo)
                LIJN = LineInput(fileNo)
                '                  ///////////////////////////////////////
                BAND = InStr(LIJN, "LINE")
                ' Each "LINE" header restarts numbering at slot 1, so only the rows after the last
                ' such header survive.
                If BAND <> 0 Then
                    inLines = True
                    TELL = 1
                End If
                ' Once "PLANES" is seen, inPlanes stays True for the rest of the file and every later
                ' "TO" row is read as a plane.
                PP = InStr(LIJN, "PLANES")
                If PP <> 0 Then
                    inLines = False
                    inPlanes = True
                End If
                '                  ///////////////
                If inLines = True Then
                    BAND = InStr(LIJN, "TO")
                    ' The fields sit in fixed columns of the row, not between separators.
                    ' Characters 1-4 and 7-10 hold the first and last step index, 10-20 the start
                    ' value, 23-32 the end value, 33-38 DECL, 40-45 INCL, 47-52 the spread, and
                    ' from 53 on six 13-wide fields hold the fitted end points.
                    If BAND <> 0 Then
                        Atell(10, TELL) = Val(Mid(LIJN, 1, 4)) '{pas op-11 en 10 zijn omgekeerd}
                        Atell(11, TELL) = Val(Mid(LIJN, 7, 4))
                        Atell(2, TELL) = Val(Mid(LIJN, 23, 10))
                        ' Number of steps in the segment, counting both ends: first step 4 and
                        ' last step 7 give B = 4.
                        B = Atell(11, TELL) - Atell(10, TELL) + 1
                        ' Rows that are too short still leave columns 10, 11 and 2 written in the
                        ' current slot, but the slot is not claimed. The next kept row overwrites
                        ' it and the counter stays put.
                        If B > sup Then
                            Atell(1, TELL) = Val(Mid(LIJN, 10, 11))
                            Atell(3, TELL) = Val(Mid(LIJN, 33, 6))
                            Atell(4, TELL) = Val(Mid(LIJN, 40, 6))
                            Atell(6, TELL) = Val(Mid(LIJN, 47, 6))
                            xtell(1, TELL) = Val(Mid(LIJN, 53, 13))
                            ytell(1, TELL) = Val(Mid(LIJN, 66, 13))
                            ztell(1, TELL) = Val(Mid(LIJN, 79, 13))
                            xtell(2, TELL) = Val(Mid(LIJN, 92, 13))
                            ytell(2, TELL) = Val(Mid(LIJN, 105, 13))
                            ztell(2, TELL) = Val(Mid(LIJN, 118, 13))
                            TELL = TELL + 1
                        End If
                    End If
                End If
                '                  ////////////////
                If inPlanes = True Then
                    BAND = InStr(LIJN, "TO")
                    If BAND <> 0 Then
                        ctell(10, cplanes) = Val(Mid(LIJN, 1, 4))
                        ctell(11, cplanes) = Val(Mid(LIJN, 7, 4))
                        ctell(2, cplanes) = Val(Mid(LIJN, 23, 10))
                        B = ctell(11, cplanes) - ctell(10, cplanes) + 1
                        If B > sup Then
                            ctell(1, cplanes) = Val(Mid(LIJN, 10, 11))
                            ctell(3, cplanes) = Val(Mid(LIJN, 33, 6))
                            ctell(4, cplanes) = Val(Mid(LIJN, 40, 6))
                            ctell(6, cplanes) = Val(Mid(LIJN, 47, 6))
                            cplanes = cplanes + 1
                        End If
                    End If
                End If
            Loop 
            FileClose(fileNo)
            ' After a LINEFIND run, auto fitting and zmode -1 are set, and the draw mode follows
            ' the result: normal 0 when at least one line was kept, -1 when none was.
            auto_fit = True
            zmode = -1
			If TELL > 1 Then
				normal = 0
                ' Setting Checked raises CheckedChanged when the state actually changes, and that
                ' handler also sets normal and redraws. So the explicit Zijder_MD3 that follows
                ' may draw a second time.
                RadioButton2.Checked = True
                Call Zijder_MD3(MDraw)
			Else
				normal = - 1
                RadioButton1.Checked = True
                Call Zijder_MD3(MDraw)
			End If
			' Rebuilds both grids from the freshly parsed arrays; without this the tables would
			' still show the previous run.
			Call load_comp()
            '     //////////////////////////////////////////////////
        End If

        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	Private Sub Command10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command10.Click
		'  ////////////////////////////////////////////////////////////////
		TELL = 1
		cplanes = 1
		normal = - 1
        RadioButton1.Checked = True
		Call load_comp()
		Call Zijder_MD3(MDraw)
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command11.Click
		'  ////////////////////////////////////////////////////////////////
		If TELL > 1 Then
            ' The saved label follows the method that made the current lines. A linefind value
            ' other than -1 or 0 leaves comm as it was.
            If linefind = -1 Then comm = "LINE(LNF)"
            If linefind = 0 Then comm = "LINE(PCA)"

            comp = "?"
			' Location, strike and dip are read again from the text boxes just before saving, so
			' save_lines sees what is on screen even if the user never changed a box.
			IAPDW1.location = Text4.Text
			bed_strike = Val(Text5.Text)
			bed_dip = Val(Text6.Text)
            save_lines()
		Else
            MsgBox("RUN LINEFIND or PCA first", MsgBoxStyle.Information, "Information")
		End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command12.Click
		'  ////////////////////////////////////////////////////////////////
		If cplanes > 1 Then
            comm = "PLANE"
            comp = "?"
            IAPDW1.location = Text4.Text
            bed_strike = Val(Text5.Text)
            bed_dip = Val(Text6.Text)
            save_planes()
        Else
            MsgBox("RUN LINEFIND", MsgBoxStyle.Information, "Information")
        End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		'  ////////////////////////////////////////////////////////////////
        frmLNFResult.ShowDialog()
        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	Private Sub Command3D2_Click()
		'  ////////////////////////////////////////////////////////////////
		If TELL > 1 Then
            If linefind = -1 Then comm = "LINE(LNF)"
            If linefind = 0 Then comm = "LINE(PCA)"

            comp = "?"
			bed_strike = Val(Text5.Text)
			bed_dip = Val(Text6.Text)
            save_lines()
		Else
            MsgBox("RUN LINEFIND or PCA first", MsgBoxStyle.Information, "Information")
		End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command3D3_Click()
		'  ////////////////////////////////////////////////////////////////
		If cplanes > 1 Then
            comm = "PLANE"
            comp = "?"
            bed_strike = Val(Text5.Text)
            bed_dip = Val(Text6.Text)
            save_planes()
        Else
            MsgBox("RUN LINEFIND", MsgBoxStyle.Information, "Information")
        End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command3D7_Click()
		'  ////////////////////////////////////////////////////////////////
		Frmlf.ShowDialog()
		auto_fit = True
		zmode = -1
		Dim a As Object
		If TELL > 1 Then
			normal = 0
			a.Value = True
		Else
			normal = - 1
			a.Value = True
		End If
        a.Caption = "Lines-" & Trim(Str(TELL - 1))
        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	''' <summary>
	''' Both PCA buttons set linefind 0, so the grid column becomes MAD. This one fits
	''' automatically; Command7 sets auto_fit False, which makes compute open frmMan first.
	''' </summary>
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		'  ////////////////////////////////////////////////////////////////
        linefind = 0
        auto_fit = True
		compute()
		load_comp()
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'  ////////////////////////////////////////////////////////////////
		dismode = - 1
		dislogic = - 1
		Me.Close()
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click
        '  ////////////////////////////////////////////////////////////////
        linefind = 0
        auto_fit = False
        compute()
        load_comp()
        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	Private Sub Command8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command8.Click
		'  ////////////////////////////////////////////////////////////////
		If gridx > 0 And gridy = 2 Then
			Dim t As Object
			Dim row As Object
            Dim b As Object

            ' Deletes the selected block gridx..erow by removing row gridx once per selected row,
            ' shifting later rows up each time. Example with planes 1-5 (cplanes 6) and rows 2-3
            ' selected: pass one moves 3,4,5 up into 2,3,4 and cplanes becomes 5; pass two removes
            ' what is now row 2, leaving old rows 1, 4, 5 and cplanes 4.
            For t = gridx To erow
                b = gridx
                ' ///////////////////////////////////
                For row = 1 To cplanes - 1
                    ' Deleting the last stored row needs no shift; lowering the counter on the
                    ' next lines is enough to drop it.
                    If row = b And row = cplanes - 1 Then
                        'Skip
                    ElseIf row >= b Then
                        ' row + 1 reaches slot cplanes, one past the last stored plane, so the
                        ' array must be sized for that slot.
                        ctell(11, row) = ctell(11, row + 1)
                        ctell(10, row) = ctell(10, row + 1)
                        ctell(1, row) = ctell(1, row + 1)
                        ctell(2, row) = ctell(2, row + 1)
                        ctell(3, row) = ctell(3, row + 1)
                        ctell(4, row) = ctell(4, row + 1)
                        ctell(5, row) = ctell(5, row + 1)
                        ctell(6, row) = ctell(6, row + 1)
                    End If
                Next row
                cplanes = cplanes - 1
            Next t
            ' The selection is used once; a further Delete needs a new click on a row header.
            gridy = 0

            Call load_comp()
		Else
            MsgBox("Select a line first", MsgBoxStyle.Information, "Information")
		End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	''' <summary>
	''' Runs PCA and redraws. With auto_fit False, the frmMan dialog is shown modally first, so
	''' pcacontrol starts only after it closes.
	''' </summary>
	Private Sub compute()
		'  ////////////////////////////////////////////////////////////////
		If auto_fit = False Then frmMan.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' pcacontrol refills Atell and TELL. The mode choice below therefore tests the new line
        ' count, not the one from before.
        Call pcacontrol()
        If TELL > 1 Then
            normal = 0
            RadioButton2.Checked = True
            Call Zijder_MD3(MDraw)
        Else
            normal = -1
            RadioButton1.Checked = True
            Call Zijder_MD3(MDraw)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	Private Sub Command9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command9.Click
		'  ////////////////////////////////////////////////////////////////
		If gridx > 0 And gridy = 1 Then
			Dim t As Object
            Dim row As Object
            Dim b As Object

            ' Same block removal as Command8, applied to the line arrays and bounded by TELL. A
            ' selection made in grid2 sets gridy 2 and is refused here.
            For t = gridx To erow
                b = gridx
                ' ///////////////////////////////////
                For row = 1 To TELL - 1
                    If row = b And row = TELL - 1 Then
                        'Skip
                    ElseIf row >= b Then
                        Atell(11, row) = Atell(11, row + 1)
                        Atell(10, row) = Atell(10, row + 1)
                        Atell(1, row) = Atell(1, row + 1)
                        Atell(2, row) = Atell(2, row + 1)
                        Atell(3, row) = Atell(3, row + 1)
                        Atell(4, row) = Atell(4, row + 1)
                        Atell(5, row) = Atell(5, row + 1)
                        Atell(6, row) = Atell(6, row + 1)
                        ' LINEFIND's fitted ends, which lnf_fit draws, move with their line.
                        xtell(1, row) = xtell(1, row + 1) : xtell(2, row) = xtell(2, row + 1)
                        ytell(1, row) = ytell(1, row + 1) : ytell(2, row) = ytell(2, row + 1)
                        ztell(1, row) = ztell(1, row + 1) : ztell(2, row) = ztell(2, row + 1)
                    End If
                Next row
                TELL = TELL - 1
            Next t
            gridy = 0

            Call load_comp()
            ' Unlike plane deletion, this also redraws, since the plot shows the fitted lines.
            Call Zijder_MD3(MDraw)
		Else
            MsgBox("Select a line first", MsgBoxStyle.Information, "Information")
		End If
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Comstereo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'  ////////////////////////////////////////////////////////////////
        dismode = 1 '{ 1=treat as lines}
        dislogic = -1
        Me.Close()

        '  ////////////////////////////////////////////////////////////////
    End Sub
	
	
	''' <summary>
	''' Sizes the layout to the primary screen. Frame3 is pinned to the right edge and runs from its
	''' top to the bottom, Frame1 spans the full width, and MDraw fills the space left of Frame3.
	''' Example: a 1920-wide screen with a 300-wide Frame3 puts Frame3 at 1620, and with MDraw.Left
	''' 10 gives MDraw a width of 1610.
	''' </summary>
	Private Sub frmZij_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'  ////////////////////////////////////////////////////////////////

        Frame3.Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Frame3.Width
        Frame3.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Frame3.Top
        Frame1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width

        MDraw.Width = Frame3.Left - MDraw.Left
        MDraw.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.95 - MDraw.Top

        Dim Max As Object
        Dim t As Object
        Text4.Text = IAPDW1.location
        Text5.Text = Str(bed_strike)
        Text6.Text = Str(bed_dip)
        MDraw.MousePointer = 5

        ' Controls are set from the shared values, so the form reopens in the last state. normal
        ' values other than -1 or 0 leave both buttons as designed.
        If normal = -1 Then RadioButton1.Checked = True
        If normal = 0 Then RadioButton2.Checked = True

        If showtext = -1 Then Check1.CheckState = System.Windows.Forms.CheckState.Checked
		If showtext = 0 Then Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
		' The plot is shown only when there are at least two steps to draw.
		If (datlen > 1) Then
			MDraw.Visible = True
		Else
			MDraw.Visible = False
		End If
		' fac is the plot scale that Button5 and Button6 multiply. xcenter and ycenter start at
		' the middle of an 8000-unit square (4000, 4000), and the arrow buttons and mouse move
		' them.
		fac = 30
		my_Renamed = 3300
		Me.Text = "Zijderveld  Sample:" & SAMPLE
		Max = 8000
		xcenter = Max / 2
		ycenter = Max / 2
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
		' The combo shows the current lnfrho even when it is not one of the listed values, such as
		' 0.6.
		Combo2.Text = Trim(Str(lnfrho))

		Combo3.Items.Add("1")
		Combo3.Items.Add("3")
		Combo3.Items.Add("5")
		Combo3.Items.Add("7")
		Combo3.Items.Add("10")
		Combo3.Items.Add("15")
		Combo3.Items.Add("20")
		Combo3.Text = Trim(Str(madset))
		'  ///////////////////////////////////////////////////////
		deleted = 0
		Check1.Enabled = False
		' Each step vector is divided by itt(t) to give XTT, yTT and ZtT. mnuOpen repeats this
		' loop after loading a file, and the two must stay the same.
		For t = 1 To datlen
			XTT(t) = X5(t) / itt(t)
			yTT(t) = Y5(t) / itt(t)
			ZtT(t) = Z5(t) / itt(t)
		Next t
        linefind = 0 ' PCA on startup in sample  frame
        ' The two check boxes are set from origo and anch. Setting them raises their
        ' CheckedChanged handlers, which write the same values back.
        If origo Then Check32.Checked = True
        If (anch = 2) Then Check33.Checked = True
        Call Zijder_MD3(MDraw)
		Check1.Enabled = True
        ' /////////////////////////////////////////////////////////////////////////////////
    End Sub
	
	Private Sub Grid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'  ////////////////////////////////////////////////////////////////
		Me.Text = "Table - Line " & Str(frow) & " to " & Str(erow)
		'  ////////////////////////////////////////////////////////////////
	End Sub
	
	Private Sub Grid2_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'  ////////////////////////////////////////////////////////////////
		Me.Text = "Table - Line " & Str(frow) & " to " & Str(erow)
        '  ////////////////////////////////////////////////////////////////
    End Sub

    ''' <summary>
    ''' Raising a zero counter to 1 makes the loops below run zero times instead of reading slot 0
    ''' or counting down.
    ''' </summary>
    Private Sub load_comp()
        If TELL = 0 Then TELL = 1
        If cplanes = 0 Then cplanes = 1

        '  ////////////////////////////////////////////////////////////////
        '     //////////////////////////////////////////////////////////////
        Dim b As Object
        Dim t As Object
        ' Both tables are built again from scratch on every call and bound through a new DataView,
        ' so the grid row order always equals the array slot order. Delete relies on that when it
        ' maps a grid row to a slot.
        Dim dt As New System.Data.DataTable() ' Data table for DataGridView 1
        Dim dr As System.Data.DataRow 'Initially shows only lines (blank line when opening program)
        grid1.Visible = False
        '     //////////////////////////////////////////////////////////////
        dt.Columns.Add("From", GetType(String))
        dt.Columns.Add("To", GetType(String))
        dt.Columns.Add("DECL", GetType(String))
        dt.Columns.Add("INCL", GetType(String))
        '    //////////////////////////////////////////////////////////////
        If linefind = 0 Then
            dt.Columns.Add("MAD", GetType(String))
        Else
            dt.Columns.Add("a95", GetType(Single))
        End If
        dt.Columns.Add("N", GetType(Integer))
        With dt
            For t = 1 To TELL - 1
                dr = dt.NewRow()
                b = Atell(11, t) - Atell(10, t) + 1
                ' Values are rounded to one decimal by Format, CDbl and Str. For example, 123.456
                ' becomes "123.5", and 0.04 formats as ".0", which CDbl reads as 0, so the cell
                ' shows "0". The part after "/" is not trimmed, so start 20 at step 3 shows "20/
                ' 3".
                dr.Item("From") = Trim(Str(CDbl(VB6.Format(Atell(1, t), ".0")))) & "/" & Str(CDbl(VB6.Format(Atell(10, t), ".0")))
                dr.Item("To") = Trim(Str(Atell(2, t))) & "/" & Str(Atell(11, t))
                dr.Item("DECL") = Trim(Str(CDbl(VB6.Format(Atell(3, t), ".0"))))
                dr.Item("INCL") = Trim(Str(CDbl(VB6.Format(Atell(4, t), ".0"))))
                If linefind = 0 Then
                    dr.Item("MAD") = Trim(Str(CDbl(VB6.Format(Atell(6, t), ".0"))))
                Else
                    dr.Item("a95") = Trim(Str(CDbl(VB6.Format(Atell(6, t), ".0"))))
                End If
                dr.Item("N") = Trim(Str(b))
                .Rows.Add(dr)
            Next t
        End With
        '   //////////////////////////////////////////////////////////////
        grid1.DataSource = New DataView(dt)

        grid1.Visible = True
        ' The planes table is built the same way from ctell (the pole of each plane).
        Dim dt2 As New System.Data.DataTable()
        dt2.Columns.Add("From", GetType(String))
        dt2.Columns.Add("To", GetType(String))
        dt2.Columns.Add("DECL", GetType(String))
        dt2.Columns.Add("INCL", GetType(String))
        dt2.Columns.Add("MAD", GetType(String))
        dt2.Columns.Add("N", GetType(Integer))
        For t = 1 To cplanes - 1
            dr = dt2.NewRow()
            ' Plane start and end values are shown unrounded, unlike the line table. N goes
            ' straight into the Integer column: steps 2 to 6 give 5.
            dr.Item("From") = Trim(Str(ctell(1, t))) & "/" & Str(ctell(10, t))
            dr.Item("To") = Trim(Str(ctell(2, t))) & "/" & Str(ctell(11, t))
            dr.Item("DECL") = Trim(Str(CDbl(VB6.Format(ctell(3, t), ".0"))))
            dr.Item("INCL") = Trim(Str(CDbl(VB6.Format(ctell(4, t), ".0"))))
            dr.Item("MAD") = Trim(Str(CDbl(VB6.Format(ctell(6, t), ".0"))))
            dr.Item("N") = ctell(11, t) - ctell(10, t) + 1
            dt2.Rows.Add(dr)
        Next t
        grid2.DataSource = New DataView(dt2)
        '     //////////////////////////////////////////////////////////////
    End Sub

    Public Sub mnuCOPYC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCOPYC.Click
        Dim mask As Object
        Dim status As Object
        Dim Dummy As Object
        '    ///////////////////////////////////////////

        mask = mask + CType(16, MetaDrawLib.C_ClipBoardMask)
        status = MDraw.CopyToClipboard(mask, Dummy)
        '    ///////////////////////////////////////////
        If (status > 0) Then
            Call Beep()
        Else
            Exit Sub
        End If

        '   /////////////////////////////////////////
    End Sub

    Public Sub mnuFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile.Click
        '        //////////////////////////////////////////////////////////////
        dislogic = 0
        Me.Close()
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub mnuMCom_Click()
        '        //////////////////////////////////////////////////////////////
        Call compute()
        '        //////////////////////////////////////////////////////////////
    End Sub

    ''' <summary>
    ''' Opens a new data file, rebuilds the normalized vectors and redraws. Fitted lines and planes
    ''' from the previous sample are neither cleared nor reloaded here.
    ''' </summary>
    Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        '        //////////////////////////////////////////////////////////////
        Dim t As Integer
        '        //////////////////////////////////////////////////////////////
        Try
            Call open_type()
            Call open_file()
            For t = 1 To datlen
                XTT(t) = X5(t) / itt(t)
                yTT(t) = Y5(t) / itt(t)
                ZtT(t) = Z5(t) / itt(t)
            Next t

            Call Zijder_MD3(MDraw)
        Catch ex As Exception
            ' Cancel in the open dialog leaves nf empty and ends here quietly.
            If nf <> "" Then MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub mnuRedraw_Click()
        '        //////////////////////////////////////////////////////////////

        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub mnuSave_Click()
        '        //////////////////////////////////////////////////////////////
        Call save_lines()
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D1_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        showtext = -1
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D2_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        showtext = 0
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D3_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        normal = -1
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D4_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        normal = 0
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D5_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        auto_fit = False
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Option3D6_Click(ByRef Value As Short)
        '        //////////////////////////////////////////////////////////////
        auto_fit = True
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub P1_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
        '        //////////////////////////////////////////////////////////////
        xcenter = X
        ycenter = Y

        Call Zijder_MD3(MDraw)
        '       //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Text4_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text4.TextChanged
        '        //////////////////////////////////////////////////////////////
        '        //////////////////////////////////////////////////////////////
    End Sub

    ''' <summary>
    ''' Strike and dip are copied to the shared values on every keystroke. Val turns an empty or
    ''' non-numeric box into 0.
    ''' </summary>
    Private Sub Text5_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text5.TextChanged
        '        //////////////////////////////////////////////////////////////
        bed_strike = Val(Text5.Text)
        '        //////////////////////////////////////////////////////////////
    End Sub

    Private Sub Text6_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text6.TextChanged
        '        //////////////////////////////////////////////////////////////
        bed_dip = Val(Text6.Text)
        '        //////////////////////////////////////////////////////////////
    End Sub

    ''' <summary>
    ''' Writes the input file for iapdlnf32.exe, runs it and waits. The file starts with the label
    ''' and the thirteen settings, one per line, and the values are placed by position, so this
    ''' order is the layout. One row per step follows, and then an end marker.
    ''' </summary>
    Private Sub WriteToLnf(ByRef LABEL As Object)
        '        /////////////////////////////////////////////////////////////
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Each step row uses fixed columns from TAB: the step label at column 1, itt at 8 with
        ' four decimals, DEC at 20, INC at 26 and a95 at 32. For example, itt 0.012345 is written
        ' as 0.0123.
        FileOpen(1, Iapd_Start_Path & "\line.inn", OpenMode.Output)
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
        '        //////////////////////////////////////////////////////////////

        Dim t As Integer
        For t = 1 To datlen
            ' A zero or negative a95 is replaced by 1 in the shared array itself, so the change
            ' remains after this call.
            If a95(t) <= 0 Then a95(t) = 1

            PrintLine(1, felt(t), TAB(8), VB6.Format(itt(t), "0.0000"), TAB(20), VB6.Format(DEC(t), "0.0"), TAB(26), VB6.Format(INC(t), "0.0"), TAB(32), VB6.Format(a95(t), "0.0"))
        Next t
        ' The row with 99999 and zeros ends the step list.
        PrintLine(1, 99999, TAB(8), 0, TAB(20), 0, TAB(26), 0, TAB(32), 0)
        FileClose(1)
        Dim File As String
        File = Dir(Iapd_Start_Path & "\lnf.txt")
        ' Removing the old output before the run is what lets Command1 tell a fresh result from a
        ' stale one.
        If File <> "" Then Kill(Iapd_Start_Path & "\lnf.txt")
        ' Shell with Wait True blocks this thread until iapdlnf32.exe exits, so lnf.txt is
        ' complete when control returns.
        Shell(Iapd_Start_Path & "\iapdlnf32.exe", AppWinStyle.MinimizedFocus, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '        ///////////////////////////////////////////////////////////
    End Sub

    Private Sub mnuWMF_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWMF.Click
        Dim Dlg As New SaveFileDialog
        Dim file As Object
        ' //////////////////////////
        Dlg.Title = "Save Picture to Vector File"
        Dlg.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"
        Dlg.CheckFileExists = False
        Dlg.FileName = "*.wmf"
        ' //////////////////////////
        If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ''The enhanced metafile format is NOT OK for PowerPoint
            file = Dlg.FileName
        Else
            file = ""
        End If
        Dlg.Dispose()
        ' /////////////////////////
        If (file = "") Then
            Exit Sub
        End If

        MDraw.SavePicture(file, 0)
    End Sub

    Private Sub Frame3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Frame3.Enter

    End Sub

    ''' <summary>
    ''' A toggle raises both CheckStateChanged and CheckedChanged, so both handlers set the same
    ''' showtext value and redraw.
    ''' </summary>
    Private Sub Check1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        ' ////////////////////////////

        If Check1.Checked = True Then
            showtext = -1
            Call Zijder_MD3(MDraw)
        Else
            showtext = 0
            Call Zijder_MD3(MDraw)
        End If

        ' //////////////////////////
    End Sub

    Private Sub mnuHPGL_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MDraw_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MDraw.Scroll

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The arrow buttons pan by 500 plot units: Button1 and Button2 move the center along x,
        ' Button3 and Button4 along y.
        xcenter = xcenter + 500
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        xcenter = xcenter - 500
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ycenter = ycenter - 500
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ycenter = ycenter + 500
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        normal = -1
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        normal = 0
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        normal = 2
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Zoom is multiplicative: 30 becomes 33 after one zoom in, and one zoom out then gives
        ' 29.7, not 30.
        fac = fac * 1.1
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        fac = fac * 0.9
        Call Zijder_MD3(MDraw)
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
        ' Both grids write the same selection fields; gridy tells which table they belong to (1
        ' lines, 2 planes), so each Delete button acts only on its own table. gridx and erow are
        ' the lowest and highest selected rows (1-based): SelectedRows holds the rows newest first,
        ' not by row, e.g. indices 2..4 give gridx 3, erow 5.
        RowSelected = grid1.SelectedRows(0).Index 'The index of the first selected row.
        RowSelected = RowSelected + 1 ' /// start with first row 1
        RowNumbers = grid1.SelectedRows.Count
        erow = RowSelected
        If (RowNumbers = 1) Then
            gridx = RowSelected
        Else
            selected_block(grid1)
        End If
        gridy = 1
    End Sub

    Private Sub grid2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid2.CellContentClick

    End Sub

    Private Sub grid2_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid2.RowHeaderMouseClick
        RowSelected = grid2.SelectedRows(0).Index 'The index of the first selected row.
        RowSelected = RowSelected + 1 ' /// start with first row 1
        RowNumbers = grid2.SelectedRows.Count
        erow = RowSelected
        If (RowNumbers = 1) Then
            gridx = RowSelected
        Else
            selected_block(grid2)
        End If
        gridy = 2
    End Sub

    ' Mono raises no RowHeaderMouseClick; a click on a row header comes there only as MouseClick.
    Private Sub grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grid1.MouseClick, grid2.MouseClick
        ' HitTest is late-bound on sender. Only clicks on a row header pass this line, and the
        ' row-header handlers do not read their event argument, so Nothing is passed for it.
        If sender.HitTest(e.X, e.Y).Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        If sender Is grid1 Then grid1_RowHeaderMouseClick(sender, Nothing) Else grid2_RowHeaderMouseClick(sender, Nothing)
    End Sub

    Private Sub Frame1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Frame1.Enter

    End Sub

    ''' <summary>
    ''' Recomputes the horizontal components for a projection about 180 degrees. Only XTT and yTT
    ''' change, without the itt division, so each point lies at unit length times cos(INC); ZtT is
    ''' left as it was.
    ''' </summary>
    Private Sub _mnuProjItem_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuProjItem_0.Click
        proj = 180
        Dim phi As Object
        Dim t As Integer
        For t = 1 To datlen
            ' phi is DEC minus proj, wrapped into 0..360 and turned by 180. For example, DEC 300
            ' with proj 180 gives 120 and then 300, and DEC 90 with proj 270 gives -180, then 180,
            ' then 360.
            phi = DEC(t) - proj
            If phi < 0 Then phi = 360 + phi
            phi = phi + 180
            If phi > 360 Then phi = phi - 360
            XTT(t) = System.Math.Cos(phi * PIE) * System.Math.Cos(INC(t) * PIE)
            yTT(t) = System.Math.Sin(phi * PIE) * System.Math.Cos(INC(t) * PIE)
        Next t
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub _mnuProjItem_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuProjItem_1.Click
        ' Same projection with proj 270, which turns every point by a further 90 degrees compared
        ' with the 180 item.
        proj = 270
        Dim phi As Object
        Dim t As Integer
        For t = 1 To datlen
            phi = DEC(t) - proj
            If phi < 0 Then phi = 360 + phi
            phi = phi + 180
            If phi > 360 Then phi = phi - 360
            XTT(t) = System.Math.Cos(phi * PIE) * System.Math.Cos(INC(t) * PIE)
            yTT(t) = System.Math.Sin(phi * PIE) * System.Math.Cos(INC(t) * PIE)
        Next t
        Call Zijder_MD3(MDraw)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Check33_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check33.CheckedChanged
        ' anch 2 when checked and 1 when unchecked; frmZij_Load ticks the box again only when anch
        ' is 2.
        If (Check33.Checked = True) Then
            anch = 2 'Force line through origin (spacial point 0,0,0) in lnf-txt-file
        Else
            anch = 1
        End If

    End Sub

    Private Sub Check32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check32.CheckedChanged
        ' origo follows the box directly, and frmZij_Load restores the tick from it.
        If (Check32.Checked = True) Then
            origo = True 'Include spacial origo 0,0,0 as data point for PCA
        Else
            origo = False
        End If

    End Sub


End Class
