' Shows Fisher mean statistics for the directional samples held in the shared arrays fDEC and
' fINC, whose count is flen. On load the form sizes its grid, group box and three charts to the
' primary screen, then calls reload_grid followed by calc_draw. calc_draw runs fisher, writes the
' rounded results into Text1–Text7 and draws the stereo net. The menu handlers change fDEC/fINC in
' place and then repeat the same reload_grid, calc_draw sequence. Command2 saves the mean as a
' 14-line .gsl record, and mnufold writes one line per sample to an .sbc file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form

	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Text16 As System.Windows.Forms.TextBox
	Public WithEvents Text15 As System.Windows.Forms.TextBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Text7 As System.Windows.Forms.TextBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox

	''' <summary>
	''' Does nothing when there are no samples, so the text boxes keep their previous contents.
	''' </summary>
	Private Sub calc_draw()
		Dim kappa, pal_lat, r_len As Object
		
		
		If flen < 1 Then Exit Sub
		' fisher fills mdec, minc, alfa, kappa, r_len, pal_lat and temp through its arguments;
		' rhusk and kappahusk keep r_len and kappa for later use.
		fisher(flen, mdec, minc, alfa, kappa, r_len, pal_lat, temp)
		rhusk = r_len
		kappahusk = kappa
		
		' Format rounds, CDbl turns the text back into a number, Str adds a leading space for
		' positive values and Trim removes it; for example 123.456 becomes "123.5", then 123.5,
		' then " 123.5", then "123.5".
		Text1.Text = Trim(Str(CDbl(VB6.Format(mdec, "0.0"))))
		Text2.Text = Trim(Str(CDbl(VB6.Format(minc, "0.0"))))
		' temp is shown unrounded, unlike the other results.
		Text3.Text = Trim(Str(temp))
		Text4.Text = Trim(Str(CDbl(VB6.Format(r_len, "0.00"))))
		Text5.Text = Trim(Str(CDbl(VB6.Format(kappa, "0.00"))))
		Text6.Text = Trim(Str(CDbl(VB6.Format(alfa, "0.0"))))
		Text7.Text = Trim(Str(CDbl(VB6.Format(pal_lat, "0.0"))))
		
		'find stereo net using fisher means with ellipse
		Call Stereo_Fisher_MD3(mdec, minc, alfa, TextBox2.Text)
		
	End Sub
	
	Private Sub Command3D1_Click()
		Me.Close()
	End Sub
	
	''' <summary>
	''' Writes one fourteen-line record in a fixed order, so adding or moving a PrintLine changes
	''' the layout of every file it produces.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim FF As Integer
		Dim nam_def As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
		
		Try
			
			
			
			nam_def.Title = "Save Fisher Mean"
			
			nam_def.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
			nam_def.CheckFileExists = False
			nam_def.FilterIndex = 1
			
			fishname = Text15.Text
            ' The name from Text15 is offered as the default file name; when it is empty the
            ' dialog shows the *.gsl pattern instead.
            If fishname <> "" Then
                nam_def.FileName = fishname
            Else
                nam_def.FileName = "*.gsl"
            End If
			
			' Cancelling leaves the Try without writing anything, but control still reaches the
			' FileClose below.
			If nam_def.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Try
			
			fishname = nam_def.FileName
			
			'OPEN SITE PARAMETER FILE
			If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
				' Append adds this record after the existing ones, while Output replaces the
				' file's contents.
				FileOpen(1, fishname, OpenMode.Append)
			Else
				FileOpen(1, fishname, OpenMode.Output)
			End If 
			
			PrintLine(1, Text16.Text)
			PrintLine(1, Text13.Text)
			PrintLine(1, Atell(1, FF))
			PrintLine(1, Atell(2, FF))
			PrintLine(1, Text14.Text)
			' Val re-reads the displayed text, so the rounded value (for example 123.5, not
			' 123.456) is what gets saved.
			PrintLine(1, Val(Text1.Text))
			PrintLine(1, Val(Text2.Text))
			PrintLine(1, Val(Text6.Text))
			PrintLine(1, bed_strike)
			PrintLine(1, bed_dip)
			PrintLine(1, Text15.Text)
			PrintLine(1, Val(Text3.Text))
			PrintLine(1, Val(Text4.Text))
			PrintLine(1, Val(Text5.Text))
			
			
			
		Catch
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try 
        ' Placed after the Try so channel 1 is released on the success, cancel and error paths
        ' alike.
        FileClose(1)
    End Sub
	
	
	Private Sub FrmFish_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Text1.Text = ""
		Text2.Text = ""
		Text3.Text = ""
		Text4.Text = ""
		Text5.Text = ""
		Text6.Text = ""
		Text7.Text = ""
		
        ' Only the values 1 to 3 select a button; any other value leaves all three as the designer
        ' set them.
        If alfa_show = 3 Then Option3.Checked = True
        If alfa_show = 2 Then Option2.Checked = True
        If alfa_show = 1 Then Option1.Checked = True
		
		Frame1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
		
		' With a 1920-pixel-wide screen, 1920/1.9 ≈ 1010.5 rounds to 1011, which leaves a grid
		' width of 909.
		grid1.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 1.9)
		
		' Keeps the bottom tenth of the screen free; on a screen 1080 high with the grid's Top at
		' 100, the height is 1080 - 108 - 100 = 872.
		grid1.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 10) / 100) - grid1.Top
		
		grid1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - grid1.Left
		
		
		GroupBox1.Left = grid1.Left
		
		
		Label8.Left = GroupBox1.Left
		

		
		'MEAN VECTOR DIPLAY
		
		Chart1.Application = "YOUR-DOTNETCHARTING-LICENSE-KEY"
		Chart1.Left = 2
		' The three square charts share the space left of the grid; with grid1.Left = 1011, each
		' is 1011/3 - 2 = 335 wide.
		Chart1.Width = (grid1.Left / 3) - 2
		Chart1.Height = Chart1.Width
		' Bottom edge at 93% of screen height: 1080 × 0.93 - 335 ≈ 669.
		Chart1.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.93) - Chart1.Height
		
		Chart2.Application = "YOUR-DOTNETCHARTING-LICENSE-KEY"
		Chart2.Left = Chart1.Left + Chart1.Width
		Chart2.Top = Chart1.Top
		Chart2.Height = Chart1.Height
		Chart2.Width = Chart1.Height
		
		Chart3.Application = "YOUR-DOTNETCHARTING-LICENSE-KEY"
		Chart3.Left = Chart2.Left + Chart2.Width
		Chart3.Top = Chart2.Top
		Chart3.Height = Chart2.Height
		Chart3.Width = Chart2.Height
		FisherResult.Left = Chart1.Left
		FisherResult.Top = Chart1.Top - FisherResult.Height
		FisherResult.Width = Chart1.Width * 3
		
		
		
		' When folding is set, the sample count is taken from tlen before the grid and the
		' statistics are rebuilt.
		If folding Then flen = tlen
		
		reload_grid()
		calc_draw()
		
		
	End Sub
	
	''' <summary>
	''' Adds the entered deviation to every declination and shifts each result by 360 at most once,
	''' so 350 + 15 gives 5 and 10 - 20 gives 350. Any error is swallowed by the empty Catch.
	''' </summary>
	Public Sub frmDEviation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles frmDEviation.Click
		Dim j As Object
		
		Try
			Dim myPrompt, myDefault, MyInput As Object
			' Define the message you want to display. 
			myPrompt = "Enter a deviation value (+E, -W)"
			
			' Define the title for your InputBox. 
			TITLE = "Correct for local Deviation"
			
			' Define the default input. 
			myDefault = "0"
			
			' Display the InputBox and store the value entered. 
			MyInput = InputBox(myPrompt, TITLE, myDefault) 
			
			'out the field samples 
			For j = 1 To flen
				fDEC(j) = fDEC(j) + MyInput
				'insure that all direction are positiv
				If fDEC(j) > 360 Then fDEC(j) = fDEC(j) - 360
				If fDEC(j) < 0 Then fDEC(j) = fDEC(j) + 360
			Next j
			
            reload_grid()
            calc_draw()

		Catch 
		End Try 

    End Sub
	
	Private Sub Grid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		
	End Sub
	
	''' <summary>
	''' Replaces each sample with the output of TECTONIC, using that sample's own line_strike and
	''' line_dip. Because the arrays are overwritten in place, running it twice applies the
	''' correction twice.
	''' </summary>
	Public Sub mnuBedI_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBedI.Click
        Dim i
        Dim tect_inc As Object
        Dim tect_dec As Object
		
		For i = 1 To flen
			
			Call TECTONIC(fDEC(i), fINC(i), line_strike(i), line_dip(i), tect_dec, tect_inc)
			fDEC(i) = tect_dec
			fINC(i) = tect_inc
			
		Next i
		'reload grid
		reload_grid()
		calc_draw()
		
	End Sub
	
	Public Sub mnuclip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuclip.Click
		Dim retval As Short
		
		Dim tst As Object
        Dim clip_mask As Object
		
		' clip_mask starts empty, so the mask passed on is just the C_ClipBoardMask value 16.
		clip_mask = clip_mask + CType(16, MetaDrawLib.C_ClipBoardMask)
		
		
		retval = MDraw.CopyToClipboard(clip_mask, tst)
		' A positive return from CopyToClipboard is signalled only by a beep.
		If retval > 0 Then
			Call Beep()
			
		End If
		
	End Sub
	
    ''' <summary>
    ''' Non-numeric input reads as 0 through Val, and the shifted declinations are not wrapped into
    ''' 0–360.
    ''' </summary>
    Public Sub mnuDev_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim j As Object

        Try
            Dim myInput, myDefault As String
            Dim myPrompt As Object
            ' Define the message you want to display. 
            myPrompt = "Enter local field deviation"

            ' Define the title for your InputBox. 
            TITLE = "Adjust for local deviation"

            ' Define the default input. 
            myDefault = "0"

            ' Display the InputBox and store the value entered. 
            myInput = InputBox(myPrompt, TITLE, myDefault)

            'out the field samples 
            For j = 1 To flen
                fDEC(j) = fDEC(j) + Val(myInput)
            Next j

            reload_grid()
            calc_draw()

        Catch 
        End Try 

    End Sub
	
	Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		' Resetting alfa_show to 3 makes the next load of this form select Option3.
		alfa_show = 3
		Option3.Checked = True
        Me.Close()
    End Sub
	
	Public Sub mnufold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufold.Click
		Dim j As Integer
		Try
			Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
			SaveFileDialog.Title = "Save Tectonic File"
			SaveFileDialog.Filter = "Supported Formats|*.sbc|Datafile (*.sbc)|*.sbc"
			SaveFileDialog.CheckFileExists = False
			SaveFileDialog.FileName = "*.sbc"
			' A cancelled dialog leaves filename_sbc empty, and the Exit Try below then skips
			' writing.
			If SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                filename_sbc = SaveFileDialog.FileName
            Else
                filename_sbc = ""
			End If
			SaveFileDialog.Dispose()
			
			If filename_sbc = "" Then Exit Try
			FileOpen(1, filename_sbc, OpenMode.Output)
			
			'WRITE the response line to file
			For j = 1 To flen
				' Each sample becomes one line of six values in PrintLine print zones: strike,
				' dip, declination, inclination, line_mad and samp.
				PrintLine(1, line_strike(j), line_dip(j), fDEC(j), fINC(j), line_mad(j), samp(j))
				
			Next j
			FileClose(1)
		Catch 
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try 

        ' Called without arguments, FileClose closes every open file, including channel 1 if an
        ' error left it open.
        FileClose()
    End Sub
	
	Public Sub mnuFtest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
End Class
