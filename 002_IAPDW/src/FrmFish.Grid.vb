' Holds the grid-side logic of the Fisher form: it keeps a set of 1-based parallel arrays (samp,
' line_loc, fDEC, fINC, stat_n and others) in step with the rows of grid1, sorts them together,
' and writes them to a .gsl text file. Grid edits, row removals and sorts call UpdateArray and
' then calc_draw, so the arrays are refreshed before any redraw. Filter boxes store their text,
' call reload_grid and then call calc_draw. The shared counter flen gates most work: UpdateArray
' and the distribution-test toggle do nothing while it is zero, and UpdateArray resets it to the
' grid's row count.
Partial Class FrmFish
    Inherits System.Windows.Forms.Form

    Public Sub UpdateArray(ByVal DV As Object)
        If (flen = 0) Then Exit Sub
        ' Whatever is passed in is replaced by the grid's current DataSource, so the rows read are
        ' always the ones bound to grid1, in their displayed order.
        DV = Me.grid1.DataSource
        Dim val As Object
        ' Grid row i is stored at index i + 1, so every array is 1-based and index 0 is never
        ' written here.
        For i As Integer = 0 To DV.Count - 1
            ' Each column follows the same pattern: a DBNull cell becomes "-" for text columns and
            ' 0 for numeric columns, so later code never sees a null.
            val = DV(i)("Sample")
            If Not val Is DBNull.Value Then
                samp(i + 1) = CStr(val)
            Else
                samp(i + 1) = "-"
            End If
            val = DV(i)("Site")
            If Not val Is DBNull.Value Then
                line_loc(i + 1) = CStr(val)
            Else
                line_loc(i + 1) = "-"
            End If
            val = DV(i)("From")
            If Not val Is DBNull.Value Then
                ' From and To are assigned without an explicit conversion, so their stored type is
                ' set by the arrays line_from and line_to.
                line_from(i + 1) = val
            Else
                line_from(i + 1) = 0
            End If
            val = DV(i)("To")
            If Not val Is DBNull.Value Then
                line_to(i + 1) = val
            Else
                line_to(i + 1) = 0
            End If
            val = DV(i)("Component")
            If Not val Is DBNull.Value Then
                line_comp(i + 1) = CStr(val)
            Else
                line_comp(i + 1) = "-"
            End If
            val = DV(i)("Dec")
            If Not val Is DBNull.Value Then
                ' Dec, Inc, alfa, Strike, Dip, R and k are narrowed to Single, while N becomes a
                ' Short.
                fDEC(i + 1) = CSng(val)
            Else
                fDEC(i + 1) = 0
            End If
            val = DV(i)("Inc")
            If Not val Is DBNull.Value Then
                fINC(i + 1) = CSng(val)
            Else
                fINC(i + 1) = 0
            End If
            val = DV(i)("alfa")
            If Not val Is DBNull.Value Then
                line_mad(i + 1) = CSng(val)
            Else
                line_mad(i + 1) = 0
            End If
            val = DV(i)("Strike")
            If Not val Is DBNull.Value Then
                line_strike(i + 1) = CSng(val)
            Else
                line_strike(i + 1) = 0
            End If
            val = DV(i)("Dip")
            If Not val Is DBNull.Value Then
                line_dip(i + 1) = CSng(val)
            Else
                line_dip(i + 1) = 0
            End If
            val = DV(i)("Comment")
            If Not val Is DBNull.Value Then
                line_comm(i + 1) = CStr(val)
            Else
                line_comm(i + 1) = "-"
            End If
            val = DV(i)("N")
            If Not val Is DBNull.Value Then
                stat_n(i + 1) = CShort(val)
            Else
                stat_n(i + 1) = 0
            End If
            val = DV(i)("R")
            If Not val Is DBNull.Value Then
                stat_r(i + 1) = CSng(val)
            Else
                stat_r(i + 1) = 0
            End If
            val = DV(i)("k")
            If Not val Is DBNull.Value Then
                stat_k(i + 1) = CSng(val)
            Else
                stat_k(i + 1) = 0
            End If
        Next
        ' The arrays are not cleared past the new count, so after rows are removed, stale entries
        ' above flen stay in memory but fall outside every 1..flen loop.
        flen = DV.Count
    End Sub
    Private Sub save_grid()
        Exit Sub
    End Sub
    Private Sub shell_sort(ByRef scode As Short)
        Dim t, left, right As Short
        Dim temp As Single
        Dim tempstr As String

        ' This is a Shell sort keyed on samp. The gap starts at flen and is halved each round, and
        ' the result is rounded back into a Short. For flen = 10 the gaps are 5, 2 and 1, because
        ' 2.5 rounds to even (2). For flen = 7 they are 4, 2 and 1, because 3.5 rounds to 4.
        t = flen
        Do While t > 1
            t = t / 2
            ' A sweep is repeated at the same gap until one full pass makes no swap, which leaves
            ' left at 1.
            Do
                left = 1
                For right = 1 To (flen - t)
                    ' The comparison is a string comparison, so the sample name "10" sorts before
                    ' "9".
                    If samp(right) > samp(right + t) Then
                        ' All fourteen arrays are swapped together so that each index keeps
                        ' describing one row. A new per-row array must also be swapped here, or
                        ' its values will drift onto other samples.
                        temp = fDEC(right + t)
                        fDEC(right + t) = fDEC(right)
                        fDEC(right) = temp
                        temp = fINC(right + t)
                        fINC(right + t) = fINC(right)
                        fINC(right) = temp
                        temp = line_from(right + t)
                        line_from(right + t) = line_from(right)
                        line_from(right) = temp
                        temp = line_to(right + t)
                        line_to(right + t) = line_to(right)
                        line_to(right) = temp
                        temp = line_mad(right + t)
                        line_mad(right + t) = line_mad(right)
                        line_mad(right) = temp
                        temp = line_strike(right + t)
                        line_strike(right + t) = line_strike(right)
                        line_strike(right) = temp
                        temp = line_dip(right + t)
                        line_dip(right + t) = line_dip(right)
                        line_dip(right) = temp
                        temp = stat_r(right + t)
                        stat_r(right + t) = stat_r(right)
                        stat_r(right) = temp
                        temp = stat_k(right + t)
                        stat_k(right + t) = stat_k(right)
                        stat_k(right) = temp
                        temp = stat_n(right + t)
                        stat_n(right + t) = stat_n(right)
                        stat_n(right) = temp
                        tempstr = line_loc(right + t)
                        line_loc(right + t) = line_loc(right)
                        line_loc(right) = tempstr
                        tempstr = line_comp(right + t)
                        line_comp(right + t) = line_comp(right)
                        line_comp(right) = tempstr
                        tempstr = line_comm(right + t)
                        line_comm(right + t) = line_comm(right)
                        line_comm(right) = tempstr
                        tempstr = samp(right + t)
                        samp(right + t) = samp(right)
                        samp(right) = tempstr
                        left = 0
                    End If
                Next right
            Loop Until left = 1
        Loop
    End Sub

    Private Sub mnusave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusave.Click
        Dim i As Integer
        Dim saveDia As New SaveFileDialog
        saveDia.Title = "Save Fisher Table to Datafile"
        saveDia.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
        saveDia.CheckFileExists = False
        saveDia.FileName = "*.gsl"
        ' If the dialog is cancelled, filename_iap is set to an empty string and the save stops.
        ' The shared field is overwritten either way.
        If saveDia.ShowDialog(Me) = DialogResult.OK Then 'a file is selected
            filename_iap = saveDia.FileName
        Else
            filename_iap = ""
        End If
        saveDia.Dispose()
        If filename_iap = "" Then
            Exit Sub
        End If

        ' Each row is written as fourteen separate lines in a fixed order, from Sample through k,
        ' with no header or row count. Any reader must consume exactly this order, and the file's
        ' length is 14 × flen lines.
        FileOpen(1, filename_iap, OpenMode.Output) 'true save
        For i = 1 To flen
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
        Next i
        FileClose(1)

    End Sub

    Private Sub Text14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.TextChanged
        ' The filter is stored before reload_grid runs, so the reload sees the new text. calc_draw
        ' then redraws from the reloaded data.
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

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Only a redraw happens here; the grid and the arrays are not reloaded.
        calc_draw()
    End Sub

    Private Sub grid1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellContentClick

    End Sub

    Private Sub grid1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid1.CellValueChanged
        ' The arrays must be refreshed from the grid before calc_draw, or the plot would use
        ' values from before the edit.
        UpdateArray(DV)
        calc_draw()
    End Sub

    Private Sub grid1_RowHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid1.RowHeaderMouseClick

        ' The index becomes 1-based. With N rows selected, gridx is the lowest of them and erow the
        ' highest, as SelectedRows holds them newest first, not by row.
        RowSelected = Me.grid1.SelectedRows.Item(0).Index
        RowSelected = RowSelected + 1
        RowNumbers = Me.grid1.SelectedRows.Count
        ' erow and the single-row gridx are taken from SelectedRows(0), which is then already
        ' 1-based.
        erow = RowSelected
        If RowNumbers = 1 Then
            gridx = RowSelected
        Else
            ' With several rows selected, the row range is worked out by selected_block from the
            ' grid instead of from the clicked row.
            selected_block(Me.grid1)
        End If
        gridy = 1

    End Sub

    Private Sub mnuadd_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub grid1_RowsDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid1.RowsDefaultCellStyleChanged

    End Sub

    Private Sub grid1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grid1.RowsRemoved
        ' Removing rows changes the row count, and UpdateArray resets flen to match it.
        UpdateArray(DV) 'mem is empty
        calc_draw()
    End Sub

    Private Sub grid1_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid1.Sorted
        ' After a column sort, the arrays are re-read so that index i + 1 again matches displayed
        ' row i.
        UpdateArray(DV) 'mem is empty
        calc_draw()
    End Sub

    Private Sub mnukey_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnukey.Click
        ' A nonzero flen matters because UpdateArray returns at once while flen is zero. Once a
        ' grid event runs UpdateArray, flen is replaced by the real row count.
        flen = 10
        reload_grid()
    End Sub

    Private Sub DistributionTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' With no rows loaded, the checkbox changes state but the charts and F_Test are left as
        ' they were.
        If flen = 0 Then Exit Sub
        If CheckBox1.Checked Then 'distribution test on
            Chart1.Visible = True
            Chart2.Visible = True
            Chart3.Visible = True
            FisherResult.Visible = True
            ' F_Test is set before calc_draw, so the redraw runs with the test on. Fisher_QQ_Plots
            ' is then called with mdec and minc.
            F_Test = True
            calc_draw()
            Fisher_QQ_Plots(mdec, minc)
        Else
            ' When switching off, the redraw happens before the charts are hidden.
            F_Test = False
            calc_draw()
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = False
            FisherResult.Visible = False
        End If
    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged

    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        calc_draw()
    End Sub

    Private Sub WriteLongitudePlotToPDFvectorFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteLongitudePlotToPDFvectorFileToolStripMenuItem.Click
        ' Each export item passes one of the three distribution charts with its own name tag:
        ' LPlot, CPlot or CoVPlot.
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
            For i = 1 To flen
                ' Only negative inclinations change, by mapping -x to -(90 - x). For example, -30
                ' becomes -60, and applying the item again turns -60 back into -30. Zero and
                ' positive values are left alone.
                If fINC(i) < 0 Then
                    fINC(i) = -90 + Math.Abs(fINC(i))
                End If
            Next i
            reload_grid()
            calc_draw()
        Catch
        End Try
    End Sub


End Class
