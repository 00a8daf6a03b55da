' Loads records from a .gsl text file into parallel arrays shared across the form, then lets menus
' filter, average, rotate, sort, save and export them. Opening a file fills every array from index
' 1 and sets flen, the record count that each later loop runs up to. After the arrays change,
' reload_grid rebuilds the table and calc_draw redraws the plot, so both match the data.
' filter_line decides, record by record, which entries count in the averages, get the grid marker
' and are written by the filtered save. The statistics handlers put their results in the same
' three text boxes, so whichever ran last is the one shown.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form

    Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim msg As String
        Dim k As Object
        Dim i As Integer
        Try
            OpenFileDialog1.Filter = "Demagnetization Files (*.gsl)|*.gsl"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = "*.gsl"
            If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Try
            filename_iap = OpenFileDialog1.FileName
            filename_iap = Trim$(filename_iap)
            ' File number 1 is closed after a successful read. The FileClose() after the Try
            ' closes all files, so a read that fails partway does not leave number 1 open.
            FileOpen(1, filename_iap, OpenMode.Input)
            ' Clearing resets entries beyond the new record count, so they hold nothing from a
            ' longer file loaded earlier.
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


            ' Records start at index 1, and index 0 is never filled. Each record is 14 fields read
            ' in the same order that mnusavefilter_Click writes them.
            i = 1
            Do While Not EOF(1)
                Input(1, samp(i))
                Input(1, line_loc(i))
                Input(1, line_from(i))
                Input(1, line_to(i))
                Input(1, line_comp(i))
                Input(1, fDEC(i))
                Input(1, fINC(i))
                Input(1, line_mad(i))
                Input(1, line_strike(i))
                Input(1, line_dip(i))
                Input(1, line_comm(i))
                Input(1, stat_n(i))
                Input(1, stat_r(i))
                Input(1, stat_k(i))
                i = i + 1
            Loop
            ' The loop leaves i one past the last record: three records leave i = 4, so flen = 3.
            flen = i - 1
            FileClose(1)
            ' An empty file leaves flen at 0 and skips the redraw.
            If flen <> 0 Then
                reload_grid()
                calc_draw()
            End If

            Me.Text = "Fisher file: " & filename_iap
            Dim name_len = Len(Trim$(filename_iap))
            For k = name_len To 1 Step -1
                ' InStr searches from k onward, and k counts down from the end. So the first
                ' non-zero hit comes when k equals the position of the last backslash or slash.
                Dim p = InStr(k, Replace(filename_iap, "/", "\"), "\")
                If p <> 0 Then
                    ' Mid works on the unreplaced name, which is safe because the replacement
                    ' swaps one character for one. For "C:\data\site.gsl", name_len is 16 and the
                    ' last backslash is at 8, so Mid takes 16 - 8 - 4 = 4 characters from position
                    ' 9, giving "site". The - 4 drops a four-character extension.
                    Text16.Text = Trim$(Mid$(filename_iap, k + 1, (name_len - k) - 4))
                    Exit For
                End If
            Next k

            Label11.Text = msg
        Catch ex As Exception
            ' The arrays were cleared once i is set: flen keeps the records read before the failure.
            If i > 0 Then flen = i - 1
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try

        ' Exit Try on a cancelled dialog jumps here too, so the charts, the result panel and
        ' F_Test are reset even when no file was opened.
        CheckBox1.Checked = False
        Chart1.Visible = False
        Chart2.Visible = False
        Chart3.Visible = False
        FisherResult.Visible = False
        F_Test = False
        FileClose()

    End Sub

    ''' <summary>
    ''' For each record that passes filter_line and has a positive Comment value D, computes N =
    ''' alfa / ((D / 12.56636) * 0.5). It keeps a running mean and a sum of squared deviations (M2)
    ''' in one pass. Example: alfa 5 and Comment 25.13272 give D = 2 and N = 5 / (2 * 0.5) = 5.
    ''' </summary>
    Public Sub mnuQ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQ.Click
        Dim D As Single
        Dim Flag As Object
        Dim i As Short
        Dim stdev As Single
        Dim delta As Single
        Dim meanD As Single = 0
        Dim M2 As Single = 0
        Dim C As Short = 0
        Dim W As Single = 0.5

        For i = 1 To flen
            Dim madVal As Single
            madVal = line_mad(i)
            D = Val(line_comm(i))
            ' Val returns 0 for a non-numeric comment, so such records are skipped, and the test
            ' also keeps D away from zero before the division.
            If D > 0 Then
                filter_line(Flag, i)
                If Flag = True Then
                    D = D / 12.56636
                    Dim N As Single
                    N = madVal / (D * W)
                    C = C + 1
                    delta = N - meanD
                    ' Worked update for N = 4 then 6: after the first, mean 4 and M2 0; after the
                    ' second, delta 2, mean 5 and M2 = 2 * 1 = 2. The spread is then sqrt(2 / 1),
                    ' about 1.41.
                    meanD += delta / C
                    M2 += delta * (N - meanD)
                End If
            End If
        Next i
        ' This is the sample spread, dividing by C - 1; a single counted record has no spread.
        If C > 1 Then stdev = System.Math.Sqrt(M2 / (C - 1))
        ' The value is rounded to one decimal by Format, turned back into a number, and Trim$
        ' removes the leading space that Str$ adds for positive values. stdev stays 0 when fewer
        ' than two records counted.
        Text10.Text = Trim$(Str$(CDbl(VB6.Format(meanD, "0.0"))))
        Text11.Text = Trim$(Str$(CDbl(VB6.Format(stdev, "0.0"))))
        Text12.Text = Trim$(Str$(C))
    End Sub

    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusave.Click

    End Sub

    Public Sub mnusavefilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusavefilter.Click
        Dim i As Integer

        Dim dlgSave As New SaveFileDialog
        dlgSave.Title = "Save Fisher Table to Datafile"
        dlgSave.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
        dlgSave.CheckFileExists = False
        dlgSave.FileName = "*.gsl"
        ' Cancelling sets the shared filename_iap to empty, which skips the write. The form title
        ' still shows the last opened name.
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            filename_iap = dlgSave.FileName
        Else
            filename_iap = ""
        End If
        dlgSave.Dispose()

        If filename_iap <> "" Then
            Dim rslt As Object
            ' Output mode replaces any existing file of that name.
            FileOpen(1, filename_iap, OpenMode.Output)
            ' Only records that pass filter_line are written. A reopened file therefore holds
            ' just the filtered subset, renumbered from 1.
            For i = 1 To flen
                filter_line(rslt, i)
                If rslt = True Then
                    ' One field per line, in the order mnuOpen_Click reads them back with Input.
                    PrintLine(1, samp(i))
                    PrintLine(1, line_loc(i))
                    PrintLine(1, line_from(i))
                    PrintLine(1, line_to(i))
                    PrintLine(1, line_comp(i))
                    PrintLine(1, fDEC(i))
                    PrintLine(1, fINC(i))
                    PrintLine(1, line_mad(i))
                    PrintLine(1, line_strike(i))
                    PrintLine(1, line_dip(i))
                    PrintLine(1, line_comm(i))
                    PrintLine(1, stat_n(i))
                    PrintLine(1, stat_r(i))
                    PrintLine(1, stat_k(i))
                End If
            Next i
            FileClose(1)
        End If
        FileClose()
    End Sub

    Public Sub mnuSort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSort.Click
        ' Only the grid is rebuilt here; the plot is not redrawn.
        Call shell_sort(1)
        reload_grid()
    End Sub

    ''' <summary>
    ''' Same one-pass mean and spread as mnuQ_Click, but taken over the Comment values themselves.
    ''' Example: 10 then 20 give mean 15, M2 = 10 * 5 = 50 and spread sqrt(50), about 7.1.
    ''' </summary>
    Public Sub mnuSus1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSus1.Click
        Dim Flag As Object
        Dim i As Short
        Dim delta As Single
        Dim M2 As Single = 0
        Dim KMEANI As Single = 0
        Dim c As Short = 0
        Dim stdev As Single

        For i = 1 To flen
            If Val(line_comm(i)) > 0 Then
                filter_line(Flag, i)
                If Flag = True Then
                    c = c + 1
                    delta = Val(line_comm(i)) - KMEANI
                    KMEANI = KMEANI + delta / c
                    M2 = M2 + (delta * (Val(line_comm(i)) - KMEANI))
                End If
            End If
        Next i

        ' Needs at least two counted records, as in mnuQ_Click; one record has no spread.
        If c > 1 Then stdev = System.Math.Sqrt(M2 / (c - 1))
        Text10.Text = Trim$(Str$(CDbl(VB6.Format(KMEANI, "0.0"))))
        Text11.Text = Trim$(Str$(CDbl(VB6.Format(stdev, "0.0"))))
        Text12.Text = Trim$(Str$(c))
    End Sub

    Public Sub mnuTec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTec.Click
        ' greatdec and greatinc are read only after the modal plane dialog closes.
        frmPlane.ShowDialog()
        Dim plane_strike, plane_dip As Object
        Dim tect_dec, i As Object
        Dim tect_inc As Object
        plane_strike = greatdec
        plane_dip = greatinc
        ' Every record is rotated, filtered or not, and fDEC and fINC are overwritten in place.
        ' Running this twice applies the rotation twice, and reloading the file is the only way
        ' back.
        For i = 1 To flen
            TECTONIC(fDEC(i), fINC(i), plane_strike, plane_dip, tect_dec, tect_inc)
            fDEC(i) = tect_dec
            fINC(i) = tect_inc
        Next i
        reload_grid()
        calc_draw()
    End Sub

    Public Sub mnuvector_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuvector.Click
        Dim dlgSave As New SaveFileDialog
        dlgSave.Title = "Save Picture to Vector File"
        dlgSave.Filter = "Supported Formats|*.wmf|Picture File (*.wmf)|*.wmf"
        dlgSave.CheckFileExists = False
        dlgSave.FileName = "*.wmf"
        Dim VectorFile As String
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            VectorFile = dlgSave.FileName
        Else
            VectorFile = ""
        End If
        dlgSave.Dispose()

        ' A cancelled dialog exits before anything is written.
        If VectorFile = "" Then Exit Sub
        MDraw.SavePicture(VectorFile, 0)
    End Sub

    Public Sub mnuVGP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVGP.Click
        ' The target boxes are looked up by control name, so renaming Text1 to Text3 on frmVGP
        ' breaks this lookup.
        frmVGP.Controls("Text1").Text = Str(CDbl(VB6.Format(mdec, "0.0")))
        frmVGP.Controls("Text2").Text = Str(CDbl(VB6.Format(minc, "0.0")))
        frmVGP.Controls("Text3").Text = Str(CDbl(VB6.Format(alfa, "0.0")))
        frmVGP.ShowDialog()
    End Sub
    ''' <summary>
    ''' A gap-halving exchange sort over the first flen records, in which each gap is repeated until
    ''' a pass makes no swap.
    ''' </summary>
    Private Sub newshell(ByRef scode As Short)
        Dim astring, key As String
        Dim number_in_group As Short = flen
        Do While number_in_group > 1
            ' The / operator yields a Double that is rounded back to Short with banker's rounding,
            ' so a gap of 6 goes 6, 3, 2 (1.5 rounds to 2), then 1. The loop ends after the gap-1
            ' passes.
            number_in_group = number_in_group / 2
            Dim chg_flag As Short
            Do
                chg_flag = 1
                For i As Short = 1 To flen - number_in_group
                    Dim j As Short = i + number_in_group
                    If astring > key Then
                        Dim temp As Single
                        ' Only fDEC, fINC, line_from, line_to, line_mad and samp are exchanged;
                        ' the other record arrays keep their order.
                        temp = fDEC(j)
                        fDEC(j) = fDEC(i)
                        fDEC(i) = temp
                        temp = fINC(j)
                        fINC(j) = fINC(i)
                        fINC(i) = temp
                        temp = line_from(j)
                        line_from(j) = line_from(i)
                        line_from(i) = temp
                        temp = line_to(j)
                        line_to(j) = line_to(i)
                        line_to(i) = temp
                        temp = line_mad(j)
                        line_mad(j) = line_mad(i)
                        line_mad(i) = temp
                        Dim tempc As String
                        tempc = samp(j)
                        samp(j) = samp(i)
                        samp(i) = tempc
                        chg_flag = 0
                    End If
                Next i
            Loop Until chg_flag = 1
        Loop
    End Sub

    Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
        ' CheckedChanged also fires on the button being cleared, so the test limits the redraw to
        ' the newly selected one.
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

        If flen < 1 Then 'get out if  data file is emput or not there at all, empty array
            ' With no data, the grid keeps whatever it showed before; only the drawing is hidden.
            MDraw.Visible = False
            Exit Sub
        Else
            MDraw.Visible = True 'have a full array or NOT and draw stero net then...
        End If
        ' The grid stays hidden while the table is rebuilt, and is shown again at the end.
        grid1.Visible = False

        Dim dt As DataTable
        dt = New DataTable
        grid1.Visible = False

        'Create the  columns
        dt.Columns.Add("No(Incl)", GetType(String))
        dt.Columns.Add("Sample", GetType(String))
        dt.Columns.Add("Site", GetType(String))
        ' From and To are Object columns, so whatever values the arrays hold pass through
        ' unconverted.
        dt.Columns.Add("From", GetType(Object))
        dt.Columns.Add("To", GetType(Object))
        dt.Columns.Add("Component", GetType(String))
        dt.Columns.Add("Dec", GetType(Single))
        dt.Columns.Add("Inc", GetType(Single))
        dt.Columns.Add("alfa", GetType(Single))
        dt.Columns.Add("Strike", GetType(Single))
        dt.Columns.Add("Dip", GetType(Single))
        dt.Columns.Add("Comment", GetType(String))
        dt.Columns.Add("N", GetType(Integer)) '#Samples used to compute statistics
        dt.Columns.Add("R", GetType(Single))
        dt.Columns.Add("k", GetType(Single))

        Dim Dr As DataRow
        Dim i As Integer
        Dim Flag As Boolean
        With dt
            Try
                For i = 1 To flen
                    Dr = dt.NewRow 'new DataRow
                    filter_line(Flag, i)
                    ' Records passing filter_line are marked with their index and " **". The
                    ' others get a blank cell.
                    If Flag = False Then
                        Dr("No(Incl)") = ""
                    Else
                        Dr("No(Incl)") = i & " **"
                    End If
                    Dr("Sample") = samp(i)
                    Dr("Site") = line_loc(i)
                    Dr("From") = line_from(i)
                    Dr("To") = line_to(i)
                    Dr("Component") = line_comp(i)
                    ' Format returns text that the column converts back to Single, so the grid
                    ' holds values rounded to one decimal: 123.456 becomes 123.5.
                    Dr("Dec") = Format(fDEC(i), "0.0")
                    Dr("Inc") = Format(fINC(i), "0.0")
                    Dr("alfa") = Format(line_mad(i), "0.0")
                    ' With ".0", a value below 1 is formatted without a leading zero before the
                    ' column converts it.
                    Dr("Strike") = Format(line_strike(i), ".0")
                    Dr("Dip") = Format(line_dip(i), ".0")
                    Dr("Comment") = line_comm(i)
                    ' Str$ adds a leading space, which the conversion into the Integer column
                    ' drops.
                    Dr("N") = Str(stat_n(i))
                    Dr("R") = Format(stat_r(i), "0.0")
                    Dr("k") = Format(stat_k(i), "0.0")
                    .Rows.Add(Dr) 'add completed row to table
                Next i
            Catch ex As Exception
            End Try
        End With

        ' The table holds copies of the array values, so edits or reordering in the grid do not
        ' change the arrays.
        Dim DataView1 As New DataView(dt)
        grid1.DataSource = DataView1
        grid1.Visible = True
    End Sub

End Class
