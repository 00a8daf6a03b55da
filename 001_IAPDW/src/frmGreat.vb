' Shows plane records as great circles on the MDraw control and in a grid, and computes poles from
' them. Open and Save read six comma-delimited fields per record (from, to, dec, inc, MAD, sample)
' into shared arrays indexed from 1 to flen. show_data turns those arrays into grid rows and draws
' each plane in two halves, at dec and at dec+180. Calculate fits a pole with PCA.calc_great after
' the frmMan dialog, and Intersection builds vectors from the loaded planes for
' PCA.calc_greatINTER. Save appends the fitted pole (gdec, ginc, madp) to a file and then reloads
' that file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmGreat
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' gdec and ginc hold the pole from the last Calculate, for Save to write; madp holds the
	''' spread value from the latest Calculate or Intersection.
	''' </summary>
	Private ginc, gdec, madp As Object
	''' <summary>
	''' Each of the three buttons picks a dismode value (2, 0 or 1) and sets dislogic to -1 before
	''' closing; mnuClose sets dislogic to 0 instead.
	''' </summary>
	Private Sub ComLine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		IAPDW1.dismode = 2
        IAPDW1.dislogic = -1
		Me.Close()

	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		IAPDW1.dismode = 0
        IAPDW1.dislogic = -1
		Me.Close()

	End Sub

	Private Sub Comstereo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		IAPDW1.dismode = 1
        IAPDW1.dislogic = -1
		Me.Close()

	End Sub
    Private Sub frmGreat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Frame31.Width = Screen.PrimaryScreen.Bounds.Width
        Text1.Text = ""
        Text2.Text = ""
        Text3.Text = ""
        Text4.Text = ""
        Text5.Text = ""
        mnuSave.Enabled = False
        grid1.Visible = True
        Me.Text = "GreatCircles Sample:" & IAPDW1.SAMPLE


        ' The grid takes the right part of the screen and MDraw fills the space to its left: on a
        ' 1920-pixel screen 1920/1.9 = 1010.5 becomes Left 1010, so the grid is 910 wide and MDraw
        ' ends at 1010.
        grid1.Left = Screen.PrimaryScreen.Bounds.Width / 1.9
        grid1.Width = Screen.PrimaryScreen.Bounds.Width - grid1.Left
        MDraw.Width = grid1.Left - MDraw.Left
        MDraw.Height = Screen.PrimaryScreen.Bounds.Height * 0.95 - MDraw.Top
        ' Both picture sizes come from the control's width, so the picture area is square in
        ' twips.
        MDraw.PicXSize = VB6.PixelsToTwipsX(MDraw.Width)
        MDraw.PicYSize = VB6.PixelsToTwipsX(MDraw.Width)
        Call Stereo_MD3(MDraw, 0, 0, 0, 0)

    End Sub
    ''' <summary>
    ''' calc_great runs only after the frmMan dialog has closed, and the boxes then show the
    ''' poledec, poleinc and madp values left by that call.
    ''' </summary>
    Sub mnuCalc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalc.Click


        Dim poledec, poleinc As Object
        Try
            frmMan.ShowDialog()
            PCA.calc_great(sa, sb, poledec, poleinc, madp)

            Frame31.Text = "Best fitted Pole"
            ' Rounds to one decimal and drops trailing zeros and Str's leading space: 123.456
            ' gives "123.5" and 45.0 gives "45".
            Text1.Text = Trim(Str(CDbl(VB6.Format(poledec, "0.0"))))
            Text2.Text = Trim(Str(CDbl(VB6.Format(poleinc, "0.0"))))
            Text3.Text = Trim(Str(CDbl(VB6.Format(madp, "0.0"))))
            ' Text4 shows the pole declination plus 90, wrapped once, and Text5 shows 90 minus the
            ' inclination: a pole at 300/60 gives 390-360 = 30 and 30. Only values above 360 are
            ' wrapped, so 360 itself stays.
            Dim dec2 As Object = poledec + 90
            If dec2 > 360 Then dec2 = dec2 - 360
            Text4.Text = Trim(Str(CDbl(VB6.Format(dec2, "0.0"))))
            Text5.Text = Trim(Str(CDbl(VB6.Format(90 - poleinc, "0.0"))))

            ' Save is enabled only after a Calculate gets this far; Intersection disables it
            ' again.
            gdec = poledec
            ginc = poleinc
            mnuSave.Enabled = True

            ' Each circle is drawn in two calls, with last argument 0 and then 1, the second at
            ' the declination plus 180: 250 becomes 430-360 = 70. The fourth argument is 0 for
            ' pole-based circles here.
            Draw_Great_MD(MDraw, poledec, poleinc, 0, 0)
            poledec = poledec + 180
            If poledec > 360 Then poledec = poledec - 360
            Draw_Great_MD(MDraw, poledec, poleinc, 0, 1)
        Catch
            ' Any error from the dialog, the fit or the drawing lands here, possibly after some
            ' text boxes were already updated.
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub

    Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click

        dislogic = 0
        Me.Close()


    End Sub
    ''' <summary>
    ''' The plane comes from greatdec and greatinc as left after frmPlane closes, and is drawn in
    ''' two halves like a pole circle but with the fourth argument set to 1.
    ''' </summary>
    Sub mnudraw_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudraw.Click

        frmPlane.ShowDialog()
        Dim strike As Object = greatdec
        Draw_Great_MD(MDraw, strike, greatinc, 1, 0)
        strike = strike + 180
        If strike > 360 Then strike = strike - 360
        Draw_Great_MD(MDraw, strike, greatinc, 1, 1)

    End Sub
    Sub mnuGreat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGreat.Click

        'enable or disable intersection command
        ' This runs each time the Calculate menu opens, so Intersection Point is enabled only when
        ' more than one plane is loaded.
        If flen > 1 Then    'When more than 1 great circle, intersection is possible
            mnuInter.Enabled = True
        Else
            mnuInter.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Intersection needs at least two planes. Each plane becomes a unit vector x =
    ''' cos(dec)cos(inc), y = cos(inc)sin(dec), z = sin(inc), with angles scaled by PIE first; dec
    ''' 0, inc 0 gives (1, 0, 0).
    ''' </summary>
    Sub mnuInter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInter.Click

        Dim poledec, poleinc, i, decrad, incrad As Object
        sa = 1 'Intercept always between first and last great circle line
        sb = flen
        ' sa and sb are assigned before this check, so they change even when the routine returns
        ' here.
        If flen < 2 Then Exit Sub 'Only when more than one
        For i = 1 To flen 'Need vector elements
            decrad = fDEC(i) * PIE
            incrad = fINC(i) * PIE
            X5(i) = Math.Cos(decrad) * Math.Cos(incrad)  'Fill star vectors
            Y5(i) = Math.Cos(incrad) * Math.Sin(decrad)
            Z5(i) = Math.Sin(incrad)
        Next
        vect = 1 : anch = 1 'set Switches

        PCA.calc_greatINTER(sa, sb, poledec, poleinc, madp)

        Text1.Text = Trim(Str(CDbl(VB6.Format(poledec, "0.0"))))
        Text2.Text = Trim(Str(CDbl(VB6.Format(poleinc, "0.0"))))
        Text3.Text = Trim(Str(CDbl(VB6.Format(madp, "0.0"))))
        Dim dec2 As Object = poledec + 90
        If dec2 > 360 Then dec2 = dec2 - 360
        Text4.Text = Trim(Str(CDbl(VB6.Format(dec2, "0.0"))))
        Text5.Text = Trim(Str(CDbl(VB6.Format(90 - poleinc, "0.0"))))
        mnuSave.Enabled = False

        ' The pole found is drawn with last argument 1, then every loaded plane is redrawn in its
        ' two halves.
        Stereo_MD3(MDraw, poledec, poleinc, madp, 1)



        For i = 1 To flen
            poledec = fDEC(i)
            poleinc = fINC(i)
            Draw_Great_MD(MDraw, poledec, poleinc, 0, 0)
            poledec = poledec + 180
            If poledec > 360 Then poledec = poledec - 360
            Draw_Great_MD(MDraw, poledec, poleinc, 0, 1)

        Next i

        ' This refill overwrites X5, Y5 and Z5 for entries 1 to datlen with DEC/INC vectors scaled
        ' by itt, so it has to come after calc_greatINTER has used the plane vectors.
        For i = 1 To datlen
            decrad = DEC(i) * PIE
            incrad = INC(i) * PIE
            X5(i) = Math.Cos(decrad) * Math.Cos(incrad) * itt(i)  'Fill star vectors
            Y5(i) = Math.Sin(decrad) * Math.Cos(incrad) * itt(i)
            Z5(i) = Math.Sin(incrad) * itt(i)

        Next i
    End Sub
    Sub mnuOp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOp.Click
        ' Any failure in open_type or open_file is ignored silently, and the redraw below is then
        ' skipped.
        Try
            open_type()
            open_file()
            Call Stereo_MD3(MDraw, 0, 0, 0, 0)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The file holds six fields per plane, read into index i from 1 upward; three records leave i
    ''' at 4 and flen at 3.
    ''' </summary>
    Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim i As Integer
        Try
            CommonDialog1Open.Filter = "Great Cicle Files (*.chc)|*.chc"
            CommonDialog1Open.FilterIndex = 1
            CommonDialog1Open.FileName = "*.chc"
            ' Cancel ends here quietly.
            If CommonDialog1Open.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            filename_iap = CommonDialog1Open.FileName
            If filename_iap <> "" Then
                FileOpen(1, filename_iap, OpenMode.Input)
                ' All shared plane arrays are cleared first so entries from an earlier, longer
                ' file do not survive past the new flen; the arrays not read here are left empty.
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

                i = 1
                Do While Not EOF(1)
                    Input(1, line_from(i))
                    Input(1, line_to(i))
                    Input(1, fDEC(i))
                    Input(1, fINC(i))
                    Input(1, line_mad(i))
                    Input(1, samp(i))
                    i = i + 1

                Loop
                flen = i - 1

                FileClose(1)


                ' An empty file leaves flen at 0 and skips show_data, so the grid keeps its
                ' previous rows.
                If flen <> 0 Then show_data(filename_iap)


            End If
        Catch
            ' A file or record that cannot be read: the file is closed, flen counts the planes read
            ' before it, and the user is told.
            FileClose(1)
            ' i starts at 0, so an error before reading begins, such as in FileOpen, leaves flen
            ' unchanged.
            If i > 0 Then flen = i - 1
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub
    ''' <summary>
    ''' Appends one line with felt(sa), felt(sb), the pole, MAD and SAMPLE, then rereads the whole
    ''' file so the shared arrays, grid and drawing match its contents. The overwrite prompt is off
    ''' because existing lines are kept.
    ''' </summary>
    Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        Dim i As Integer
        Try
            'Save Plane File
            Dim saveDlg As System.Windows.Forms.SaveFileDialog
            saveDlg = New System.Windows.Forms.SaveFileDialog
            Dim sTmp As String
            saveDlg.Title = "Save Plane to File (Appended to existing File)"
            saveDlg.Filter = "Supported Formats|*.dat|Plane File (*.chc)|*.chc"
            saveDlg.CheckFileExists = False
            saveDlg.OverwritePrompt = False
            saveDlg.FileName = "*.chc"
            If saveDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                sTmp = saveDlg.FileName
            Else
                sTmp = ""
            End If
            saveDlg.Dispose()
            filename_iap = sTmp

            If filename_iap = "" Then Exit Sub

            FileOpen(1, filename_iap, OpenMode.Append)


            PrintLine(1, felt(sa), felt(sb), VB6.Format(gdec, "0.0"), VB6.Format(ginc, "0.0"), VB6.Format(madp, "0.0"), SAMPLE)
            FileClose(1)


            ' The reread clears and fills the arrays exactly as Open does, so a partly read file
            ' leaves flen at the count of planes read before the error.
            FileOpen(1, filename_iap, OpenMode.Input)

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

            i = 1
            Do While Not EOF(1)
                Input(1, line_from(i))
                Input(1, line_to(i))
                Input(1, fDEC(i))
                Input(1, fINC(i))
                Input(1, line_mad(i))
                Input(1, samp(i))
                i = i + 1

            Loop
            flen = i - 1

            FileClose(1)
            show_data(filename_iap)
        Catch
            FileClose(1)
            If i > 0 Then flen = i - 1
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try

    End Sub

    ''' <summary>
    ''' A new table is built on every call, so the grid shows only records 1 to flen. From is typed
    ''' Single and To Integer, while the other columns hold text. The grid stays hidden while rows
    ''' are added.
    ''' </summary>
    Private Sub show_data(ByRef filename_iap As Object)

        grid1.Visible = False

        Dim Mytable As New DataTable

        Mytable.Columns.Add("Sample", GetType(String))
        Mytable.Columns.Add("PoleDec", GetType(String))
        Mytable.Columns.Add("PoleInc", GetType(String))
        Mytable.Columns.Add("MAD", GetType(String))
        Mytable.Columns.Add("From", GetType(Single))
        Mytable.Columns.Add("To", GetType(Integer))


        Dim poledec, poleinc As Double
        With Mytable
            For i As Integer = 1 To flen
                Dim Myrow As DataRow = Mytable.NewRow()

                Myrow("Sample") = samp(i)
                Myrow("PoleDec") = CStr(fDEC(i))
                Myrow("PoleInc") = CStr(fINC(i))
                Myrow("MAD") = line_mad(i)
                Myrow("From") = line_from(i)
                Myrow("To") = line_to(i)
                .Rows.Add(Myrow)
                ' Each row also draws its plane in two halves: 200 becomes 380-360 = 20 for the
                ' second half.
                poledec = fDEC(i) : poleinc = fINC(i)
                Call Draw_Great_MD(MDraw, poledec, poleinc, 0, 0)
                poledec = poledec + 180
                If poledec > 360 Then poledec = poledec - 360

                Call Draw_Great_MD(MDraw, poledec, poleinc, 0, 1)
            Next
        End With

        grid1.DataSource = New DataView(Mytable)


        grid1.Visible = True
    End Sub


    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        Dim mask As Object = Nothing
        ' Nothing acts as zero in this late-bound addition, so mask becomes 16.
        mask = mask + CType(16, MetaDrawLib.C_ClipBoardMask)

        Dim myEmpty As Object = Nothing
        Dim myreturn As Short
        myreturn = MDraw.CopyToClipboard(mask, myEmpty)

        ' A positive return from CopyToClipboard sounds a beep; zero or negative returns pass
        ' silently.
        If myreturn > 0 Then
            Beep()
        End If

    End Sub

    Private Sub mnuHPGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Cancelling leaves an empty name and nothing is written. Unlike Save, this dialog keeps the
    ''' default overwrite prompt.
    ''' </summary>
    Private Sub WriteToWMFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteToWMFvectorFileToolStripMenuItem.Click

        Dim saveDlg As System.Windows.Forms.SaveFileDialog
        saveDlg = New System.Windows.Forms.SaveFileDialog
        Dim sTmp As String
        saveDlg.Title = "Save Picture to Vector File"
        saveDlg.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"
        saveDlg.CheckFileExists = False
        saveDlg.FileName = "*.wmf"
        If saveDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            sTmp = saveDlg.FileName
        Else
            sTmp = ""
        End If
        saveDlg.Dispose()

        If sTmp = "" Then Exit Sub


        MDraw.SavePicture(sTmp, 0)

    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
    End Sub
    Private Sub _mnuPrintItem_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub _mnuPrintItem_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub MainMenu1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MainMenu1.ItemClicked

    End Sub

    Private Sub Grid1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
