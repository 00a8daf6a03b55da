' Keeps a set of parallel 1-based arrays (samp, line_loc, line_from, line_to, line_comp, fDEC,
' fINC, line_mad, line_strike, line_dip, line_comm, stat_n, stat_r, stat_k) in step with the rows
' of grid1, with flen as the row count. Grid edits, sorts and user row deletions copy the whole
' view back through UpdateArray and then call calc_draw. The filter boxes store a filter string,
' call reload_grid and then calc_draw. Row-header clicks record the selection in RowSelected,
' gridx, erow and gridy. The save menu writes the arrays to a text file, and CheckBox1 shows or
' hides the Fisher test charts.
Imports dotnetCHARTING.WinForms
Imports dotnetCHARTING
Partial Friend Class FrmFish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ignores the value passed in and rebinds DV to grid1.DataSource; because DV is ByVal, the
    ''' caller's variable is not changed. View row i goes to array index i + 1, so row 0 fills slot
    ''' 1. A null text cell becomes "-" and a null numeric cell becomes 0.
    ''' </summary>
    Sub UpdateArray(ByVal DV As Object)
        Dim myvar As Object, i As Integer
        ' With flen at 0 nothing is copied, even if the grid has rows, so edits made before any
        ' data is loaded never reach the arrays.
        If flen = 0 Then Exit Sub
        DV = grid1.DataSource


        ' DV is an Object, so Count and Item(i)("column") are resolved late, at run time. Every
        ' array must have at least DV.Count + 1 slots.
        For i = 0 To DV.Count - 1
            myvar = DV.Item(i)("Sample")
            If Not DBNull.Value.Equals(myvar) Then
                samp(i + 1) = myvar
            Else
                samp(i + 1) = "-"
            End If
            myvar = DV.Item(i)("Site")
            If Not DBNull.Value.Equals(myvar) Then
                line_loc(i + 1) = myvar
            Else
                line_loc(i + 1) = "-"
            End If
            myvar = DV.Item(i)("From")
            If Not DBNull.Value.Equals(myvar) Then
                line_from(i + 1) = myvar
            Else
                line_from(i + 1) = 0
            End If
            myvar = DV.Item(i)("To")
            If Not DBNull.Value.Equals(myvar) Then
                line_to(i + 1) = myvar
            Else
                line_to(i + 1) = 0
            End If
            myvar = DV.Item(i)("Component")
            If Not DBNull.Value.Equals(myvar) Then
                line_comp(i + 1) = myvar
            Else
                line_comp(i + 1) = "-"
            End If
            myvar = DV.Item(i)("Dec")
            If Not DBNull.Value.Equals(myvar) Then
                fDEC(i + 1) = myvar
            Else
                fDEC(i + 1) = 0
            End If
            myvar = DV.Item(i)("Inc")
            If Not DBNull.Value.Equals(myvar) Then
                fINC(i + 1) = myvar
            Else
                fINC(i + 1) = 0
            End If
            myvar = DV.Item(i)("alfa")
            If Not DBNull.Value.Equals(myvar) Then
                line_mad(i + 1) = myvar
            Else
                line_mad(i + 1) = 0
            End If
            myvar = DV.Item(i)("Strike")
            If Not DBNull.Value.Equals(myvar) Then
                line_strike(i + 1) = myvar
            Else
                line_strike(i + 1) = 0
            End If
            myvar = DV.Item(i)("Dip")
            If Not DBNull.Value.Equals(myvar) Then
                line_dip(i + 1) = myvar
            Else
                line_dip(i + 1) = 0
            End If
            myvar = DV.Item(i)("Comment")
            If Not DBNull.Value.Equals(myvar) Then
                line_comm(i + 1) = myvar
            Else
                line_comm(i + 1) = "-"
            End If
            myvar = DV.Item(i)("N")
            If Not DBNull.Value.Equals(myvar) Then
                stat_n(i + 1) = myvar
            Else
                stat_n(i + 1) = 0
            End If

            myvar = DV.Item(i)("R")
            If Not DBNull.Value.Equals(myvar) Then
                stat_r(i + 1) = myvar
            Else
                stat_r(i + 1) = 0
            End If
            myvar = DV.Item(i)("k")
            If Not DBNull.Value.Equals(myvar) Then
                stat_k(i + 1) = myvar
            Else
                stat_k(i + 1) = 0
            End If
        Next i
        ' flen takes the view's row count only after the loop, so a deletion shrinks the count the
        ' other routines use.
        flen = DV.Count
    End Sub
    Private Sub save_grid()
        'only save samp,ilat,ilong
    End Sub
    ''' <summary>
    ''' Reorders all fourteen arrays together by samp, so each index still describes one row. samp
    ''' is compared as strings, so "10" sorts before "9".
    ''' </summary>
    Private Sub shell_sort(ByRef scode As Short)
        'sorts in shell short increasing order the array samp
        'in practice sorts any (!) array on array "samp" 
        Dim ftemp As Single
        Dim i, j, k, gap As Short
        Dim stemp As String
        gap = flen
        ' The gap halves until it reaches 1. Assigning gap / 2 to a Short rounds to even, so a gap
        ' of 7 goes to 4 (3.5), then 2, then 1. A gap of 5 goes to 2 (2.5), then 1.
        Do While gap > 1
            gap = gap / 2
            ' k starts at 1 and drops to 0 on any swap. Sweeps at the current gap repeat until a
            ' full sweep makes no swap.
            Do
                k = 1
                For i = 1 To flen - gap
                    j = i + gap
                    ' Only slots 1 to flen take part. Index 0 is never read.
                    If samp(i) > samp(j) Then
                        ftemp = fDEC(j)
                        fDEC(j) = fDEC(i)
                        fDEC(i) = ftemp
                        ftemp = fINC(j)
                        fINC(j) = fINC(i)
                        fINC(i) = ftemp
                        ftemp = line_from(j)
                        line_from(j) = line_from(i)
                        line_from(i) = ftemp
                        ftemp = line_to(j)
                        line_to(j) = line_to(i)
                        line_to(i) = ftemp
                        ftemp = line_mad(j)
                        line_mad(j) = line_mad(i)
                        line_mad(i) = ftemp
                        ftemp = line_strike(j)
                        line_strike(j) = line_strike(i)
                        line_strike(i) = ftemp
                        ftemp = line_dip(j)
                        line_dip(j) = line_dip(i)
                        line_dip(i) = ftemp
                        ftemp = stat_r(j)
                        stat_r(j) = stat_r(i)
                        stat_r(i) = ftemp
                        ftemp = stat_k(j)
                        stat_k(j) = stat_k(i)
                        stat_k(i) = ftemp
                        ftemp = stat_n(j)
                        stat_n(j) = stat_n(i)
                        stat_n(i) = ftemp
                        stemp = line_loc(j)
                        line_loc(j) = line_loc(i)
                        line_loc(i) = stemp
                        stemp = line_comp(j)
                        line_comp(j) = line_comp(i)
                        line_comp(i) = stemp
                        stemp = line_comm(j)
                        line_comm(j) = line_comm(i)
                        line_comm(i) = stemp
                        stemp = samp(j)
                        samp(j) = samp(i)
                        samp(i) = stemp
                        k = 0
                    End If
                Next i
            Loop While k <> 1
        Loop
    End Sub
 
    ''' <summary>
    ''' Writes the arrays as plain lines, fourteen per row, in the fixed order below. A reader of
    ''' the .gsl file must take them back in the same order.
    ''' </summary>
    Private Sub mnusave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusave.Click

        Dim SaveFile1 As New System.Windows.Forms.SaveFileDialog()
        SaveFile1.Title = "Save Fisher Table to Datafile"
        SaveFile1.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
        SaveFile1.CheckFileExists = False
        SaveFile1.FileName = "*.gsl"

        ' A cancelled dialog leaves filename_iap empty, and the exit check below then stops before
        ' any file is opened.
        If SaveFile1.ShowDialog(Me) = DialogResult.OK Then
            filename_iap = SaveFile1.FileName
        Else
            filename_iap = ""
        End If
        SaveFile1.Dispose()
        SaveFile1 = Nothing
        If filename_iap = "" Then Exit Sub

        ' File number 1 is opened in Output mode, which creates the file or overwrites an existing
        ' one.
        FileOpen(1, filename_iap, OpenMode.Output)
        For k As Integer = 1 To flen
            PrintLine(1, samp(k))
            PrintLine(1, line_loc(k))
            PrintLine(1, line_from(k))
            PrintLine(1, line_to(k))
            PrintLine(1, line_comp(k))
            PrintLine(1, fDEC(k))
            PrintLine(1, fINC(k))
            PrintLine(1, line_mad(k))
            PrintLine(1, line_strike(k))
            PrintLine(1, line_dip(k))
            PrintLine(1, line_comm(k))
            ' These three values still go out as three separate lines.
            PrintLine(1, stat_n(k)) : PrintLine(1, stat_r(k)) : PrintLine(1, stat_k(k))

        Next k

        FileClose(1)
    End Sub


    ''' <summary>
    ''' Each keystroke stores the box's whole text as the filter, then calls reload_grid and
    ''' calc_draw. Clearing the box stores an empty filter.
    ''' </summary>
    Private Sub Text14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.TextChanged
        compfilter = Text14.Text
        reload_grid()
        calc_draw()
    End Sub
    Private Sub Text13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.TextChanged
        sitefilter = Text13.Text
        reload_grid()
        calc_draw()
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        AlfaFilter = TextBox1.Text
        reload_grid()
        calc_draw()
    End Sub


    Private Sub mnuSter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Text15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.TextChanged
    End Sub
    ''' <summary>
    ''' Unlike the filter boxes, this box only redraws and does not reload the grid.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        calc_draw()
    End Sub

    Private Sub grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellContentClick

    End Sub
    ''' <summary>
    ''' Any single cell edit copies the entire view back into the arrays before the redraw.
    ''' </summary>
    Private Sub grid1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellValueChanged

        UpdateArray(DV)

        calc_draw()

    End Sub
    Private Sub grid1_RowHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid1.RowHeaderMouseClick

        ' RowSelected is 1-based to match the arrays. gridx is the lowest selected row and erow the
        ' highest: SelectedRows holds the rows newest first, not by row, so after a shift-click
        ' the first of them need not be an end of the block.
        RowSelected = grid1.SelectedRows(0).Index
        ' For example, grid row 0 becomes RowSelected 1, the slot UpdateArray fills from that row.
        RowSelected += 1
        RowNumbers = grid1.SelectedRows.Count
        ' For one selected row both ends equal RowSelected. For a block, selected_block(grid1) is
        ' called with the grid after erow is preset.
        erow = RowSelected
        If RowNumbers = 1 Then
            gridx = RowSelected
        Else
            selected_block(grid1)
        End If
        ' gridy is set to 1 on every row-header selection.
        gridy = 1

    End Sub

    ''' <summary>
    ''' Nothing is passed as the event args, which the header handler never reads.
    ''' </summary>
    Private Sub grid1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid1.SelectionChanged
        ' Mono raises no RowHeaderMouseClick, so rows selected by their headers set gridx here too.
        If grid1.SelectedRows.Count > 0 Then grid1_RowHeaderMouseClick(sender, Nothing)
    End Sub

    Private Sub mnuadd_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub grid1_RowsDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid1.RowsDefaultCellStyleChanged


    End Sub
    Private Sub grid1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grid1.RowsRemoved

        ' Mono also removes rows itself when it rebinds: all rows while reload_grid (grid hidden)
        ' sets the new view, the new-row line when the form is shown again. Those are no user's
        ' deletions, and the old view would overwrite the arrays just loaded.
        If Not grid1.Visible OrElse e.RowIndex >= grid1.Rows.Count Then Exit Sub
        ' A user deletion re-reads the remaining rows, so later rows move down one array slot and
        ' flen drops by one.
        UpdateArray(DV)
        calc_draw()

    End Sub
    Private Sub grid1_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid1.Sorted

        ' The arrays are refilled in the order UpdateArray reads the view's rows after the sort.
        UpdateArray(DV)

        calc_draw()

    End Sub
    Private Sub mnukey_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnukey.Click
        ' flen is forced to 10 before reload_grid runs.
        flen = 10
        reload_grid()

    End Sub

    Private Sub DistributionTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' With no rows loaded, the toggle changes nothing, so the charts keep their current
        ' visibility.
        If flen = 0 Then Exit Sub
        If CheckBox1.Checked = True Then
            Chart1.Visible = True
            Chart2.Visible = True
            Chart3.Visible = True
            FisherResult.Visible = True
            ' F_Test is set before calc_draw in both branches, so the redraw sees the new state.
            ' Fisher_QQ_Plots runs after it with mdec and minc.
            F_Test = True
            calc_draw()
            Fisher_QQ_Plots(mdec, minc)
        Else
            F_Test = False
            calc_draw()

            ' The charts are hidden only after the redraw with F_Test off.
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = False
            FisherResult.Visible = False
        End If
    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged


    End Sub

    ''' <summary>
    ''' Like TextBox2, this box only redraws.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged

        calc_draw()

    End Sub


    Private Sub WriteLongitudePlotToPDFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteLongitudePlotToPDFvectorFileToolStripMenuItem.Click
        ' Chart1 is saved under the name "LPlot", Chart2 under "CPlot" and Chart3 under "CoVPlot".
        SaveDotNetcharting(Chart1, "LPlot")
    End Sub

    Private Sub WriteColatitudePlotToPDFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteColatitudePlotToPDFvectorFileToolStripMenuItem.Click
        SaveDotNetcharting(Chart2, "CPlot")
    End Sub

    Private Sub WriteTwovariablePlotToPDFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteTwovariablePlotToPDFvectorFileToolStripMenuItem.Click
        SaveDotNetcharting(Chart3, "CoVPlot")
    End Sub

    Private Sub SwitchDipTOPlungeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchDipTOPlungeToolStripMenuItem.Click
        Try
            ' The loop variable is an Object, so each fINC(I) access is resolved late.
            For I As Object = 1 To flen
                ' Only negative inclinations change: −30 becomes −90 + 30 = −60. Zero and positive
                ' values are left as they are.
                If fINC(I) < 0 Then fINC(I) = -90 + Math.Abs(fINC(I))
            Next
            reload_grid()
            calc_draw()
        Catch
            Exit Sub
        End Try


    End Sub
End Class
