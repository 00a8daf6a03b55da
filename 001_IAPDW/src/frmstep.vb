' Holds a table of site directions with their bedding strike and dip, lets the user edit, load,
' merge and save it, and runs unfolding and fold-test calculations on it. The site data lives in
' shared 1-based arrays (tcdec, tcinc, tcalfa, tcstrike, tcdip, tcsamp), with tlen as the count.
' grid rebuilds Grid1 from those arrays, and UpdateArray copies Grid1 back, so grid edits reach
' the arrays before any calculation. unfold tilts each site back in 10% steps from 0% to 100%,
' stores every step in XDEC and YDEC, fills DataGridView1 with per-site and Fisher mean, alpha95,
' k and R rows, and sets result from a McElhinny ratio test. The chart commands and
' stereo_unfolding read those stored steps afterwards, so unfold must run first on current data.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class FrmStep
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Form-level view handed to UpdateArray, which replaces its own copy of the argument with
    ''' Grid1.DataSource, so the view actually read is the one grid last bound.
    ''' </summary>
    Dim DV As DataView

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        'Unfold Plot (Classical McElhinny)

        If tlen > 1 Then
            ' Grid edits are pulled into the arrays first, since unfold reads only the arrays.
            UpdateArray(DV)
            ' 0, 100 and 10 are percentages; unfold divides them by 100, giving eleven steps 0%,
            ' 10% … 100% that fill columns 1 to 11 of XDEC and YDEC.
            unfold(0, 100, 10)

            Call Draw_Unfold(Chart1, "Classic McElhinny Foldtest", 1)
            ' fold_test ends false after this plot and true after the McFadden plot.
            fold_test = False

        Else
            Exit Sub
        End If

    End Sub
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        'McFadden Fold Test (McFadden and Jones, 1981).'

        UpdateArray(DV)
        ' unfold runs even with fewer than two sites; it then returns at once, leaving XDEC and
        ' YDEC as they were.
        unfold(0, 100, 10)
        Call initial_stat()
        ' limb is read right after initial_stat, so its value there decides whether anything is
        ' drawn; below 2 the chart is left as it was.
        If limb < 2 Then
            Exit Sub
        End If
        Call Draw_McFadden(Chart1, "McFadden Fold Test", 1)
        fold_test = True

    End Sub

    Private Sub FrmStep_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' These two lines show the stored plunge values, but the clearing just below overwrites
        ' them.
        Text1.Text = Trim(Str(plungestrike))
        Text2.Text = Trim(Str(plungefall))

        Chart1.Application = "YOUR-DOTNETCHARTING-LICENSE-KEY"
        ' The chart stretches from its left edge to the right edge of the primary screen; the
        ' unfolding grid takes 95% of the screen width.
        Chart1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Chart1.Left
        DataGridView1.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 0.95
        ' gridy 0 means no row has been chosen; delete, edit and invert refuse to act until a
        ' row-header click sets it to 1.
        gridy = 0

        ' Clearing the boxes fires Text1_TextChanged and Text2_TextChanged, and Val("") is 0, so
        ' the form opens with plungestrike and plungefall at 0 and unfold skips the plunge
        ' correction until the user types values.
        Text1.Text = ""
        Text2.Text = ""

        Frame31.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Grid1.Visible = False
        ' grid runs only when sites are already loaded, so an empty session opens with Grid1
        ' hidden.
        If tlen <> 0 Then
            Call grid()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Grid1 from scratch on each call: a new DataTable whose row i holds array slot i,
    ''' for i = 1 to tlen. The column names are the keys UpdateArray reads back, so both methods
    ''' must change together.
    ''' </summary>
    Private Sub grid()

        Dim table As New DataTable
        ' This local DV hides the form field; the new view is reachable afterwards only through
        ' Grid1.DataSource.
        Dim DV As DataView
        Dim drNewRow As DataRow
        ' Hidden while the rows are built, shown again once the new view is bound.
        Grid1.Visible = False

        table.Columns.Add("No", GetType(Integer))
        table.Columns.Add("Dec", GetType(Single))
        table.Columns.Add("Inc", GetType(Single))
        table.Columns.Add("a95", GetType(Single))
        table.Columns.Add("Strike", GetType(Single))
        table.Columns.Add("Dip", GetType(Single))
        table.Columns.Add("Site/Limb", GetType(String))

        With table
            For i As Integer = 1 To tlen
                'Input data for element(s) of "ROW".
                drNewRow = table.NewRow()
                drNewRow("No") = i
                drNewRow("Dec") = tcdec(i)
                drNewRow("Inc") = tcinc(i)
                drNewRow("a95") = tcalfa(i)
                drNewRow("Strike") = tcstrike(i)
                drNewRow("Dip") = tcdip(i)
                drNewRow("Site/Limb") = tcsamp(i)
                .Rows.Add(drNewRow)
            Next
        End With

        DV = New DataView(table)

        Grid1.DataSource = DV
        Grid1.Visible = True

    End Sub

    ''' <summary>
    ''' Copies every row of Grid1's current view back into the arrays, row index a going to slot a +
    ''' 1, then sets tlen to the row count, so rows removed in the grid shorten the site list. An
    ''' empty numeric cell becomes 0 and an empty Site/Limb becomes "0".
    ''' </summary>
    Public Sub UpdateArray(ByVal DV As Object)
        Dim ch As Object
        If tlen = 0 Then Exit Sub
        Dim a As Integer

        ' The parameter is typed Object, so Count and Item are resolved at run time under Option
        ' Strict Off.
        DV = Grid1.DataSource
        For a = 0 To DV.Count - 1

            ch = DV.Item(a).Item("Dec")
            If Not DBNull.Value.Equals(ch) Then
                tcdec(a + 1) = CSng(ch)
            Else
                tcdec(a + 1) = 0
            End If
            
            ch = DV.Item(a).Item("Inc")
            If Not DBNull.Value.Equals(ch) Then
                tcinc(a + 1) = CSng(ch)
            Else
                tcinc(a + 1) = 0
            End If
            
            ch = DV.Item(a).Item("a95")
            If Not DBNull.Value.Equals(ch) Then
                ' Assigned without CSng; the column is typed Single, and the boxed value converts
                ' on assignment under Option Strict Off.
                tcalfa(a + 1) = ch
            Else
                tcalfa(a + 1) = 0
            End If
            
            ch = DV.Item(a).Item("Strike")
            If Not DBNull.Value.Equals(ch) Then
                tcstrike(a + 1) = CSng(ch)
            Else
                tcstrike(a + 1) = 0
            End If

            ch = DV.Item(a).Item("Dip")
            If Not DBNull.Value.Equals(ch) Then
                tcdip(a + 1) = CSng(ch)
            Else
                tcdip(a + 1) = 0
            End If
            
            ch = DV.Item(a).Item("Site/Limb")
            If Not DBNull.Value.Equals(ch) Then
                tcsamp(a + 1) = CStr(ch)
            Else
                ' A blank name is stored as the text "0", while mnuSave writes "***" for an empty
                ' name.
                tcsamp(a + 1) = "0"
            End If
            
        Next
        ' tlen follows the grid's row count, so the arrays and the grid agree after every call.
        tlen = DV.Count
    End Sub

    Public Sub mnuAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdd.Click
        ' gridx is pointed one past the last site before the dialog opens; tlen grows only if the
        ' dialog closes with tcancel at 0, and the grid is then rebuilt to show the new row.
        gridx = tlen + 1

        ' Boxes are cleared so the dialog starts blank; Text1 to Text6 are the same boxes mnuEdit
        ' fills with dec, inc, strike, dip, a95 and name.
        frmEDS.Text1.Text = ""
        frmEDS.Text2.Text = ""
        frmEDS.Text3.Text = ""
        frmEDS.Text4.Text = ""
        frmEDS.Text5.Text = ""
        frmEDS.Text6.Text = ""

        frmEDS.ShowDialog()

        If tcancel = 0 Then
            tlen = tlen + 1
            Call grid()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected block of sites from the arrays and rebuilds the grid; it needs a
    ''' row-header selection, marked by gridy = 1.
    ''' </summary>
    Public Sub mnuDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim i, ii, k, l, j As Integer

        If gridx > 0 And gridy = 1 Then
            k = gridx
            l = erow
            ' Ordering the pair lets the block come either way round: k becomes the first row and
            ' l the last.
            If l < k Then
                ii = l
                l = k
                k = ii
            End If

            ' Each pass removes the row now at k by shifting every later slot down one and
            ' shortening tlen, so l − k + 1 passes remove the whole block. Example: tlen 5, block
            ' 2 to 3; pass one leaves old rows 1,3,4,5, pass two removes old row 3, leaving 1,4,5
            ' with tlen 3.
            For j = k To l
                For i = 1 To tlen
                    ' When k is the last row there is nothing after it to move, so only tlen
                    ' drops.
                    If i = k And i = tlen Then
                        'DO NOTHING
                    Else
                        If i >= k Then
                            ' For i = tlen this reads slot tlen + 1, so the arrays need room past
                            ' the last site.
                            tcdec(i) = tcdec(i + 1)
                            tcinc(i) = tcinc(i + 1)
                            tcstrike(i) = tcstrike(i + 1)
                            tcdip(i) = tcdip(i + 1)
                            tcalfa(i) = tcalfa(i + 1)
                            tcsamp(i) = tcsamp(i + 1)
                        End If
                    End If
                Next
                tlen = tlen - 1
            Next
            Call grid()
        Else
            VB.MsgBox("Select a line first", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If
    End Sub

    Public Sub mnuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' Edits one site, the one at gridx; with a block selected that is its first row.
        If gridx > 0 And gridy = 1 Then
            ' Str puts a leading space before positive numbers, which Trim removes before the
            ' dialog shows the value.
            frmEDS.Text1.Text = Trim(Str(tcdec(gridx)))
            frmEDS.Text2.Text = Trim(Str(tcinc(gridx)))
            frmEDS.Text3.Text = Trim(Str(tcstrike(gridx)))
            frmEDS.Text4.Text = Trim(Str(tcdip(gridx)))
            frmEDS.Text5.Text = Trim(Str(tcalfa(gridx)))
            frmEDS.Text6.Text = tcsamp(gridx)

            frmEDS.ShowDialog()
            ' The grid is rebuilt only when the dialog closes with tcancel at 0, so a cancelled
            ' edit leaves the grid as it was.
            If tcancel = 0 Then
                Call grid()
            End If
        Else
            VB.MsgBox("Select a line first", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If
    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Public Sub mnuInv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInv.Click
        Dim i, ii, k, l As Integer

        If gridx > 0 And gridy = 1 Then
            k = gridx
            l = erow
            If l < k Then
                ii = l
                l = k
                k = ii
            End If
            ' Reverses each selected direction: declination turned by 180 degrees, inclination
            ' sign flipped. Example: 200/30 becomes 380, wrapped to 20, and −30. Because the test
            ' is > 360, a declination of 180 becomes 360, not 0.
            For i = k To l
                tcdec(i) = tcdec(i) + 180
                If tcdec(i) > 360 Then tcdec(i) = tcdec(i) - 360
                tcinc(i) = tcinc(i) * -1
            Next
            Call grid()
        Else
            VB.MsgBox("Select a line first", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If


    End Sub

    Public Sub mnuKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKey.Click
        Dim i As Integer

        ' Clears the first 20 slots and then shows 10 empty rows for typing in new data.
        For i = 1 To 20
            tcdec(i) = 0
            tcinc(i) = 0
            tcalfa(i) = 0
            tcstrike(i) = 0
            tcdip(i) = 0
            tcsamp(i) = ""
        Next i

        tlen = 10
        Call grid()
    End Sub

    Public Sub mnuMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMerge.Click

        Dim i As Integer

        Dim openDialog1 As New OpenFileDialog
        openDialog1.Title = "Open Demagnetization File"
        openDialog1.Filter = "Supported Formats|*.sbc|Tectonic Files (*.sbc)|*.sbc"
        openDialog1.FileName = "*.sbc"
        If openDialog1.ShowDialog = DialogResult.OK Then
            filename_sbc = openDialog1.FileName
        Else
            filename_sbc = ""
        End If
        openDialog1.Dispose()

        ' Cancel leaves filename_sbc empty, and the merge stops before any file is opened.
        If filename_sbc = "" Then Exit Sub

        ' Channel 1 is the one Input reads and FileClose(1) releases; opening it while it is
        ' already open raises an error.
        FileOpen(1, CStr(filename_sbc), OpenMode.Input)

        ' New records go after the last existing site, so a merge appends rather than replaces.
        i = tlen + 1
        Try
            Do While Not EOF(1)
                ' Each record is six fields in the order strike, dip, dec, inc, a95, name, the
                ' same order mnuSave writes them.
                Input(1, tcstrike(i))
                Input(1, tcdip(i))
                Input(1, tcdec(i))
                Input(1, tcinc(i))
                Input(1, tcalfa(i))
                Input(1, tcsamp(i))
                i = i + 1
            Loop
        Catch ex As Exception
            ' A record that cannot be read ends the merge; the records read whole are kept.
            VB.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        ' i points one past the last full record, so i − 1 is the new count.
        tlen = i - 1

        FileClose(1)
        Grid1.Visible = True
        Call grid()
    End Sub
    Public Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
        Dim i As Integer
        Try

            Dim openDialog1 As New OpenFileDialog
            openDialog1.Title = "Open Demagnetization File"
            openDialog1.Filter = "Supported Formats|*.sbc|Tectonic Files (*.sbc)|*.sbc"
            openDialog1.FileName = "*.sbc"
            If openDialog1.ShowDialog = DialogResult.OK Then
                filename_sbc = openDialog1.FileName
            Else
                filename_sbc = ""
            End If
            openDialog1.Dispose()

            ' On Cancel filename_sbc is empty here and FileOpen raises, which sends control to the
            ' Catch below.
            FileOpen(1, CStr(filename_sbc), OpenMode.Input)

            ' Reading starts at slot 1, so the loaded file replaces the current sites; slots past
            ' the new tlen keep old values but are not shown.
            i = 1
            Do While Not EOF(1)
                Input(1, tcstrike(i))
                Input(1, tcdip(i))
                Input(1, tcdec(i))
                Input(1, tcinc(i))
                Input(1, tcalfa(i))
                Input(1, tcsamp(i))
                i = i + 1
            Loop
            tlen = i - 1

            FileClose(1)
            Grid1.Visible = True
            Call grid()
        Catch ex As Exception
            ' Cancel leaves filename_sbc empty and ends here quietly. A file that fails part-way
            ' keeps the records read whole.
            If filename_sbc <> "" Then
                ' i is still 0 if the failure came before the loop, and then tlen is left alone.
                If i > 0 Then tlen = i - 1
                Call grid()
                VB.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error TRAP")
            End If
        End Try
        ' FileClose with no argument closes every open file, so channel 1 is released even when an
        ' exception skipped FileClose(1).
        FileClose()
        
    End Sub
    Public Sub mnuPole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPole.Click
        Dim i As Integer
        Dim poledec, poleinc As Object
        Dim dt, it As Double

        If tlen = 0 Then
            Exit Sub
        End If

        For i = 1 To tlen
            ' Bedding pole: declination = strike − 90, wrapped into 0–360, and inclination = 90 −
            ' dip. Example: strike 45, dip 30 gives pole 315/60.
            poledec = tcstrike(i) - 90
            If poledec < 0 Then
                poledec = poledec + 360
            End If
            poleinc = 90 - tcdip(i)


            ' The poles are copied into the shared direction arrays, each with itt 1 and a95 1,
            ' before frmGreat opens.
            geodec(i) = poledec
            geoinc(i) = poleinc

            DEC(i) = geodec(i)
            INC(i) = geoinc(i)
            felt(i) = i
            itt(i) = 1
            a95(i) = 1

            ' Multiplying by PIE turns degrees into the radians Math.Cos and Math.Sin expect; X5,
            ' Y5 and Z5 are the pole's unit vector scaled by itt.
            dt = DEC(i) * PIE
            it = INC(i) * PIE
            X5(i) = System.Math.Cos(dt) * System.Math.Cos(it) * itt(i)
            Y5(i) = System.Math.Sin(dt) * System.Math.Cos(it) * itt(i)
            Z5(i) = System.Math.Sin(it) * itt(i)
        Next i

        ' datlen carries the same count as tlen; CShort raises for more than 32767 sites.
        datlen = CShort(tlen)

        'MEAN
        dismode = -1
        dislogic = -1

        ' Rotation Module
        frmGreat.ShowDialog()

    End Sub


    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        Dim i As Integer
        Try
            Dim saveDialog1 As New SaveFileDialog
            saveDialog1.Title = "Save Tectonic File"
            saveDialog1.Filter = "Supported Formats|*.sbc|Datafile (*.sbc)|*.sbc"
            saveDialog1.CheckFileExists = False
            saveDialog1.FileName = "*.sbc"
            If saveDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                filename_sbc = saveDialog1.FileName
            Else
                filename_sbc = ""
            End If
            saveDialog1.Dispose()

            ' Exit Try skips the write on cancel; the FileClose after the Try still runs.
            If filename_sbc = "" Then Exit Try

            FileOpen(1, CStr(filename_sbc), OpenMode.Output)


            For i = 1 To tlen
                ' A zero a95 is written as 999 and an empty name as "***"; the arrays are changed
                ' too, so the grid shows these values after its next rebuild.
                If tcalfa(i) = 0 Then tcalfa(i) = 999
                If tcsamp(i) = "" Then tcsamp(i) = "***"
                ' One line per site, in the field order the readers in mnuOpen and mnuMerge
                ' expect.
                PrintLine(1, tcstrike(i), tcdip(i), tcdec(i), tcinc(i), tcalfa(i), tcsamp(i))

            Next
            FileClose(1)

        Catch ex As Exception
            VB.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        FileClose()

    End Sub

    Public Sub mnuStrike_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuStrike.Click
        If tlen = 0 Then
            Exit Sub
        Else
            Call strike_dec()
        End If
    End Sub

    Private Sub mnuTec_Click()

    End Sub

    ''' <summary>
    ''' Plunge correction for site u: returns in dc and ic the site direction after the plunge
    ''' rotation, and in poledec and poleinc the bedding strike and dip after the same rotation.
    ''' </summary>
    Private Sub plunge_corr(ByRef dc As Object, ByRef ic As Object, ByRef poledec As Object, ByRef poleinc As Object, ByRef u As Object)
        'plunge correction
        Dim dtec, itec As Object

        ' Bedding pole from the site's strike and dip, as in mnuPole.
        poledec = tcstrike(u) - 90
        If poledec < 0 Then
            poledec = poledec + 360
        End If
        poleinc = 90 - tcdip(u)

        ' The pole goes through TECTONIC with plungestrike and plungefall and is turned back into
        ' bedding: strike = rotated declination + 90, wrapped above 360, and dip = 90 − rotated
        ' inclination. unfold uses these as the strike and dip to unfold about.
        TECTONIC(poledec, poleinc, plungestrike, plungefall, dtec, itec)
        poledec = dtec + 90
        If poledec > 360 Then poledec = poledec - 360
        poleinc = 90 - itec
        ' Debug output only; it has no effect on the results.
        Debug.Print(VB6.TabLayout(poledec, poleinc))

        ' The site direction gets the same TECTONIC call, so direction and bedding are corrected
        ' together.
        TECTONIC(tcdec(u), tcinc(u), plungestrike, plungefall, dtec, itec)
        dc = dtec
        ic = itec

        Debug.Print(VB6.TabLayout(dtec, itec))

    End Sub

    ''' <summary>
    ''' Strike test: fits the sites' declinations against their bedding strikes with
    ''' linear_Regression and shows the slope, intercept and correlation in result.
    ''' </summary>
    Private Sub strike_dec()
        Dim xs(tlen), ys(tlen), R, B, A As Double
        For i As Integer = 1 To tlen
            xs(i) = tcstrike(i)
            ys(i) = tcdec(i)
        Next
        linear_Regression(tlen, xs, ys, R, B, A)
        result = "Strike Test: declination = " & VB6.Format(B, "0.000") & " x strike + " & VB6.Format(A, "0.0") & ", r = " & VB6.Format(R, "0.000") & " (N = " & tlen & ")"
        VB.MsgBox(result, MsgBoxStyle.Information, "Strike Test")
    End Sub

    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        plungestrike = Val(Text1.Text)
    End Sub


    Private Sub Text2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text2.TextChanged
        plungefall = Val(Text2.Text)
    End Sub

    Private Sub unf_inc(ByRef start As Object, ByRef SLUTT As Object, ByRef spet As Object)


    End Sub

    ''' <summary>
    ''' Builds the unfolding table: each site is tilted back by 0% to 100% of its bedding dip, the
    ''' results go to XDEC, YDEC and DataGridView1, and then Fisher statistics per step and a ratio
    ''' test of k set result and CriticalValue.
    ''' </summary>
    Private Sub unfold(ByRef start As Object, ByRef SLUTT As Object, ByRef spet As Object)

        ' STRUCTURAL MODULE - STRUKTUR MODULEN - Unfolding /UNFOLDING/

        ' THE UNFOLDING PROGRAM PERFORMS A ROTATION FROM BEFORE FOLDING TO AFTER
        ' FOLDING WHICH WITH GEOMAG WOULD BE DONE AS TECTONIC CORRECTION AND THEN
        ' TILTING ABOUT THE ROTATION AXIS AS IN THE FOLD SEQUENCE TILTING PROGRAM.
        ' THE BEDDING IS TREATED AS A SERIES OP PLANES WITH THEIR POLES EQUAL TO
        ' THE STRIKE AND DIP, THE BEFORE-AFTER STATE IS TREATED AS THE POLE TO ONE
        ' PLANE. THE ROTATION AXIS IS THE POLE TO THE PLANE PASSING THROUGH ALL
        ' HORIZONTAL AXES AT ZERO FOLDING ( EITHER FOR THE BEDDING PLANE OR THE
        ' SERIES OF HORIZONTAL POLES. THE PROGRAM USES TECTONIC TO ROTATE ALL THE
        ' POLES BY TRANSFERING THEM TO SPHERICAL CO-ORDINATES AT ZERO FOLDING, WITH
        ' INC = LATITUDE, DEC = LONGITUDE AND THEN ROTATING THE POLE AREA LATITUDES
        ' BY THE FOLDING FACTOR. THIS IS ONLY APPROXIMATLY CORRECT AS THE STEREOGRAPHIC
        ' PROJECTION HAS MARKED DISTORTION OF LONGITUDE. THIS IS BECAUSE AN EQUALLY
        ' SPACED SERIES OF POLES P1, P2, P3 SPACED 1000 APART BEFORE UNFOLDING
        ' ENDS UP AS P4, P5, P6 SPACED 100 AFTER MAXIMUM UNFOLDING. THE CONSTANT
        ' INTERVALS BETWEEN POLES IS MAINTING BUT NOT THE EQUAL SPACING AND THIS
        ' DISTORTION MAKES THE PROGRAM SEE THE FISHITE 2-D STRAIN ELLIPSE AS LARGER
        ' TAHNA IS IN REALITY.
        ' FOLD TEST

        Dim dof As Integer
        Dim DV As DataView
        Dim drNewRow As DataRow
        Dim laag As Integer, Akk As Object
        Dim ant, val1 As Integer
        Dim fraction As Object
        Dim Dec(300), Inc(300) As Double
        Dim d, it, ak, fak, dipf As Object
        Dim dec1, inc1 As Single
        Dim i2, t As Integer
        Dim decRad, incRad, sumx, sumy, sumz, r, q, k, p, a, f As Object


        ' At least two sites are needed for a mean; fewer returns before the table or the shared
        ' step arrays are touched.
        If tlen < 2 Then Exit Sub
        DataGridView1.Visible = True

        Dim table As New DataTable

        table.Columns.Add("Site_Limb", GetType(String))
        table.Columns.Add("0%", GetType(String))
        table.Columns.Add("10%", GetType(String))
        table.Columns.Add("20%", GetType(String))
        table.Columns.Add("30%", GetType(String))
        table.Columns.Add("40%", GetType(String))
        table.Columns.Add("50%", GetType(String))
        table.Columns.Add("60%", GetType(String))
        table.Columns.Add("70%", GetType(String))
        table.Columns.Add("80%", GetType(String))
        table.Columns.Add("90%", GetType(String))
        table.Columns.Add("100%", GetType(String))


        DataGridView1.RowHeadersWidth = 15

        ' Bound before rows are added, so rows appear as the table fills; DV over the same table
        ' replaces the binding at the end.
        DataGridView1.DataSource = table
        DV = New DataView(table)

        ' These are ByRef, but the callers pass literals, so dividing here changes nothing
        ' outside. Example: 0, 100, 10 become 0, 1 and 0.1.
        start = start / 100
        SLUTT = SLUTT / 100
        spet = spet / 100

        With table
        ' One output row per site, holding its declination/inclination after each unfolding step.
        For laag = 1 To tlen
            drNewRow = table.NewRow()
            drNewRow("Site_Limb") = tcsamp(laag)
            val1 = 0

            ' The extra 0.05 keeps the last step, 1.0, inside the loop even if adding 0.1 ten
            ' times lands slightly above 1; eleven steps result, counted by val1 from 1 to 11.
            For fraction = start To (SLUTT + 0.05) Step spet
                ' With a plunge given, plunge_corr supplies the corrected direction and bedding on
                ' every step, and the corrected dip is then scaled by the step. Example: corrected
                ' dip 40 at step 0.5 gives 20.
                If plungefall <> 0 Then
                    plunge_corr(d, it, ak, fak, laag)
                    dipf = fak * fraction
                Else
                    ' Without a plunge the recorded strike and dip are used directly; step 0 tilts
                    ' by nothing and step 1 by the full dip.
                    ak = tcstrike(laag)
                    dipf = tcdip(laag) * fraction
                    d = tcdec(laag)
                    it = tcinc(laag)
                End If
                val1 = val1 + 1
                'Input data for element(s) of "ROW".

                TECTONIC(d, it, ak, dipf, dec1, inc1)

                ' XDEC and YDEC keep every site's result per step; the statistics below, the
                ' charts and stereo_unfolding read them.
                XDEC(laag, val1) = dec1
                YDEC(laag, val1) = inc1

                ' val1 picks the column: 1 is "0%", 2 is "10%", up to 11 for "100%". Format rounds
                ' to one decimal, and CDbl then Str drops a trailing zero, so 10.04 shows as "10"
                ' and 123.44 as "123.4".
                If val1 = 1 Then drNewRow("0%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 2 Then drNewRow("10%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 3 Then drNewRow("20%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 4 Then drNewRow("30%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 5 Then drNewRow("40%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 6 Then drNewRow("50%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 7 Then drNewRow("60%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 8 Then drNewRow("70%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 9 Then drNewRow("80%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 10 Then drNewRow("90%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
                If val1 = 11 Then drNewRow("100%") = Trim$(Str(CDbl(VB6.Format(dec1, "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(inc1, "0.0"))))
            Next fraction

            .Rows.Add(drNewRow)
        Next laag

        If tlen = 1 Then Exit Sub

        ' Akk, kmin and kmax track, over the steps, the widest alpha95 and the highest and lowest
        ' k; the starting values 0 and 10000 let ordinary k values replace them.
        Akk = 0
        kmin = 10000
        kmax = 0

        ' One Fisher mean per step across all sites, using the columns filled above.
        For i2 = 1 To val1
            sumx = 0
            sumy = 0
            sumz = 0
            ' Sums the unit vectors; r, their resultant length, lies between 0 and tlen and equals
            ' tlen only when all directions agree.
            For t = 1 To tlen ' loop to create and sum Cartesian vectors
                decRad = XDEC(t, i2) * PIE
                incRad = YDEC(t, i2) * PIE
                'Genererer cartesiske vektorer av verdier
                sumx = sumx + (Math.Cos(decRad) * Math.Cos(incRad))
                sumy = sumy + (Math.Sin(decRad) * Math.Cos(incRad))
                sumz = sumz + Math.Sin(incRad)
            Next t
            r = Math.Sqrt((sumx * sumx) + (sumy * sumy) + (sumz * sumz))


            q = Math.Sqrt((sumx * sumx) + (sumy * sumy))
            'kappa kritisk verdi
            If tlen - r = 0 Then
                k = 99999.0!
            Else
                k = (tlen - 1) / (tlen - r)
            End If
            p = 0.05
            'alfa 95
            If r = tlen Then
                a = 0
            Else
                f = 1 - (((tlen - r) / r) * (((1 / p) ^ (1 / (tlen - 1))) - 1))
                ' f outside −1..1 has no arccos, so the cone is set to 180 degrees.
                If Math.Abs(f) > 1 Then
                    a = 180
                Else
                    ' pi/2 − atan(f/√(1−f²)) is arccos f in radians; times 90/(pi/2) gives
                    ' degrees. Example: f 0 gives 90.
                    a = 1.570796 - System.Math.Atan(f / Math.Sqrt(1 - (f * f)))
                    a = (a * 90) / 1.570796
                End If
            End If
            ' Atan returns only −90..90, so the sign tests below move the result into the right
            ' quadrant. Example: sumx −1, sumy −1 gives 45 + 180 = 225; sumx 1, sumy −1 gives −45
            ' + 360 = 315.
            Dec(i2) = Math.Atan(sumy / sumx) / PIE

            If sumx < 0 And sumy < 0 Then
                Dec(i2) = Dec(i2) + 180
            End If
            If sumx < 0 And sumy > 0 Then
                Dec(i2) = Dec(i2) + 180
            End If
            If sumx > 0 And sumy < 0 Then
                Dec(i2) = Dec(i2) + 360
            End If
            ' Inclination from the vertical sum against the horizontal length q.
            Inc(i2) = Math.Atan(sumz / q) / PIE

            ' Per-step alpha95, k and R are kept for the summary rows below.
            tca(i2) = a
            tck(i2) = k
            tcr(i2) = r

            If a > Akk Then
                Akk = a 'max 5% cone of confidence
            End If
            If k > kmax Then
                kmax = k 'kritisk verdi synkende - minimum kritisk verdi
            End If
            If k < kmin Then
                kmin = k
            End If
        Next i2

        ' Each of these four loops runs once and adds one summary row (MEAN, alfa95, k, R) under
        ' the sites, with one value per step column.
        For ant = 1 To 1
            drNewRow = table.NewRow()
            drNewRow("Site_Limb") = "MEAN"
            For val1 = 1 To 11


                If val1 = 1 Then drNewRow("0%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 2 Then drNewRow("10%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 3 Then drNewRow("20%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 4 Then drNewRow("30%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 5 Then drNewRow("40%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 6 Then drNewRow("50%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 7 Then drNewRow("60%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 8 Then drNewRow("70%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 9 Then drNewRow("80%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 10 Then drNewRow("90%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
                If val1 = 11 Then drNewRow("100%") = Trim$(Str(CDbl(VB6.Format(Dec(val1), "0.0")))) + "/" + Trim$(Str(CDbl(VB6.Format(Inc(val1), "0.0"))))
            Next val1
            .Rows.Add(drNewRow)

        Next ant

        For ant = 1 To 1
            drNewRow = table.NewRow()
            drNewRow("Site_Limb") = "alfa95"

            For val1 = 1 To 11


                If val1 = 1 Then drNewRow("0%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 2 Then drNewRow("10%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 3 Then drNewRow("20%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 4 Then drNewRow("30%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 5 Then drNewRow("40%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 6 Then drNewRow("50%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 7 Then drNewRow("60%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 8 Then drNewRow("70%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 9 Then drNewRow("80%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 10 Then drNewRow("90%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
                If val1 = 11 Then drNewRow("100%") = Trim$(Str(CDbl(VB6.Format(tca(val1), "0.0"))))
            Next val1
            .Rows.Add(drNewRow)
        Next ant
        For ant = 1 To 1
            drNewRow = table.NewRow()
            drNewRow("Site_Limb") = "k"

            For val1 = 1 To 11


                If val1 = 1 Then drNewRow("0%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 2 Then drNewRow("10%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 3 Then drNewRow("20%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 4 Then drNewRow("30%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 5 Then drNewRow("40%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 6 Then drNewRow("50%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 7 Then drNewRow("60%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 8 Then drNewRow("70%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 9 Then drNewRow("80%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 10 Then drNewRow("90%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
                If val1 = 11 Then drNewRow("100%") = Trim$(Str(CDbl(VB6.Format(tck(val1), "0.0"))))
            Next val1
            .Rows.Add(drNewRow)
        Next ant

        For ant = 1 To 1
            drNewRow = table.NewRow()
            drNewRow("Site_Limb") = "R"

            For val1 = 1 To 11


                If val1 = 1 Then drNewRow("0%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 2 Then drNewRow("10%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 3 Then drNewRow("20%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 4 Then drNewRow("30%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 5 Then drNewRow("40%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 6 Then drNewRow("50%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 7 Then drNewRow("60%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 8 Then drNewRow("70%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 9 Then drNewRow("80%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 10 Then drNewRow("90%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
                If val1 = 11 Then drNewRow("100%") = Trim$(Str(CDbl(VB6.Format(tcr(val1), "0.0"))))
            Next val1
            .Rows.Add(drNewRow)
        Next ant
        End With
        DataGridView1.DataSource = DV
        ' Degrees of freedom are 2N − 2, capped at 100 before ftest is indexed. Example: 6 sites
        ' give 10.
        dof = tlen * 2 - 2
        If (dof > 100) Then dof = 100
        ' Significant when the largest k over the steps divided by the smallest exceeds
        ' ftest(dof).
        If kmax / kmin > ftest(dof) Then
            result = "McElhinny Test - SIGNIFICANT (p=0.05):CR=" & ftest(dof)
        Else
            result = "McElhinny Test - NOT SIGNIFICANT (p=0.05):CR=" & ftest(dof)
        End If
        ' CriticalValue is kmax divided by the same ftest value.
        CriticalValue = kmax / ftest(dof)
    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
     
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Menu items 2 to 12 pass columns 1 to 11, that is, 0% through 100% in 10% steps.
        Call stereo_unfolding(1)

    End Sub
    ''' <summary>
    ''' Sends one unfolding step to FrmFish: it clears the shared plot arrays, fills each site's
    ''' declination and inclination from the chosen column, and copies bedding, a95 and name
    ''' alongside.
    ''' </summary>
    Public Sub stereo_unfolding(ByVal ColSelected As Integer)

        Dim t As Integer

        'STEREOPLOT

        'Declination of samples
        Array.Clear(fDEC, 0, fDEC.Length)
        'Inclination of the samples
        Array.Clear(fINC, 0, fINC.Length)

        'Line-name of the sample "from - to"
        Array.Clear(line_from, 0, line_from.Length)
        Array.Clear(line_to, 0, line_to.Length)
        'Factor (MAD-vektor) difference between "from" and "to"
        Array.Clear(line_mad, 0, line_mad.Length)
        'Sample-number
        Array.Clear(samp, 0, samp.Length)

        'Locality-name
        Array.Clear(line_loc, 0, line_loc.Length)
        'Strike of the bedding-plane
        Array.Clear(line_strike, 0, line_strike.Length)
        'Dip of the bedding-plane
        Array.Clear(line_dip, 0, line_dip.Length)
        'Demag - component name.
        Array.Clear(line_comp, 0, line_comp.Length)

        Array.Clear(line_comm, 0, line_comm.Length)
        'Number of data in regression.
        Array.Clear(stat_n, 0, stat_n.Length)
        'Estimate of the precision parameter.
        Array.Clear(stat_r, 0, stat_r.Length)
        'Estimate of the precision parameter.
        Array.Clear(stat_k, 0, stat_k.Length)

        For t = 1 To tlen
            ' Column 1 uses the recorded directions; columns 2 to 11 take the 10% to 100% step
            ' from XDEC and YDEC, so unfold must have run on the current data for them to match.
            ' Example: column 6 is the 50% step.
            If ColSelected = 1 Then
                fDEC(t) = tcdec(t)
                fINC(t) = tcinc(t)
            Else
                fDEC(t) = XDEC(t, ColSelected)
                fINC(t) = YDEC(t, ColSelected)
            End If

            line_strike(t) = tcstrike(t)
            line_dip(t) = tcdip(t)
            line_mad(t) = tcalfa(t)
            line_loc(t) = tcsamp(t)
        Next t
          

        filename_iap = filename_sbc ' otherwise FISH program can not use Sbc file extension
        ' folding is true only while FrmFish is open from here.
        folding = True
        ' Initial calculations - Beregninger
        FrmFish.ShowDialog()
        folding = False


    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call stereo_unfolding(2)
    End Sub

 
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call stereo_unfolding(3)
    End Sub

   
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Call stereo_unfolding(4)
    End Sub

    
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Call stereo_unfolding(5)
    End Sub

 
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Call stereo_unfolding(6)
    End Sub

 
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Call stereo_unfolding(7)
    End Sub

   
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Call stereo_unfolding(8)
    End Sub

   
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Call stereo_unfolding(9)
    End Sub

  
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Call stereo_unfolding(10)
    End Sub

   
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Call stereo_unfolding(11)
    End Sub

    Private Sub mnuHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHP.Click
        ' Saves the chart under the name UnfoldingPlot.
        Call SaveDotNetcharting(Chart1, "UnfoldingPlot")
    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub Grid1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValueChanged
        ' Keeps the arrays in step with every cell edit.
        UpdateArray(DV)
    End Sub
    ''' <summary>
    ''' Stores the selection as 1-based rows: gridx is the lowest selected row and erow the highest.
    ''' SelectedRows holds the rows newest first, not by row, so after a shift-click the first of
    ''' them need not be an end of the block.
    ''' </summary>
    Private Sub Grid1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid1.RowHeaderMouseClick

        ' SelectedRows indices are zero-based; adding 1 matches the 1-based arrays.
        RowSelected = Grid1.SelectedRows(0).Index
        RowSelected = RowSelected + 1
        RowNumbers = Grid1.SelectedRows.Count
        erow = RowSelected
        ' A single row sets gridx directly; a block is handed to selected_block.
        If RowNumbers = 1 Then
            gridx = RowSelected
        Else
            selected_block(Grid1)
        End If

      
        ' gridy 1 unlocks delete, edit and invert.
        gridy = 1
    End Sub

    ' Mono raises no RowHeaderMouseClick, so a click that lands on a row header is passed on here.
    Private Sub Grid1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick
        If Grid1.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.RowHeader Then Grid1_RowHeaderMouseClick(sender, Nothing)
    End Sub

    Private Sub Frame31_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame31.Enter

    End Sub
    Private Sub Grid1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles Grid1.RowsRemoved
        ' Removing a row in the grid reloads the arrays, which also shortens tlen.
        UpdateArray(DV)
    End Sub
    
End Class
