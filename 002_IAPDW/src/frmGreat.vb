' Fits and plots great circles for one sample on a drawing control beside a data grid. Planes are
' loaded from, or appended to, files and held in shared parallel arrays (fDEC, fINC, line_from,
' line_to, line_mad, samp) counted by flen. show_data lists those arrays in the grid and draws
' each pole with two Draw_Great_MD calls, one at its declination and one at the opposite
' declination. mnuCalc runs a fit after the frmMan dialog and keeps the pole in gdec and ginc, and
' it is the only step that enables Save. mnuInter works on the loaded planes through X5, Y5 and
' Z5, then refills those arrays from the sample's own data. The drawing can be copied to the
' clipboard or written to a WMF file.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.DataTable
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmGreat
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These are untyped, so they are Object under Option Strict Off. gdec and ginc keep the last
    ''' pole from mnuCalc for mnuSave to write. madp receives the MAD value from either calc routine
    ''' and is also written by mnuSave.
    ''' </summary>
    Dim ginc, gdec, madp

    Private Sub ComLine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Leaves dismode at 2 and dislogic at -1; Command1 and Comstereo set dismode to 0 and 1
        ' the same way, while mnuClose sets dislogic to 0.
        dismode = 2
        dislogic = -1
        Me.Close()
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        dismode = 0
        dislogic = -1
        Me.Close()
    End Sub

    Private Sub Comstereo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        dismode = 1
        dislogic = -1
        Me.Close()
    End Sub

    Private Sub frmGreat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Frame31.Width = My.Computer.Screen.Bounds.Width

        Text1.Text = ""
        Text2.Text = ""
        Text3.Text = ""
        Text4.Text = ""
        Text5.Text = ""
        ' Save stays off until mnuCalc produces a pole.
        mnuSave.Enabled = False
        grid1.Visible = True
        Me.Text = "GreatCircles Sample:" & SAMPLE
      
        ' The grid starts at screen width / 1.9 and runs to the right edge, so a 1900-pixel screen
        ' puts grid1 at 1000 with width 900, and MDraw fills from its own Left up to 1000.
        grid1.Left = My.Computer.Screen.Bounds.Width / 1.9
        grid1.Width = My.Computer.Screen.Bounds.Width - grid1.Left
        MDraw.Width = grid1.Left - MDraw.Left
        ' MDraw reaches down to 95% of the screen height, less its own top offset.
        MDraw.Height = (My.Computer.Screen.Bounds.Height * 0.95 - MDraw.Top)
        ' Both picture sizes come from the control's width converted to twips.
        MDraw.PicXSize = VB6.PixelsToTwipsX(MDraw.Width)
        MDraw.PicYSize = VB6.PixelsToTwipsX(MDraw.Width)
        ' Draws the initial plot with all-zero arguments.
        Stereo_MD3(MDraw, 0, 0, 0, 0)
    End Sub

    Sub mnuCalc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalc.Click
        Dim X, Y, dec2

        ' Any error jumps to the Catch, which shows it; the steps after it are skipped, text boxes
        ' filled before the error keep their new values, and Save stays disabled if the error
        ' comes before it is enabled.
        Try
            ' The dialog is modal, so the fit runs only after it closes, using sa and sb as they
            ' stand then.
            frmMan.ShowDialog()
            ' The results shown below are read from X, Y and madp as left by this call.
            calc_great(sa, sb, X, Y, madp)
            Frame31.Text = "Best fitted Pole"
            ' Format rounds to one decimal, then CDbl and Str drop a trailing .0 and Trim removes
            ' Str's leading space, so 12.04 shows as 12 and 12.36 as 12.4.
            Text1.Text = Trim(Str(CDbl(VB6.Format(X, "0.0"))))
            Text2.Text = Trim(Str(CDbl(VB6.Format(Y, "0.0"))))
            Text3.Text = Trim(Str(CDbl(VB6.Format(madp, "0.0"))))
            ' The value is X + 90, wrapped once past 360: X = 300 gives 30, but X = 270 gives 360
            ' because only values above 360 wrap. Text5 shows 90 - Y, so Y = 60 gives 30.
            dec2 = X + 90
            If dec2 > 360 Then
                dec2 = dec2 - 360
            End If
            Text4.Text = Trim(Str(CDbl(VB6.Format(dec2, "0.0"))))
            Text5.Text = Trim(Str(CDbl(VB6.Format(90 - Y, "0.0"))))
            ' mnuSave writes these values rather than the text box contents.
            gdec = X
            ginc = Y
            mnuSave.Enabled = True

            ' The pole is drawn twice: at X with last argument 0, then at X + 180 wrapped past 360
            ' with last argument 1, so X = 250 gives 70 for the second call. CInt(False) is 0.
            Draw_Great_MD(MDraw, X, Y, CInt(False), 0)
            ' X changes only after gdec has copied it, so the saved pole keeps the fitted
            ' declination.
            X = X + 180
            If X > 360 Then
                X = X - 360
            End If

            Draw_Great_MD(MDraw, X, Y, CInt(False), 1)

        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try

    End Sub

    'UPGRADE_WARNING: Event mnuClose.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        ' Clears dislogic, unlike the three buttons, which set it to -1.
        dislogic = 0
        Me.Close()
    End Sub
    'UPGRADE_WARNING: Event mnudraw.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnudraw_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudraw.Click
        Dim X

        ' The dialog is modal; greatdec and greatinc are read once it closes.
        frmPlane.ShowDialog()

        X = greatdec
        ' The third argument is 1 here, where the other drawing paths pass CInt(False), which is
        ' 0.
        Draw_Great_MD(MDraw, X, greatinc, 1, 0)

        X += 180
        If X > 360 Then
            X -= 360
        End If

        Draw_Great_MD(MDraw, X, greatinc, 1, 1)

    End Sub
    'UPGRADE_WARNING: Event mnuGreat.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuGreat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGreat.Click
        Dim bb

        ' The intersection menu is enabled only when at least two planes are loaded.
        If flen > 1 Then
            mnuInter.Enabled = True
            bb = True
        Else
            mnuInter.Enabled = False
            bb = False
        End If
        If gdec <> 0 Then
            bb = True
        End If

    End Sub
    'UPGRADE_WARNING: Event mnuInter.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuInter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInter.Click
        Dim i, incRad, decRad, X, Y, dec2

        ' The whole loaded list, 1 to flen, is the range used. sa and sb keep these values
        ' afterwards, so a later mnuCalc and mnuSave use them too.
        sa = 1
        sb = flen

        If flen < 2 Then
            Exit Sub
        Else

            For i = 1 To flen
                ' Each plane's pole becomes a unit vector in X5, Y5 and Z5, overwriting those
                ' arrays. fDEC(i)*PIE is the angle Math.Cos and Math.Sin take as radians, so (cos
                ' D cos I, sin D cos I, sin I) gives (1, 0, 0) for D = 0, I = 0.
                decRad = fDEC(i) * PIE
                incRad = fINC(i) * PIE
                X5(i) = Math.Cos(decRad) * Math.Cos(incRad)
                Y5(i) = Math.Cos(incRad) * Math.Sin(decRad)
                Z5(i) = Math.Sin(incRad)
            Next

            ' vect and anch are both set to 1 before the call.
            vect = 1
            anch = 1

            calc_greatINTER(sa, sb, X, Y, madp)
            Text1.Text = Trim(Str(CDbl(VB6.Format(X, "0.0"))))
            Text2.Text = Trim(Str(CDbl(VB6.Format(Y, "0.0"))))
            Text3.Text = Trim(Str(CDbl(VB6.Format(madp, "0.0"))))
            dec2 = X + 90
            If dec2 > 360 Then
                dec2 = dec2 - 360
            End If
            Text4.Text = Trim(Str(CDbl(VB6.Format(dec2, "0.0"))))
            Text5.Text = Trim(Str(CDbl(VB6.Format(90 - Y, "0.0"))))
            ' Save is turned off because gdec and ginc still hold the last mnuCalc pole, not this
            ' result.
            mnuSave.Enabled = False
            ' The result is drawn here, before X and Y are reused as loop variables below, which
            ' discards it.
            Stereo_MD3(MDraw, X, Y, madp, 1)

            For i = 1 To flen
                X = fDEC(i)
                Y = fINC(i)
                Draw_Great_MD(MDraw, X, Y, CInt(False), 0)
                X += 180
                If X > 360 Then
                    X -= 360
                End If
                Draw_Great_MD(MDraw, X, Y, CInt(False), 1)
            Next i

            ' X5, Y5 and Z5 are rebuilt from DEC and INC scaled by itt for entries 1 to datlen. If
            ' flen exceeds datlen, entries past datlen keep the plane vectors set above.
            For i = 1 To datlen
                decRad = DEC(i) * PIE
                incRad = INC(i) * PIE
                X5(i) = Math.Cos(decRad) * Math.Cos(incRad) * itt(i)
                Y5(i) = Math.Sin(decRad) * Math.Cos(incRad) * itt(i)
                Z5(i) = Math.Sin(incRad) * itt(i)
            Next

        End If 'flen

    End Sub
    'UPGRADE_WARNING: Event mnuOp.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuOp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOp.Click
        Try
            ' Any error in these three steps ends the handler with no message, unlike the other
            ' handlers here.
            open_type()
            open_file()
            Stereo_MD3(MDraw, 0, 0, 0, 0)

        Catch

        End Try
    End Sub
    'UPGRADE_WARNING: Event mnuOpen.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim ii As Integer
        Try
            CommonDialog1Open.Filter = "Great Cicle Files (*.chc)|*.chc"
            CommonDialog1Open.FilterIndex = 1
            CommonDialog1Open.FileName = "*.chc"
            ' Cancel ends here quietly.
            If CommonDialog1Open.ShowDialog() <> DialogResult.OK Then Exit Sub
            filename_iap = CommonDialog1Open.FileName
            If filename_iap <> "" Then
                ' File number 1 is fixed and shared with mnuSave, so it is closed on the success
                ' path and in the Catch before any other open.
                FileOpen(1, filename_iap, OpenMode.Input)
                ' Every parallel array is cleared, including ones this reader never fills, so a
                ' shorter file leaves no entries from an earlier, longer one.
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

                ii = 1
                ' Input reads one field at a time, six per record in this order. ii advances only
                ' after a whole record, so three records leave ii at 4 and flen at 3; indexes
                ' start at 1.
                Do While Not EOF(1)
                    Input(1, line_from(ii))
                    Input(1, line_to(ii))
                    Input(1, fDEC(ii))
                    Input(1, fINC(ii))
                    Input(1, line_mad(ii))
                    Input(1, samp(ii))
                    ii += 1
                Loop
                flen = ii - 1
                FileClose(1)
                ' An empty file leaves the arrays cleared and flen at 0, and the grid is not
                ' rebuilt.
                If flen <> 0 Then
                    show_data(filename_iap)
                End If
            End If
        Catch
            ' A file or record that cannot be read: the file is closed, flen counts the planes read
            ' before it, and the user is told.
            FileClose(1)
            ' ii is 0 only when the failure came before the arrays were cleared, and then the
            ' earlier flen still matches them.
            If ii > 0 Then flen = ii - 1
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try

    End Sub
    'UPGRADE_WARNING: Event mnuSave.Click has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        Dim ii As Integer, filer As System.Windows.Forms.DialogResult
        Try
            Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog
            saveFileDialog1.Title = "Save Plane to File (Appended to existing File)"
            saveFileDialog1.Filter = "Supported Formats|*.dat|Plane File (*.chc)|*.chc"
            ' The file is appended to, so it need not exist and no overwrite prompt is shown.
            saveFileDialog1.CheckFileExists = False
            saveFileDialog1.OverwritePrompt = False
            saveFileDialog1.FileName = "*.chc"
            filer = saveFileDialog1.ShowDialog(Me)
            If filer = DialogResult.OK Then
                filename_iap = saveFileDialog1.FileName
            Else
                filename_iap = ""
            End If
            saveFileDialog1.Dispose()

            If filename_iap = "" Then
                Exit Sub
            Else
                FileOpen(1, filename_iap, OpenMode.Append)
                ' ii stays 0 until the reload clears the arrays, so a failed write keeps flen.
                ii = 0

                ' Writes one record in the field order mnuOpen reads. felt(sa) and felt(sb) land
                ' in line_from and line_to on reload, followed by the pole declination,
                ' inclination and MAD to one decimal, then SAMPLE.
                PrintLine(1, felt(sa), felt(sb), VB6.Format(gdec, "0.0"), VB6.Format(ginc, "0.0"), VB6.Format(madp, "0.0"), SAMPLE)
                FileClose(1)
                ' The whole file is reloaded as in mnuOpen, so the grid and plot list every plane
                ' in it, the new one included. show_data runs without the empty check because at
                ' least this record is present.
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

                ii = 1
                Do While Not EOF(1)
                    Input(1, line_from(ii))
                    Input(1, line_to(ii))
                    Input(1, fDEC(ii))
                    Input(1, fINC(ii))
                    Input(1, line_mad(ii))
                    Input(1, samp(ii))
                    ii += 1
                Loop
                flen = ii - 1
                FileClose(1)
                show_data(filename_iap)
            End If
        Catch
            FileClose(1)
            If ii > 0 Then flen = ii - 1
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub
    Private Sub show_data(ByRef filename_iap)

        ' The grid stays hidden while a fresh table is built and bound.
        grid1.Visible = False
        Dim mydatatable As DataTable
        mydatatable = New DataTable()

        grid1.Visible = False

        ' Add the column objects to the table.

        mydatatable.Columns.Add("Sample", GetType(String))

        mydatatable.Columns.Add("PoleDec", GetType(String))

        mydatatable.Columns.Add("PoleInc", GetType(String))

        mydatatable.Columns.Add("MAD", GetType(String))
        ' From is typed Single and To Integer, so line_from and line_to values are converted on
        ' assignment; the other four columns hold text.
        mydatatable.Columns.Add("From", GetType(Single))

        mydatatable.Columns.Add("To", GetType(Integer))

        Dim ii As Integer

        With mydatatable

            Dim row As DataRow
            Dim poleDec As Double
            Dim poleInc As Double

            ' Each loaded plane becomes a grid row and is drawn with the same two calls used
            ' elsewhere, at its declination and at declination + 180 wrapped past 360.
            For ii = 1 To flen 'list

                ' Create New Row
                row = mydatatable.NewRow()

                ' Put new row values in the mydatatable table.

                row("Sample") = samp(ii)

                ' Declination and inclination are stored as their CStr text.
                row("PoleDec") = CStr(fDEC(ii))

                row("PoleInc") = CStr(fINC(ii))

                row("MAD") = line_mad(ii)
                row("From") = line_from(ii)
                row("To") = line_to(ii)
                ' Add new row to mydatatable table.

                .Rows.Add(row)
                poleDec = fDEC(ii)
                poleInc = fINC(ii)

                Draw_Great_MD(MDraw, poleDec, poleInc, CInt(False), 0)
                poleDec += 180
                If poleDec > 360 Then
                    poleDec -= 360
                End If

                Draw_Great_MD(MDraw, poleDec, poleInc, CInt(False), 1)

            Next 'list

        End With

        ' Binding a DataView of the new table replaces any earlier binding.
        Dim myDataView As DataView = New DataView(mydatatable)
        grid1.DataSource = myDataView
        grid1.Visible = True
    End Sub 'show_data

    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click

        Dim cbFlags 'copy to Clipboard flags (metafile)
        ' cbFlags starts empty, so adding the mask leaves just the metafile flag.
        cbFlags = cbFlags + MetaDrawLib.C_ClipBoardMask.Clip_DRAW_TO_METAFILE
        Dim clipBoardMetaFile
        Dim xRet As Short 'copy return value
        ' Copies the drawing to the clipboard as a metafile; a positive return value sounds a
        ' beep.
        xRet = MDraw.CopyToClipboard(cbFlags, clipBoardMetaFile)
        If xRet > 0 Then
            Beep()

        End If

    End Sub


    Private Sub mnuHPGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub WriteToWMFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteToWMFvectorFileToolStripMenuItem.Click
        Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog
        saveFileDialog1.Title = "Save Picture to Vector File"
        saveFileDialog1.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"
        saveFileDialog1.CheckFileExists = False
        saveFileDialog1.FileName = "*.wmf"
        Dim filer As System.Windows.Forms.DialogResult
        Dim fileName As String
        filer = saveFileDialog1.ShowDialog(Me)
        If filer = DialogResult.OK Then
            fileName = saveFileDialog1.FileName
        Else
            fileName = ""
        End If
        saveFileDialog1.Dispose()

        ' Cancel leaves fileName empty and nothing is written; otherwise MDraw saves its picture
        ' to the chosen path with second argument 0.
        If fileName = "" Then
            Exit Sub
        Else
            MDraw.SavePicture(fileName, 0)
        End If
    End Sub

    
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        
    End Sub

    Private Sub _mnuPrintItem_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub _mnuPrintItem_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
       
    End Sub

    Private Sub MainMenu1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MainMenu1.ItemClicked

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
