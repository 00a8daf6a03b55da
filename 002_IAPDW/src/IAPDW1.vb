Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module IAPDW1
    ''' <summary>
    ''' Holds one character per record, so read2g can read a file one byte at a time through it.
    ''' </summary>
    Structure CONNEW
        <Microsoft.VisualBasic.VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1)> Public g2() As Char
    End Structure

    Public SAMPLE As String
    Public Form As String ' indicates type off file to read or write FORM is selected from the frmset form
    Public co_system As Integer ' 1=geographic, 0=core, 2=geographic (tectonic ) coordinates
    Public site As Object ' sample number
    Public brike As Single ' bedding strike
    Public rike As Single ' sample (core) strike
    Public dip As Single
    Public bdip As Single ' bedding dip
    Public TITLE As String ' sample title after the _ in the title
    Public signal As Single ' magnetic field
    Public volume As Single ' volume of sample
    Public range As Single ' maaling axis length of sample
    Public pi As Single
    Public PIE As Single
    Public NUMBER As Integer
    Public datlen As Integer
    Public nf As String ' holds the name of the opened file
    Public deg As Object

    Public tcancel As Short ' Control Variable
    Public filename_iap As Object ' Path to find a paleomagnetic data file .DAT format
    Public filename_sbc As Object ' Path to find a paleomagnetic data file .SBC format
    Public dismode As Short ' Controls what form the stuff is NOT displayed
    Public dislogic As Short ' Controls what form the stuff is NOT displayed
    Public comm As String ' holds the comment word from older data files.

    Public location As String ' holds location
    Public comp As String ' holds component
    Public bed_strike As Single ' undoes tilt correction for vgp;s
    Public bed_dip As Single ' undoes tilt corrction for VGPS
    Public key_edit As Short ' idicates form c0ontrole that doe not want to use edit vgp form
    Public sitefilter As String
    Public compfilter As String

    Public temp As Object
    Public Iapd_Start_Path As String ' drive and subdirect where the program was started
    Public madset As Single ' cutoff value for data open and editing
    Public auto_fit As Boolean ' True: PCA finds the lines itself; False: it fits the steps sa to sb chosen in frmMan
    Public origo As Boolean

    Public vect As Short ' 1=line 2=arrows oon lotus programs
    Public sb As Object ' backext in plane fit
    Public anch As Object ' anchor pPoint 0=fit free 1=x 2=y 3=z on plane fit subroutine
    Public sa As Object ' = Counter
    Public TELL As Object ' number started with 1 in zijderveld main program
    Public savelines As String ' put sample title, direcrror decl and inc comp on the lines drawn if savelines = "Y"
    Public xcenter As Object ' used to draw zijderveld diagram on form zij
    Public proj As Object ' controls projection of data 001 is xy view other projection is xz or yz view
    Public fac As Object ' indicates how big the z plane will be
    Public ycenter As Object ' used to draw zijderveld diagram on form zij
    Public normal As Short
    Public showtext As Short
    Public hpon As Short
    Public MX As Object ' used to draw text on zijderveld diagram
    Public my_Renamed As Object ' used to draw text on zijderveld diagram
    Public zmode As Object ' set to one when data represents one overlapping line for display on zijderveld
    Public line_printer As Short ' 1=plot to printer 0 normal for zijderveld diagram control for print tables
    Public tcdec(300) As Single ' tilt corrected dec used in mcfad McEllhini 1990 test
    Public tcinc(300) As Single ' tilt corrected inc used in mcfad McEllhini
    Public tcstrike(300) As Single ' tilt corrected bedding strike
    Public tcdip(300) As Single ' tilt cprrected dip
    Public tcsamp(300) As String ' sample name
    Public tca(300) As Object ' a eigen direction from VGP mcfad program
    Public tck(300) As Object ' kapa
    Public tcr(300) As Object ' r length
    Public tcalfa(300) As Object
    Public gridy As Integer
    Public gridx As Integer
    Public frow As Integer
    Public erow As Integer
    Public RowNumbers As Integer
    'HPGL PLOTTER VARIABLES

    Public hstop As String ' stop bits for hp plotter
    Public hpar As String ' parity hp plotter

    Public hsize As String ' hpgl program
    Public hdat As String ' data bits for hp plotter
    Public hfile As String ' file name for plot file like test.plt
    Public hpen As Object ' coloeur for plot file
    Public hSPEED As Object ' varible for plot file speed
    Public hpycenter As Short ' used in hpgl plotting program
    Public hpxcenter As Short ' used in hpgl plotting program
    Public hpradius As Short ' used in hpgl plotting program
    Public hbaud As String ' buad rate for plotter
    Public hport As String ' comm 1 or 2

    Public HPGL_Renamed As String

    Public display_error As Short ' for matrix calcuation
    Public spool_printer As Short ' output to printer only not plotter
    Public flen As Integer
    Public alfa_show As Short ' determines whether 95 percent error ellipse is printec on tables
    Public comment(250) As String
    Public fishname As Object
    Public AlfaFilter As String
    Public yscenter As Object
    Public xscenter As Object
    Public radius As Object ' used in stephanopulus diagram
    Public greatdec As Single ' verrius greatcircle paramerters
    Public greatinc As Single
    Public hoffman As Short
    Public folding As Boolean
    Public tlen As Integer
    Public kmax As Object ' upper value for kapa
    Public kmin As Object ' lower value for kapa
    Public fold_test As Boolean ' for runing the fold test  rs3 files
    Public limb As Short ' holds the 1 or 0 for forward or reversed VGP
    Public plungestrike As Single
    Public plungefall As Single

    Public result As String

    Public CriticalValue As Double
    Public RowSelected As Integer
    Public ColSelected As Integer

    Public dec_col As Object ' declination collumn
    Public data_lines As Object ' number of values in each data step
    Public header_lines As Object ' number of lines prior to the data liness
    Public felt_col As Object ' field from data file
    Public inc_col As Object ' inclination column
    Public coreinc_col As Object ' core inclination column
    Public coredec_col As Object ' core declination column
    Public alfa_col As Object ' error in ASD_2G computed summspheor file
    Public int_col As Object ' intensity of magnetization
    Public bottom_lines As Object ' number of lines after the data lines
    Public IP1 As Short
    Public IP2 As Short
    Public IP3 As Short
    Public IP4 As Short
    Public coreToGeo As String
    Public Ceed_Header1 As String
    Public Ceed_Header2 As String
    Public Ceed_Header3 As String
    Public aldus As String  ' proggram used to draw plan which is saved as aldus object
    Public lotus As String


    Public RECCON As CONNEW ' record to hold the contents of a file .2G
    Public lnfrho As Single
    Public lnfiwt As Short
    Public lnfIAIC As Object
    Public lnfCAIC As Object
    Public lnfRADTOL As Object
    Public lnfklin As Object
    Public lnfspcon As Object
    Public lnfCRITL As Object
    Public lnfrinc As Object
    Public lnfIPRINT As Object
    Public lnfnt As Object
    Public lnfntry As Object
    Public lnfCRITP As Object
    Public lnfNB As Object
    Public lnfIANCH As Object
    Public lnfincl0 As Object
    Public lnfinasd As Object
    Public lnfKRES As Object

    Public cplanes As Short
    Public linefind As Short
    Public suppress As Integer ' no to display error messaages
    Public direct As String ' Temporary path name to where the data is stored
    Public lftall As Short
    Public fDEC(1000) As Single ' USED GLOBALY THAT REPRESENT EQUAL AREA PROJECTION
    Public fINC(1000) As Single ' used globaly  in subroutines 
    Public line_from(1000) As Object 'used in the draw_lines subroutine holds the points to be drawn
    Public line_to(1000) As Object ' holds teh start and end points to be connected
    Public line_mad(1000) As Single ' mad of component being saved
    Public samp(1000) As String
    Public line_loc(1000) As String
    Public line_strike(1000) As Single
    Public line_dip(1000) As Single
    Public line_comp(1000) As String
    Public line_comm(1000) As String ' comment words for eacj component
    Public stat_n(1000) As Short
    Public stat_r(1000) As Single
    Public stat_k(1000) As Single
    Public hp(250) As String ' teh information taht identifies teh printorder and drivers for plot file
    Public lfrho(100) As Single
    Public lfaicp(100) As Single
    Public XDEC(300, 20) As Single
    Public YDEC(300, 20) As Single
    Public ftest(110) As Object
    Public ctell(11, 20) As Object
    Public xtell(2, 20) As Object
    Public ytell(2, 20) As Object
    Public ztell(2, 20) As Object
    Public Atell(11, 20) As Object
    Public felt(250) As Single ' the array of fields that represent the holder with the data field
    Public geodec(250) As Single ' the array of geographic decls
    Public geoinc(250) As Single ' the array of geographic incs
    Public itt(250) As Single ' the array of intensities ..
    Public a95(250) As Single ' the array of alfa95 error for the zijderveld diagram
    Public coredec(250) As Single ' the array of core (sample) decs
    Public coreinc(250) As Single ' the array of core (sample) incs
    ''' <summary>
    ''' DEC/INC hold the directions in the current co_system. X5/Y5/Z5 are built from them and must
    ''' be rebuilt whenever they change. Step arrays use indices 1..250.
    ''' </summary>
    Public DEC(250) As Single ' the array of geographic or tectonic Declinations
    Public INC(250) As Single ' the array of geographic or tectonic Inclinations
    Public datafree(50) As Object
    Public Xx(1000) As Object
    Public Yy(1000) As Object
    Public zz(1000) As Object
    Public i(1000) As Object
    Public d(1000) As Object
    Public X5(250) As Single ' x components of the step vectors
    Public Y5(250) As Single ' y components of the step vectors
    Public Z5(250) As Single ' z components of the step vectors
    Public XTT(250) As Object
    Public yTT(250) As Object
    Public ZtT(250) As Object
    Public ex(250) As Object

    Public tecdec(250) As Object ' may not be necessary but helps read ceed file that have only geographic data
    Public tecinc(250) As Object ' may not be necessary but helps read ceed file that have only geographic data
    Public hpdec(1000) As Object
    Public hpinc(1000) As Object


    ''' <summary>
    ''' For Form "f", frmImp is shown, and free_import runs only when tcancel is 0. nf is not set on
    ''' that path.
    ''' </summary>
    Sub open_type()
        Dim open_filter As New OpenFileDialog
        open_filter.Title = "Open Demagnetization File"
        If Form = "f" Then
            frmImp.ShowDialog()
            If tcancel = 0 Then Call free_import()
            Exit Sub
        ElseIf Form = "o" Then
            open_filter.Filter = "Supported Formats|*.dat|NGU and Oxford Demag Files (*.dat)|*.dat"
            open_filter.FileName = "*.dat"
        ElseIf Form = "g" Then
            open_filter.Filter = "Supported Formats|*.dat|2G Binary Demag Files (*.dat)|*.dat"
            open_filter.FileName = "*.dat"
        ElseIf Form = "a" Then
            open_filter.Filter = "Supported Formats|*.dat|Arhus Demag Files (*.txt)|*.txt"
            open_filter.FileName = "*.txt"
        ElseIf Form = "c" Then
            open_filter.Filter = "Supported Formats|*.dat|CEED Demag Files (*.rs3)|*.rs3"
            open_filter.FileName = "*.rs3"
        ElseIf Form = "2G" Then
            open_filter.Filter = "Supported Formats|*.dat|2G Demag Files (*.asc)|*.asc"
            open_filter.FileName = "*.asc"
        ElseIf Form = "cal" Then
            open_filter.Filter = "Supported Formats|*.*|CALTECH Demag Files (*.*)|*.*"
            open_filter.FileName = "*.*"
        Else
            open_filter.Filter = "Supported Formats|*.dat|Bergen Demag Files (*.d)|*.d"
            open_filter.FileName = "*.d"
        End If
        If open_filter.ShowDialog() = DialogResult.OK Then
            nf = open_filter.FileName
        Else
            nf = "" ' Canceled so nf is empty
        End If
        open_filter.Dispose()

    End Sub
    ''' <summary>
    ''' Copies core (0), geographic (1) or tectonic (2) directions into DEC/INC for steps 1..datlen,
    ''' then rebuilds X5/Y5/Z5. Any other co_system value leaves DEC/INC as they were.
    ''' </summary>
    Sub change_system()
        'THIS coresub transformes the directions that also shift the stereoplots
        Dim n As Short
        Dim dir As Double
        Dim incRad As Double
        For n = 1 To datlen
            If co_system = 1 Then
                DEC(n) = geodec(n)
                INC(n) = geoinc(n)
            ElseIf co_system = 0 Then
                DEC(n) = coredec(n)
                INC(n) = coreinc(n)
            ElseIf co_system = 2 Then
                DEC(n) = tecdec(n)
                INC(n) = tecinc(n)

            End If
            dir = DEC(n) * PIE
            incRad = INC(n) * PIE
            ' North, east and down components, scaled by intensity. Example: D=90, I=0 and
            ' intensity 2 give (0, 2, 0).
            X5(n) = Math.Cos(dir) * Math.Cos(incRad) * itt(n)
            Y5(n) = Math.Sin(dir) * Math.Cos(incRad) * itt(n)
            Z5(n) = Math.Sin(incRad) * itt(n)
        Next


    End Sub
    ''' <summary>
    ''' Maps X from upmin..upmax onto xsmin..xsmax, and Y likewise, in place. Example: viewport
    ''' 0..10 onto 100..600 sends 5 to 350. Equal min and max would divide by zero.
    ''' </summary>
    Sub convert(ByRef xsmin As Object, ByRef xsmax As Object, ByRef ysmin As Object, ByRef ysmax As Object, ByRef upmin As Object, ByRef upmax As Object, ByRef vpmin As Object, ByRef vpmax As Object, ByRef X As Object, ByRef Y As Object)
        'converts points from viewport units to pixels (with origin in upper left
        X = ((X - upmin) / ((upmax - upmin)) * ((xsmax - xsmin)) + xsmin)
        Y = ((Y - vpmin) / ((vpmax - vpmin)) * ((ysmax - ysmin)) + ysmin)
    End Sub

    Sub set_defaults()
        ' MAIN INITIALIZATON FOR NORMAL SEQUENCE OF EVENTS

        Form = "o" ' defalt draw only data points
        ' pi, PIE and deg are 0 until this runs, so every angle conversion depends on it. PIE =
        ' pi/180 turns degrees into radians, and deg = 180/pi does the reverse.
        pi = System.Math.Atan(1) * 4
        PIE = pi / 180
        deg = 180 / pi
        madset = 5
        auto_fit = True
        anch = 2
        origo = True
        vect = 2
        normal = -1
        showtext = 0
        line_printer = 0
        co_system = 1
        alfa_show = 3
        display_error = 0
        proj = 180
        fac = 30
        IP1 = 12
        IP2 = 90
        IP3 = 12

        'SPECIAL CONTROL FOR WHAT KIND OF CORRECTIONS ARE SAVED IN THE OPEN AND SAVE FILES
        coreToGeo = "NGUcore"

        fold_test = False
        ' lotus and aldus are hard coded deliberately
        aldus = "C:\Corel\Graphics8\programs\coreldrw.exe"
        lotus = "\flw\flw.exe"
        'LIST OF FREE WAY OF READING DATA FILES
        header_lines = 1 ' located after the header_lines starting in line 1
        data_lines = 8 ' located 2 lines after the data lines on line 3
        felt_col = 1 ' field 1 is the deepest and 5 represents if the measuremment is good 1 represents poor
        dec_col = 3 ' declination in column 3 and the inclination in column 4
        inc_col = 4
        int_col = 2
        alfa_col = 0 ' skips over this collumn
        coredec_col = 0
        coreinc_col = 0

        bottom_lines = 0 ' located on the bottum
        hsize = "4"
        hpar = "n"
        hdat = "7"
        hstop = "1"
        hfile = "test.plt"
        hport = "PLOT TO FILE"
        hpen = 1
        hSPEED = 50
        hbaud = "9600"
        hpxcenter = 3000
        hpycenter = 2600
        hpradius = 2500
        lnfrho = 2.5
        lnfiwt = 1
        lnfRADTOL = 20
        lnfCAIC = 2
        lnfklin = 0
        lnfIAIC = 0

        lnfspcon = 1.64
        lnfIPRINT = 1
        lnfnt = 4
        lnfrinc = 1.2
        lnfntry = 10
        lnfCRITL = 2
        lnfCRITP = 2
        lnfincl0 = 1
        lnfIANCH = 1
        lnfinasd = 1
        lnfNB = 0
        lnfKRES = 0
        suppress = 1
        ' Runs last so that values from iapdw.set replace the defaults above. A missing or short
        ' file leaves the remaining defaults in place.
        Call open_defaults()

    End Sub
    ''' <summary>
    ''' Sets ok to False when saved line w99 fails any filter that is set. An empty filter places no
    ''' limit.
    ''' </summary>
    Sub filter_line(ByRef ok As Object, ByRef w99 As Object)
        Dim test As Object
        ok = True
        If Trim(compfilter) <> "" Then
            ' Matching is by substring, with case ignored: a line passes when its component text
            ' occurs anywhere in the filter text. Once a filter is set, a blank component fails.
            test = InStr(Trim(LCase(compfilter)), Trim(LCase(line_comp(w99))))
            If test <> 0 And Trim(line_comp(w99)) <> "" Then
                ok = True
            Else
                ok = False
                Exit Sub

            End If
        End If

        If Trim(sitefilter) <> "" Then
            test = InStr(Trim(LCase(sitefilter)), Trim(LCase(line_loc(w99))))
            If test <> 0 And Trim(line_loc(w99)) <> "" Then
                ok = True
            Else
                ok = False
                Exit Sub
            End If
        End If
        If Trim(AlfaFilter) <> "" Then
            ' Only lines whose mad is strictly below AlfaFilter pass.
            If Val(line_mad(w99)) < Val(AlfaFilter) Then
                ok = True
            Else
                ok = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fisher mean of the unit vectors fDEC/fINC for entries 1..flen. Returns the mean direction,
    ''' alfa95 in degrees, kappa, the resultant length r and the paleolatitude pal. temp receives
    ''' the number of entries that passed the filters. When none pass, every output is 0.
    ''' </summary>
    Sub fisher(ByRef flen As Object, ByRef mdec As Object, ByRef minc As Object, ByRef alfa As Object, ByRef kappa As Object, ByRef r As Object, ByRef pal As Object, ByRef temp As Object)
        ' remember one can substtititute Vgp's for unit vectors
        On Error Resume Next
        Dim decRad As Object
        Dim incRad As Object
        Dim n As Short
        'n is set by the filter
        ' x,y,z are the centroid vector
        Dim p_level, rxy, tlen As Object
        Dim x As Object = 0
        Dim y As Object = 0
        Dim z As Object = 0
        tlen = flen
        temp = 0
        Dim a As Object
        For a = 1 To tlen
            ' filter_line sets its first argument to True or False. Stored in the Short n, True
            ' becomes -1, so only samples that pass every filter set are summed.
            filter_line(n, a)
            If n = -1 Then ' Apply Filters
                decRad = fDEC(a) * PIE
                incRad = fINC(a) * PIE
                x = x + Math.Cos(decRad) * Math.Cos(incRad)
                y = y + Math.Sin(decRad) * Math.Cos(incRad)
                z = z + Math.Sin(incRad)
                temp = temp + 1
            End If
        Next a
        tlen = temp
        r = Math.Sqrt((x * x) + (y * y) + (z * z))
        rxy = Math.Sqrt((x * x) + (y * y))

        If (tlen - r) = 0 Or tlen = 1 Then
            kappa = 99999.0!
        Else
            ' kappa = (N-1)/(N-R). Example: N=10 and R=9.8 give 9/0.2 = 45. N equal to R (one
            ' sample, whose R may round a little away from 1, or identical directions) would divide
            ' by zero, so 99999 is used instead.
            kappa = (tlen - 1) / (tlen - r)
        End If
        p_level = 0.05

        ' N=R (or N=1) also skips the alfa95 formula, whose exponent 1/(N-1) has no value for N=1.
        If r = tlen Or tlen = 1 Then
            alfa = 0
            GoTo pole1
        End If
        Dim wtest As Object
        ' cos(alfa95) = 1 - (N-R)/R * ((1/0.05)^(1/(N-1)) - 1). For N=10 and R=9.8, 20^(1/9) is
        ' 1.395, so wtest = 1 - 0.0204*0.395 = 0.9919.
        wtest = 1 - ((tlen - r) / r * (((1 / p_level) ^ (1 / (tlen - 1))) - 1))
        ' A value outside -1..1 has no arccos, so the cone is reported as the full 180 degrees.
        If Math.Abs(wtest) > 1 Then
            alfa = 180
        Else

            ' pi/2 - atan(w/sqrt(1-w^2)) is arccos(w) in radians, and the next line turns it into
            ' degrees. For wtest 0.9919 this gives about 7.3 degrees.
            alfa = 1.570796 - Math.Atan(wtest / Math.Sqrt(1 - (wtest * wtest)))
            alfa = (alfa * 90) / 1.570796
        End If
pole1:
        ' With no accepted sample, alfa and kappa above came from zero sums. All outputs are
        ' overwritten with 0 here.
        If temp = 0 Then
            mdec = 0
            minc = 0
            alfa = 0
            kappa = 0
            r = 0
            pal = 0
            GoTo err_fisher
        End If

        ' This avoids dividing by zero when the mean points due east or west. The declination then
        ' comes out near 90 or 270.
        If x = 0 Then x = 0.00000000001#
        mdec = Math.Atan(y / x) / PIE

        ' atan gives -90..90. These shifts use the signs of x and y to place the declination in
        ' 0..360.
        If x < 0 And y < 0 Then mdec = mdec + 180
        If x < 0 And y > 0 Then mdec = mdec + 180
        If x > 0 And y < 0 Then mdec = mdec + 360
        If rxy = 0 Then rxy = 0.00000000001
        minc = Math.Atan(z / rxy) / PIE
        ' Paleolatitude from tan(lat) = tan(inc)/2. Example: inc 60 gives atan(0.866) = 40.9
        ' degrees.
        pal = Math.Atan(0.5 * Math.Tan(minc * PIE)) / PIE
err_fisher:
    End Sub
    ''' <summary>
    ''' Reads a user-chosen text file laid out by header_lines, data_lines and the *_col settings;
    ''' the last bottom_lines lines are not data. A read error ends the import with a message,
    ''' keeping the steps read so far, and the FileClose() after the Try closes whatever was left
    ''' open. Cancel in the file dialog reads nothing.
    ''' </summary>
    Sub free_import() ' loads in the optional and free format data files    
        Dim w99, temp, temp1 As Object
        Dim bline As String
        Dim w As Object
        Dim data_end As Long
        Try
            With frmMain.CMDialog1Open
                .Filter = "Datafiles (*.*)|*.*"
            End With
            With frmMain.CMDialog1Open
                .FilterIndex = 1
            End With
            With frmMain.CMDialog1Open
                .FileName = "*.*"
            End With
            With frmMain.CMDialog1Open
                If .ShowDialog() <> DialogResult.OK Then Exit Sub
            End With
            nf = frmMain.CMDialog1Open.FileName
            co_system = 1
            FileOpen(1, nf, OpenMode.Input)
            ' The data end where the last bottom_lines lines of the file begin.
            data_end = 0
            While Not (EOF(1))
                bline = LineInput(1)
                data_end = data_end + 1
            End While
            Seek(1, 1)
            For w = 1 To data_end - bottom_lines
                bline = LineInput(1)
            Next
            data_end = Seek(1)
            Seek(1, 1)
            For w = 1 To header_lines ' reads the title
                TITLE = LineInput(1)
            Next
            w99 = 1
            While Not (EOF(1)) And Seek(1) < data_end
                ' Each step is exactly data_lines comma- or space-separated values, not one text
                ' line. datafree holds up to 50 values.
                For w = 1 To data_lines
                    Input(1, datafree(w))
                Next

                ' Column numbers are 1-based positions within that group. A column of 0 for alfa,
                ' core dec or core inc leaves that value out, and the core values then stay 0.
                felt(w99) = datafree(felt_col)
                coredec(w99) = 0.0#
                coreinc(w99) = 0.0#
                geodec(w99) = datafree(dec_col)
                geoinc(w99) = datafree(inc_col)
                itt(w99) = datafree(int_col)
                If alfa_col <> 0 Then
                    a95(w99) = datafree(alfa_col)
                End If
                If coredec_col <> 0 Then
                    coredec(w99) = datafree(coredec_col)

                End If

                If coreinc_col <> 0 Then
                    coreinc(w99) = datafree(coreinc_col)

                End If
                DEC(w99) = geodec(w99)
                INC(w99) = geoinc(w99)
                temp = DEC(w99) * PIE
                temp1 = INC(w99) * PIE
                X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
                Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
                Z5(w99) = Math.Sin(temp1) * itt(w99)
                w99 = w99 + 1
            End While
            NUMBER = w99 - 1
            datlen = NUMBER
            TELL = 1
            For w = 1 To bottom_lines
                bline = LineInput(1)
            Next

            FileClose(1)
            SAMPLE = nf
            If Not frmTable.Modal Then frmTable.ShowDialog()
        Catch
            If w99 > 0 Then NUMBER = w99 - 1
            datlen = NUMBER
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        FileClose()


    End Sub
    ''' <summary>
    ''' For each saved component g (1..TELL-1), fits the plotted points low..max of Xx by least
    ''' squares, first against Yy and then against zz. Each fitted segment is added to the
    ''' Zijderveld drawing. The local fac hides the module variable.
    ''' </summary>
    Sub line_fit()


        Dim fac, slope, xmean, intercept As Object
        Dim d As Object
        Dim low, max As Short
        Dim n As Object
        ' direction is North Up South Down in orgthognoal plots

        Dim x_start As Object
        Dim npts, sxx, sum_y, sum_yy, syy, sum_xy As Object
        Dim resvar As Object
        Dim corr, sum_xx, sum_x, slope_err As Object
        Dim sxy, ymean As Object
        Dim g As Object
        Dim w As Object
        Dim yy_saved(1000) As Object
        If (TELL < 2) Then GoTo skipplane

        For g = 1 To TELL - 1
            d = Atell(3, g) * PIE
            fac = Atell(4, g) * PIE
            low = Atell(10, g)
            max = Atell(11, g)
            sum_x = 0
            sum_xx = 0
            sum_y = 0
            sum_yy = 0
            sum_xy = 0
            npts = 0
            For n = low To max
                sum_x = sum_x + Xx(n)
                sum_xx = sum_xx + (Xx(n) * Xx(n))
                sum_y = sum_y + Yy(n)
                sum_yy = sum_yy + (Yy(n) * Yy(n))
                sum_xy = sum_xy + (Xx(n) * Yy(n))
                npts = npts + 1
            Next
            ' Uses Sxy, Sxx and Syy about the means: slope = Sxy/Sxx and intercept = (sum y -
            ' slope*sum x)/n. Example: points (0,0), (1,2), (2,4) give Sxy=4, Sxx=2, slope 2 and
            ' intercept 0.
            sxy = sum_xy - ((sum_x * sum_y) / npts)
            sxx = sum_xx - ((sum_x * sum_x) / npts)
            syy = sum_yy - ((sum_y * sum_y) / npts)
            ' The 0.0001 keeps the correlation finite when all points share one x or one y.
            corr = sxy / (Math.Sqrt((sxx * syy) + 0.0001))
            slope = sxy / sxx
            intercept = (sum_y - (slope * sum_x)) / npts
            xmean = sum_x / npts
            ymean = sum_y / npts
            ' With two points the line passes through both, so the slope error is taken as 0.
            ' Otherwise n-2 is the divisor.
            If npts = 2 Then
                slope_err = 0
            Else
                resvar = (syy - ((sxy * sxy) / sxx)) / (npts - 2)
                If resvar <= 0 Then
                    slope_err = 0
                Else
                    slope_err = Math.Sqrt(resvar / sxx)
                End If
            End If
            ' Forces the line through the plot origin for components flagged above 9000 when anch
            ' is 2.
            If (Atell(2, g) > 9000 And anch = 2) Then intercept = 0
            w = npts
            x_start = Xx(low)
            Dim y_start, x_end, y_end As Object
            y_start = intercept + (slope * x_start)
            x_end = Xx(max)
            y_end = intercept + (slope * x_end)
            x_start = x_start + xcenter
            y_start = y_start + ycenter
            x_end = x_end + xcenter
            y_end = y_end + ycenter
            ' The endpoints are the fitted values at the first and last x of the range, shifted by
            ' the plot centre.
            frmZij.MDraw.AddObject(1, Int(x_start), Int(y_start), Int(x_end), Int(y_end))
            ' Yy is swapped for zz so the same sums serve the vertical projection. yy_saved holds
            ' the same indices as Yy. Yy is restored before the next component reads it.
            For n = low To max
                yy_saved(n) = Yy(n)
                Yy(n) = zz(n)
            Next
            sum_x = 0
            sum_xx = 0
            sum_y = 0
            sum_yy = 0
            sum_xy = 0
            npts = 0
            For n = low To max
                sum_x = sum_x + Xx(n)
                sum_xx = sum_xx + (Xx(n) * Xx(n))
                sum_y = sum_y + Yy(n)
                sum_yy = sum_yy + (Yy(n) * Yy(n))
                sum_xy = sum_xy + (Xx(n) * Yy(n))
                npts = npts + 1
            Next

            sxy = sum_xy - ((sum_x * sum_y) / npts)
            sxx = sum_xx - ((sum_x * sum_x) / npts)
            syy = sum_yy - ((sum_y * sum_y) / npts)
            corr = sxy / (Math.Sqrt((sxx * syy) + 0.0001))
            slope = sxy / sxx
            intercept = (sum_y - (slope * sum_x)) / npts
            xmean = sum_x / npts
            ymean = sum_y / npts
            If npts = 2 Then
                slope_err = 0
            Else
                resvar = (syy - ((sxy * sxy) / sxx)) / (npts - 2)
                If resvar <= 0 Then
                    slope_err = 0
                Else
                    slope_err = Math.Sqrt(resvar / sxx)
                End If
            End If
            w = npts
            For n = low To max
                Yy(n) = yy_saved(n)
            Next n

            If (Atell(2, g) > 9000 And anch = 2) Then intercept = 0


            x_start = Xx(low)

            Dim z_start, x_end2, z_end As Object
            z_start = intercept + (slope * x_start)

            x_end2 = Xx(max)
            z_end = intercept + (slope * x_end2)
            x_start = x_start + xcenter
            z_start = z_start + ycenter


            x_end2 = x_end2 + xcenter
            z_end = z_end + ycenter
            frmZij.MDraw.AddObject(1, Int(x_start), Int(z_start), Int(x_end2), Int(z_end))

        Next g

skipplane:
    End Sub
    ''' <summary>
    ''' Draws each component's endpoints from xtell, ytell and ztell. They are scaled so that an
    ''' endpoint as long as the first step's intensity itt(1) lies 100*fac units from the centre,
    ''' which is 3000 with the default fac of 30.
    ''' </summary>
    Sub lnf_fit()
        If (TELL < 2) Then GoTo ikke_pl
        Dim c As Object = 100
        Dim mfactor As Object
        Dim x1, x2, y1, y2, z1, z2 As Object
        Dim cg As Short
        mfactor = c * fac ' the dimension of m1f1
        For cg = 1 To TELL - 1
            x1 = (xtell(1, cg) * mfactor) / itt(1)
            y1 = (ytell(1, cg) * mfactor) / itt(1)


            x2 = (xtell(2, cg) * mfactor) / itt(1)
            y2 = (ytell(2, cg) * mfactor) / itt(1)
            z1 = (ztell(1, cg) * mfactor) / itt(1)
            z2 = (ztell(2, cg) * mfactor) / itt(1)
            ' In the 270 view the horizontal axis takes Y and the vertical axis takes -X. The Z
            ' segment keeps its vertical values.
            If proj = 270 Then
                y1 = ((-1 * xtell(1, cg)) * mfactor) / itt(1)
                x1 = (ytell(1, cg) * mfactor) / itt(1)
                y2 = ((-1 * xtell(2, cg)) * mfactor) / itt(1)
                x2 = (ytell(2, cg) * mfactor) / itt(1)

            End If
            x1 = x1 + xcenter
            y1 = y1 + ycenter
            x2 = x2 + xcenter
            y2 = y2 + ycenter

            frmZij.MDraw.AddObject(1, Int(x1), Int(y1), Int(x2), Int(y2))
            z1 = z1 + ycenter
            z2 = z2 + ycenter
            frmZij.MDraw.AddObject(1, Int(x1), Int(z1), Int(x2), Int(z2))

        Next
ikke_pl:
    End Sub
    ''' <summary>
    ''' Common-mean test of two groups. Inputs are the group sizes n1 and n2, resultant lengths r1
    ''' and r2, precisions k1 and k2, and the combined resultant r3. Any zero input leaves result as
    ''' "Input Error".
    ''' </summary>
    Sub Mcfad(ByRef n1 As Object, ByRef r1 As Object, ByRef k1 As Object, ByRef n2 As Object, ByRef r2 As Object, ByRef k2 As Object, ByRef r3 As Object, ByRef result As String)
        Dim n12, res, F1, f2, kratio As Object
        Dim ncv, cv As Object
        result = "Input Error"
        If n1 = 0 Or n2 = 0 Then GoTo exit_Mcfad
        If r1 = 0 Or r2 = 0 Then GoTo exit_Mcfad
        If k1 = 0 Or k2 = 0 Then GoTo exit_Mcfad
        If r3 = 0 Then GoTo exit_Mcfad
        n12 = (n1 + n2)
        ' Critical value 20^(1/(N-2)) - 1 with N = n1+n2, where 20 is 1/0.05. Example: N=12 gives
        ' 20^0.1 - 1 = 0.349.
        cv = (20 ^ (1 / (n12 - 2))) - 1
        kratio = (k2 / k1)
        ' Group 2 is weighted by k2/k1 so groups of different precision can be combined. The
        ' statistic grows as r3 falls below r1 + r2.
        res = kratio * ((r1 + r2) ^ 2 - (r3 ^ 2))
        f2 = 2 * ((n1 - r1) + (kratio * (n2 - r2)))
        F1 = r1 + (kratio * r2)
        f2 = F1 * f2
        ncv = res / f2
        ' A statistic exactly equal to cv matches neither branch, so result stays "Input Error".
        If ncv > cv Then
            result = "Do NOT share a common mean at 95% confidence"
        ElseIf cv > ncv Then
            result = "Share a common mean at 95% confidence"
        End If
exit_Mcfad:
    End Sub
    ''' <summary>
    ''' Reads iapdw.set in exactly the order save_defaults writes it, so adding or moving a setting
    ''' needs the same change in both. Errors are ignored.
    ''' </summary>
    Sub open_defaults() ' gets header information

        Dim bline, temp As String
        Dim structure_type As Object
        Try
            bline = Dir(Iapd_Start_Path + "\iapdw.set")
            If bline <> "" Then

                FileOpen(3, Iapd_Start_Path + "\iapdw.set", OpenMode.Input)

                Input(3, IP1)
                Input(3, IP2)
                Input(3, IP3)
                Input(3, header_lines)
                Input(3, data_lines)
                Input(3, felt_col)
                Input(3, dec_col)
                Input(3, inc_col)
                Input(3, coredec_col)
                Input(3, coreinc_col)
                Input(3, alfa_col)
                Input(3, int_col)
                Input(3, bottom_lines)
                Input(3, hsize)
                Input(3, hpar)
                Input(3, hdat)
                Input(3, hstop)
                Input(3, hfile)
                Input(3, hport)
                Input(3, hpen)
                Input(3, hSPEED)
                Input(3, hbaud)
                Input(3, Form)
                Input(3, coreToGeo)
                Input(3, aldus)
                Input(3, lotus)
                Input(3, temp)
                Input(3, structure_type)
                FileClose(3)

            End If

        Catch
        End Try
        FileClose()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads nf in the format chosen by Form into the step arrays, starting at index 1. Sets NUMBER
    ''' and datlen to the step count and TELL to 1, and starts in geographic coordinates. The step
    ''' arrays hold indices up to 250. A read error closes file 1 and goes on to the caller.
    ''' </summary>
    Sub open_file() ' loads in the direction
        Dim w99 As Integer
        Dim temp, temp1 As Double
        Dim ntab As Integer
        Dim info As String
        Dim w, tabpos As Integer
        Dim blank As String
        Dim tabvalue(10) As String
        Dim spacepos As Integer
        On Error GoTo read_error
        If Form = "o" Then GoTo openzij
        If Form = "c" Then GoTo openseries
        If Form = "2G" Then GoTo open_2G
        If Form = "a" Then GoTo Open_arhus
        If Form = "cal" Then GoTo open_cal ' Caltech FSU Key West South Florida Archives
        If Form = "f" Then GoTo get_out ' free_import in open_type has read the file
        If Form = "g" Then
            read2g() ' 2G binary files
            GoTo get_out
        End If
        ' Bergen data files
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        Input(1, SAMPLE)
        Input(1, site)
        Input(1, rike)
        Input(1, dip)
        TITLE = SAMPLE & "  " & Str(site) & "  " & Str(rike) & " " & Str(dip)
        w99 = 1
        While Not (EOF(1))
            Input(1, felt(w99))
            Input(1, geodec(w99))
            Input(1, geoinc(w99))
            Input(1, itt(w99))
            Input(1, a95(w99))
            coredec(w99) = 0.0#
            coreinc(w99) = 0.0#
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1
        End While
        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
        GoTo get_out
openzij:    ' NGU and Oxford data files
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        Input(1, TITLE)
        w99 = 1
        While Not (EOF(1))
            Input(1, felt(w99))
            Input(1, itt(w99))
            Input(1, geodec(w99))
            Input(1, geoinc(w99))
            Input(1, a95(w99))
            Input(1, coredec(w99))
            Input(1, coreinc(w99))
            Input(1, comment(w99))
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1
        End While

        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        normal = -1
        blank = " "
        ' Pads the title so its first blank sits in column 9, because the fixed columns below
        ' depend on it. Example: "AB12 ..." has its blank at position 5 and gets 4 spaces. Without
        ' a blank, InStr gives 0 and 9 spaces are added.
        spacepos = InStr(TITLE, blank)
        For w = 1 To 9 - spacepos
            TITLE = " " + TITLE
        Next
        SAMPLE = nf
        strip(SAMPLE)
        ' This column layout must match the TAB positions that save_file writes for Form "o".
        rike = Val(Mid(TITLE, 10, 6))
        dip = Val(Mid(TITLE, 17, 5))
        brike = Val(Mid(TITLE, 23, 6))
        bdip = Val(Mid(TITLE, 30, 5))
        volume = Val(Mid(TITLE, 36, 6))
        range = Val(Mid(TITLE, 43, 4))
        signal = Val(Right(TITLE, 4))
        If volume = 0 Then volume = 11.56 ' keep the sample type 
        If range = 0 Then range = 1


        ' A zero bedding dip means no tilt. Otherwise the bedding is copied to bed_strike/bed_dip
        ' and to the frmZij boxes.
        If bdip = 0 Then
            brike = 0
        Else

            bed_strike = brike
            bed_dip = bdip
            frmZij.Text5.Text = Str(bed_strike)
            frmZij.Text6.Text = Str(bed_dip)

        End If

        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
        GoTo get_out
openseries: ' CEED data files
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        Input(1, Ceed_Header1)
        Input(1, Ceed_Header2)
        TITLE = Ceed_Header2
        ' CEED orientation, bedding and IP1..IP3 come from fixed columns of the second header
        ' line.
        rike = Val(Mid(TITLE, 75, 5))
        dip = Val(Mid(TITLE, 80, 5))
        brike = Val(Mid(TITLE, 87, 5))
        bdip = Val(Mid(TITLE, 92, 5))
        IP1 = Val(Mid(TITLE, 110, 3))
        IP2 = Val(Mid(TITLE, 113, 3))
        IP3 = Val(Mid(TITLE, 116, 3))
        Input(1, Ceed_Header3)
        SAMPLE = nf
        strip(SAMPLE)
        w99 = 1
        While Not (EOF(1))
            Input(1, TITLE)
            felt(w99) = Val(Mid(TITLE, 3, 4))
            itt(w99) = Val(Mid(TITLE, 16, 13)) * 1000
            geodec(w99) = Val(Mid(TITLE, 41, 5))
            geoinc(w99) = Val(Mid(TITLE, 47, 5))
            coredec(w99) = Val(Mid(TITLE, 29, 5))
            coreinc(w99) = Val(Mid(TITLE, 35, 5))
            a95(w99) = 1.0#
            comment(w99) = Mid(TITLE, 85, 12)
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1

        End While
        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        normal = -1
        ' Volume is not read in this format, so only a zero value left from earlier is replaced.
        If volume = 0 Then volume = 11.56 ' keep the sample type 


        If bdip = 0 Then
            brike = 0
        Else
            bed_strike = brike
            bed_dip = bdip
            frmZij.Text5.Text = Str(bed_strike)
            frmZij.Text6.Text = Str(bed_dip)

        End If

        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
        frmTable.Text1.Text = brike
        frmTable.Text2.Text = bdip
        GoTo get_out

open_2G:         ' data format for screen -2G Computer
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        Input(1, Ceed_Header1)
        Input(1, Ceed_Header1)
        Input(1, Ceed_Header2)
        Input(1, Ceed_Header1)
        TITLE = Ceed_Header2

        ntab = 1
        ' Each pass takes the text up to the next tab, so a field is captured only when a tab
        ' follows it. Later passes on a line with fewer tabs give empty fields. The header takes 8
        ' fields and each step takes 9.
        Do
            tabpos = InStr(TITLE, vbTab)
            tabvalue(ntab) = Trim(Replace(Left(TITLE, tabpos), vbTab, ""))
            TITLE = Trim(TITLE)
            TITLE = Trim(Right(TITLE, Len(TITLE) - tabpos))
            ntab = ntab + 1
        Loop Until ntab > 8
        SAMPLE = tabvalue(1)
        ' nf is replaced by the sample name, so the file path is no longer held after this.
        nf = SAMPLE
        volume = Val(tabvalue(2))
        rike = Val(tabvalue(5))
        dip = Val(tabvalue(6))
        brike = Val(tabvalue(7))
        bdip = Val(tabvalue(8))


        w99 = 1
        While Not (EOF(1))
            Input(1, TITLE)
            ntab = 1
            Do
                tabpos = InStr(TITLE, vbTab)
                tabvalue(ntab) = Trim(Replace(Left(TITLE, tabpos), vbTab, ""))
                TITLE = Trim(TITLE)
                TITLE = Trim(Right(TITLE, Len(TITLE) - tabpos))
                ntab = ntab + 1
            Loop Until ntab > 9

            felt(w99) = Val(tabvalue(2))
            coredec(w99) = Val(tabvalue(3))
            coreinc(w99) = Val(tabvalue(4))
            geodec(w99) = Val(tabvalue(5))
            geoinc(w99) = Val(tabvalue(6))
            itt(w99) = Val(tabvalue(9)) * 1000 * 1000
            a95(w99) = 1.0#
            comment(w99) = tabvalue(2)
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1
        End While
        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        normal = -1
        If volume = 0 Then volume = 11.56 ' keep the sample type 


        If bdip = 0 Then
            brike = 0
        Else
            bed_strike = brike
            bed_dip = bdip
            frmZij.Text5.Text = Str(bed_strike)
            frmZij.Text6.Text = Str(bed_dip)

        End If

        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
        frmTable.Text1.Text = brike
        frmTable.Text2.Text = bdip
        GoTo get_out
Open_arhus:         ' data format for screen Arhus Computer
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        ' Four header lines are skipped, and only the last one is kept in TITLE.
        TITLE = LineInput(1)
        TITLE = LineInput(1)
        TITLE = LineInput(1)
        TITLE = LineInput(1)
        w99 = 1
        While Not (EOF(1))
            TITLE = LineInput(1)
            felt(w99) = Val(Mid(TITLE, 30, 5))
            itt(w99) = Val(Mid(TITLE, 35, 9))
            geodec(w99) = Val(Mid(TITLE, 46, 6))
            geoinc(w99) = Val(Mid(TITLE, 53, 6))
            a95(w99) = 1.0#
            ' Arhus files give only geographic directions. Core is set to the same values, so
            ' switching to core shows no change.
            coredec(w99) = geodec(w99)
            coreinc(w99) = geoinc(w99)
            comment(w99) = "Arhus"
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1
        End While
        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        normal = -1
        SAMPLE = nf
        strip(SAMPLE)
        If volume = 0 Then volume = 11.56 ' keep the sample type 
        If range = 0 Then range = 1
        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
        GoTo get_out
open_cal:         ' Caltech FSU Key West South Florida Archives
        co_system = 1
        FileOpen(1, nf, OpenMode.Input)
        SAMPLE = LineInput(1)
        TITLE = LineInput(1)
        rike = Val(Mid(TITLE, 8, 7))
        dip = Val(Mid(TITLE, 15, 6))
        brike = Val(Mid(TITLE, 20, 7))
        bdip = Val(Mid(TITLE, 27, 6))
        w99 = 1
        While Not (EOF(1))
            TITLE = LineInput(1)
            felt(w99) = Val(Mid(TITLE, 4, 3))
            itt(w99) = Val(Mid(TITLE, 32, 9))
            ' Intensity is multiplied by one million, as in the 2G text and binary readers.
            itt(w99) = itt(w99) * 1000 * 1000
            geodec(w99) = Val(Mid(TITLE, 8, 6))
            geoinc(w99) = Val(Mid(TITLE, 13, 7))
            a95(w99) = 1.0#
            coredec(w99) = 0.0#
            coreinc(w99) = 0.0#
            comment(w99) = "Arhus"
            DEC(w99) = geodec(w99)
            INC(w99) = geoinc(w99)
            temp = DEC(w99) * PIE
            temp1 = INC(w99) * PIE
            X5(w99) = Math.Cos(temp) * Math.Cos(temp1) * itt(w99)
            Y5(w99) = Math.Sin(temp) * Math.Cos(temp1) * itt(w99)
            Z5(w99) = Math.Sin(temp1) * itt(w99)
            w99 = w99 + 1
        End While
        NUMBER = w99 - 1
        datlen = NUMBER
        TELL = 1
        normal = -1
        If volume = 0 Then volume = 11.56 ' keep the sample type 
        If range = 0 Then range = 1
        If bdip = 0 Then
            brike = 0
        Else
            bed_strike = brike
            bed_dip = bdip
            frmZij.Text5.Text = Str(bed_strike)
            frmZij.Text6.Text = Str(bed_dip)
        End If
        FileClose(1)
        If NUMBER = 0 Then
            info = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(info, MsgBoxStyle.OkOnly, "Error TRAP")
        End If
get_out:
        Exit Sub
read_error:
        FileClose(1)
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    ''' <summary>
    ''' Paleolatitude in degrees from inclination ic. Example: inc 60 gives 40.9.
    ''' </summary>
    Sub pallat(ByRef ic As Object, ByRef pl As Object)
        pl = Math.Atan(0.5 * Math.Tan(ic * PIE)) / PIE
    End Sub
    ''' <summary>
    ''' Rotates each of the flen directions in fDEC/fINC so that mdec/minc sits at the plot centre,
    ''' then writes screen positions to Xx/Yy. Reads xscenter and yscenter, and sets radius to
    ''' yscenter/1.5.
    ''' </summary>
    Sub polar_stereo(ByRef mdec As Object, ByRef minc As Object)
        ' This subroutine convers the unit vectors to equal area plot
        ' it calculates the x,y coordinates
        radius = yscenter / 1.5
        Dim ndec As Single
        Dim a2, a, lat, lon, a1, a4, latp, longp, temp, temp1, spt As Object
        Dim ldec, linc As Object
        Dim fact As Object
        Dim ab As Object
        xscenter = radius + ab
        Dim mcenter As Object
        mcenter = radius
        ndec = 0
        While ndec <= 180
            spt = ndec * PIE
            spt = Int((radius * (1 - (1 / (1 + Math.Sin(spt))) * Math.Cos(spt))) + 0.5)
            temp = spt
            lat = xscenter + radius - temp
            a = yscenter
            lat = xscenter
            a = yscenter + mcenter - spt
            ndec = ndec + 30
        End While

        ndec = 0
        While ndec <= 330
            lat = ((radius - ab) * Math.Cos(ndec * PIE)) + xscenter
            a = ((mcenter - ab) * Math.Sin(ndec * PIE)) + yscenter
            latp = (radius * Math.Cos(ndec * PIE)) + xscenter
            longp = (mcenter * Math.Sin(ndec * PIE)) + yscenter
            ndec = ndec + 30
        End While

        temp = (minc + 90) * PIE
        temp1 = (360 - mdec) * PIE
        spt = ab / 2

        Dim s As Single
        For s = 1 To flen
            lat = (fINC(s) + 90) * PIE
            lon = (360 - fDEC(s)) * PIE
            a2 = Math.Sin(lat) * Math.Cos(temp) * Math.Cos(lon - temp1) - (Math.Cos(lat) * Math.Sin(temp))
            a1 = Math.Sin(lat) * Math.Sin(lon - temp1)
            a4 = (Math.Sin(lat) * Math.Sin(temp) * Math.Cos(lon - temp1)) + (Math.Cos(lat) * (Math.Cos(temp)))
            latp = Math.Atan(a1 / a2) / PIE
            ' -atan(a4/sqrt(1-a4^2)) + pi/2 is arccos(a4), the angular distance from the mean in
            ' radians.
            longp = (-Math.Atan(a4 / Math.Sqrt(-a4 * a4 + 1))) + 1.570795
            If (a2 > 0 And a1 > 0) Then
                latp = latp + 90
            ElseIf (a2 < 0 And a1 > 0) Then
                latp = latp + 270
            ElseIf (a2 > 0 And a1 < 0) Then
                latp = latp + 450
            ElseIf (a2 < 0 And a1 < 0) Then
                latp = latp + 270
            Else
                latp = latp + 90
            End If

            If (latp > 360) Then latp = latp - 360
            ldec = latp
            linc = 90 - (longp / PIE)

            ldec = latp - 90
            If (ldec < 0) Then ldec = ldec + 360
            ' Distance from the centre is radius*cos(I)/(1+|sin I|). I=90 lands on the centre, I=0
            ' on the rim, and I=30 at 0.577 of the radius.
            fact = 1 / (1 + Math.Abs(Math.Sin(linc * PIE))) * Math.Cos(linc * PIE)
            ' Int(v + 0.5) rounds to the nearest whole unit, with halves going upward.
            lat = Int((fact * radius * Math.Cos(ldec * PIE)) + 0.5)
            a = Int((fact * mcenter * Math.Sin(ldec * PIE)) + 0.5)
            latp = xscenter + lat
            longp = yscenter + a
            Xx(s) = latp
            Yy(s) = longp


        Next

    End Sub

    Sub print_table()

    End Sub
    Sub prout() ' calcualtes the positions for the dec and incs in either vgp dec and vgp ic

    End Sub

    ''' <summary>
    ''' The line order must match the Input order in open_defaults.
    ''' </summary>
    Sub save_defaults() ' saves information
        FileOpen(3, Iapd_Start_Path + "\iapdw.set", OpenMode.Output)
        Dim temp As String
        Dim structure_type As Object
        PrintLine(3, IP1)
        PrintLine(3, IP2)
        PrintLine(3, IP3)
        PrintLine(3, header_lines)
        PrintLine(3, data_lines)
        PrintLine(3, felt_col)
        PrintLine(3, dec_col)        ' default column number for declinations
        PrintLine(3, inc_col)
        PrintLine(3, coredec_col)        ' default column number for core declinations
        PrintLine(3, coreinc_col)
        PrintLine(3, alfa_col)
        PrintLine(3, int_col) ' default column number for intensities
        PrintLine(3, bottom_lines)
        PrintLine(3, hsize)
        PrintLine(3, hpar)
        PrintLine(3, hdat)
        PrintLine(3, hstop)
        PrintLine(3, hfile)
        PrintLine(3, hport)
        PrintLine(3, hpen)
        PrintLine(3, hSPEED)
        PrintLine(3, hbaud)
        PrintLine(3, Form)
        PrintLine(3, coreToGeo)
        PrintLine(3, aldus)
        PrintLine(3, lotus)

        PrintLine(3, temp)
        PrintLine(3, structure_type)
        FileClose(3)

    End Sub
    Sub save_file()


        Dim w As Object
        Dim sep As String = Chr(13)

        If Form = "o" Then GoTo save_zzz
        FileOpen(1, nf, OpenMode.Output)
        ' Fields are separated by carriage returns, and Print adds no line end. open_file reads
        ' the Bergen format back in this order.
        Print(1, SAMPLE + sep & site & sep & rike & sep & dip & sep)

        For w = 1 To datlen
            Print(1, felt(w) & sep & geodec(w) & sep & geoinc(w) & sep & itt(w) & sep & a95(w) & sep)
        Next

        FileClose(1)
        GoTo getouteasy


save_zzz:
        FileOpen(1, nf, OpenMode.Output)
        Dim temp As String
        ' Only 8 characters of the sample name are kept, right-aligned in columns 1..8, since
        ' open_file pads the title so its first blank lands at column 9.
        temp = Right(Space(8) & Left(SAMPLE, 8), 8)
        Print(1, temp)
        Print(1, TAB(11), VB6.Format(rike, "0.0"))
        Print(1, TAB(17), VB6.Format(dip, "0.0"))
        Print(1, TAB(24), VB6.Format(brike, "0.0"))
        Print(1, TAB(30), VB6.Format(bdip, "0.0"))
        Print(1, TAB(36), VB6.Format(volume, "0.00"))
        Print(1, TAB(43), VB6.Format(range, "0"))
        PrintLine(1, TAB(48), VB6.Format(signal, "0"))
        For w = 1 To datlen
            ' Empty comments are written as "CE" so every line ends with a comment field.
            If comment(w) = "" Then comment(w) = "CE"
            PrintLine(1, felt(w), TAB(8), VB6.Format(itt(w), "0.0000"), TAB(20), VB6.Format(geodec(w), "0.0"), TAB(26), VB6.Format(geoinc(w), "0.0"), TAB(32), VB6.Format(a95(w), "0.0"), TAB(38), VB6.Format(coredec(w), "0.0"), TAB(45), VB6.Format(coreinc(w), "0.0"), TAB(51), comment(w))
        Next
        FileClose(1)
getouteasy:
    End Sub

    Sub save_fisher()
        Try
            Dim temp As String = "Enter a file name (automatic given file extension .IAP)"
            TITLE = "Save File"
            Dim info As Object
            info = "test"
            Dim temp1 As String
            Dim w As Short
            temp1 = InputBox(temp, TITLE, info)
            temp1 = Trim(temp1)
            FileOpen(1, temp1 + ".iap", OpenMode.Append)
            For w = 1 To TELL - 1
                Print(1, SAMPLE, site & "-")
                ' CShort rounds Atell(6, w) to a whole number.
                PrintLine(1, Atell(1, w), Atell(2, w), Atell(3, w), Atell(4, w), CShort(Atell(6, w)))
            Next
            FileClose(1)
        Catch
        End Try
        FileClose()
        Exit Sub
    End Sub

    Sub save_lines() 'save the lines

        Dim w As Short
        Try
            Dim t_save As New SaveFileDialog
            t_save.Title = "Save Lines to File (Appended to existing File)"
            t_save.Filter = "Supported Formats|*.gsl|Line File (*.gsl)|*.gsl"
            t_save.CheckFileExists = False
            t_save.OverwritePrompt = False
            t_save.FileName = "*.gsl"
            If t_save.ShowDialog() = DialogResult.OK Then
                filename_iap = t_save.FileName
            Else
                filename_iap = "" ' Canceled so the file name is empty
            End If
            t_save.Dispose()
            If filename_iap = "" Then GoTo no_save
            FileOpen(1, filename_iap, OpenMode.Append)
            ' Each component writes exactly 14 lines, the last three being zero. Anything reading
            ' the .gsl file counts on that fixed size.
            For w = 1 To TELL - 1

                PrintLine(1, SAMPLE)
                PrintLine(1, location)
                PrintLine(1, Atell(1, w))
                PrintLine(1, Atell(2, w))
                PrintLine(1, comp)
                PrintLine(1, Atell(3, w))
                PrintLine(1, Atell(4, w))
                PrintLine(1, Atell(6, w))
                PrintLine(1, bed_strike)
                PrintLine(1, bed_dip)
                PrintLine(1, comm)
                PrintLine(1, 0)
                PrintLine(1, 0)
                PrintLine(1, 0)

            Next
            FileClose(1)
no_save:

        Catch
        End Try
        FileClose()
        Exit Sub


    End Sub
    Sub save_planes() 'save the planes
        Dim w As Integer
        Try
            Dim t_save1 As New SaveFileDialog
            t_save1.Title = "Save Plane to File (Appended to existing File)"
            t_save1.Filter = "Supported Formats|*.dat|Plane File (*.chc)|*.chc"
            t_save1.CheckFileExists = False
            t_save1.OverwritePrompt = False
            t_save1.FileName = "*.chc"
            If t_save1.ShowDialog() = DialogResult.OK Then
                filename_iap = t_save1.FileName
            Else
                filename_iap = "" ' Canceled so the file name is empty
            End If
            t_save1.Dispose()
            If filename_iap = "" Then GoTo no_save1
            FileOpen(1, filename_iap, OpenMode.Append)
            ' Writes one line per fitted plane, for planes 1..cplanes-1.
            For w = 1 To cplanes - 1

                PrintLine(1, ctell(1, w), ctell(2, w), VB6.Format(ctell(3, w), "0.0"), VB6.Format(ctell(4, w), "0.0"), VB6.Format(ctell(6, w), "0.0"), SAMPLE)
            Next

            FileClose(1)
no_save1:

        Catch
            FileClose(1)
        End Try

    End Sub
    ''' <summary>
    ''' Keeps the text after the last backslash or slash and drops its last four characters. Example:
    ''' "C:\data\ab12.dat" becomes "ab12". A name without either comes back as Nothing.
    ''' </summary>
    Sub strip(ByRef Filename As Object)
        Dim period As Object
        Dim w1, temp As Object
        Dim w As Short
        Dim short_name As String
        temp = UCase(Right(Filename, 3))
        w1 = Len(Filename)
        For w = 1 To w1
            If Mid(Filename, w, 1) = "\" Or Mid(Filename, w, 1) = "/" Then
                period = w
                short_name = Mid(Filename, w + 1, w1 - 4 - w)

            End If
        Next
        Filename = short_name
    End Sub
    ''' <summary>
    ''' Fills ftest(1..100). Entries between the listed anchors are filled in equal steps. Example:
    ''' from 2.12 at entry 20, steps of -0.035 give 2.085, 2.05 and 2.015, reaching 1.98 at entry
    ''' 24.
    ''' </summary>
    Sub student_test()
        Dim w, rateofchange, rateperseries As Object
        ftest(1) = 161
        ftest(2) = 19
        ftest(3) = 9.28
        ftest(4) = 6.39
        ftest(5) = 5.05
        ftest(6) = 4.28
        ftest(7) = 3.79
        ftest(8) = 3.44
        ftest(9) = 3.18
        ftest(10) = 2.98
        ftest(11) = 2.82
        ftest(12) = 2.69
        ftest(13) = 2.58
        ftest(14) = 2.48
        ftest(15) = 2.4
        ftest(16) = 2.33
        ftest(17) = 2.27
        ftest(18) = 2.22
        ftest(19) = 2.17
        ftest(20) = 2.12
        rateofchange = -0.03500000000000003
        rateperseries = 0
        For w = 21 To 23
            rateperseries = rateperseries + rateofchange
            ftest(w) = 2.12 + rateperseries
        Next
        ftest(24) = 1.98
        ' series 25 - t29
        rateofchange = -0.023333333333333317
        rateperseries = 0
        For w = 25 To 29
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.98 + rateperseries
        Next
        ftest(30) = 1.84
        ' series 31 - t39
        rateofchange = -0.015000000000000013
        rateperseries = 0
        For w = 31 To 39
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.84 + rateperseries
        Next
        ftest(40) = 1.69
        rateofchange = -0.008999999999999985
        rateperseries = 0
        For w = 41 To 49
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.69 + rateperseries
        Next
        ftest(50) = 1.6
        rateofchange = -0.007000000000000006
        rateperseries = 0
        For w = 51 To 59
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.6 + rateperseries
        Next

        ftest(60) = 1.53
        rateofchange = -0.0040000000000000036
        rateperseries = 0
        For w = 61 To 79
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.53 + rateperseries
        Next
        rateofchange = -0.0030000000000000027
        rateperseries = 0
        For w = 81 To 99
            rateperseries = rateperseries + rateofchange
            ftest(w) = 1.45 + rateperseries
        Next

        ' Set after the loops. The 61..79 steps from 1.53 reach 1.454 at entry 79, next to this
        ' value.
        ftest(80) = 1.45

        ftest(100) = 1.39


    End Sub
    ''' <summary>
    ''' Rotates the direction DECL/incl about the bedding strike by the dip fall. All angles are in
    ''' degrees. The local DEC and INC hide the module arrays of the same name.
    ''' </summary>
    Sub TECTONIC(ByRef DECL As Object, ByRef incl As Object, ByRef strike As Object, ByRef fall As Object, ByRef TDEC As Object, ByRef TINC As Object)
        Dim DEC, INC, x, Y, Z, X1, Y1, Z1, RAD_total As Object
        DEC = DECL * PIE
        INC = incl * PIE
        Dim bedstrike, beddip As Object
        bedstrike = strike * PIE
        beddip = fall * PIE
        Dim y2, z2, x2 As Object
        x2 = Math.Cos(INC) * Math.Cos(DEC)
        y2 = Math.Cos(INC) * Math.Sin(DEC)
        z2 = Math.Sin(INC)
        ' Turns the horizontal axes by the strike so the dip rotation below is about a single
        ' axis. The strike is added back at the end.
        x = (x2 * Math.Cos(bedstrike)) + (y2 * Math.Sin(bedstrike))
        Y1 = (y2 * Math.Cos(bedstrike)) - (x2 * Math.Sin(bedstrike))
        Z = z2
        Y = x
        X1 = (Y1 * Math.Cos(beddip)) + (Z * Math.Sin(beddip))
        Z1 = (Z * Math.Cos(beddip)) - (Y1 * Math.Sin(beddip))
        RAD_total = Math.Sqrt((Y * Y) + (X1 * X1))
        ' Guards both atan divisions against zero. A result lying exactly on an axis is shifted by
        ' a tiny amount.
        If Y = 0 Then
            Y = Y + 0.0001
        End If
        If RAD_total = 0 Then
            RAD_total = 0.0001
        End If
        TDEC = Math.Atan(X1 / Y) / PIE
        TINC = Math.Atan(Z1 / RAD_total) / PIE
        ' Places TDEC in 0..360 before the strike is added.
        If Y < 0 And X1 < 0 Then
            TDEC = TDEC + 180
        End If
        If Y < 0 And X1 > 0 Then
            TDEC = TDEC + 180
        End If
        If Y > 0 And X1 < 0 Then
            TDEC = TDEC + 360
        End If
        TDEC = TDEC + strike
        ' For a strike within 0..360 the sum stays below 720, so one subtraction brings it back
        ' into range.
        If TDEC > 360 Then TDEC = TDEC - 360

    End Sub
    ''' <summary>
    ''' Virtual geomagnetic pole from the mean direction dc/ic in degrees, the cone alfa, site
    ''' latitude g and site longitude M. Returns pole latitude c, pole longitude L and the oval
    ''' half-axes dp and dm. g and ic are ByRef and get changed: g comes back in radians, and an ic
    ''' of 0 comes back as 0.0001.
    ''' </summary>
    Sub vgp(ByRef dc As Object, ByRef ic As Object, ByRef alfa As Object, ByRef g As Object, ByRef M As Object, ByRef c As Object, ByRef L As Object, ByRef dp As Object, ByRef dm As Object)
        On Error Resume Next
        Dim latp As Object
        Dim p, del, decRad, incRad, temp As Object
        ' tan(0) would make the colatitude formula below divide by zero.
        If ic = 0 Then ic = 0.0001
        decRad = dc * PIE
        incRad = ic * PIE
        g = g * PIE
        ' Magnetic colatitude p from tan(inc) = 2 cot(p). Example: inc 60 gives atan(2/1.732) =
        ' 49.1 degrees.
        p = Math.Atan(2 / Math.Tan(incRad))
        ' atan gives -90..90, but p lies in 0..180: a negative inclination has p above 90.
        If p < 0 Then p = p + pi
        ' dm = alfa sin p / cos inc. Example: alfa 5 and inc 60 give 5*0.756/0.5 = 7.56.
        dm = (alfa * Math.Sin(p)) / Math.Cos(incRad)
        ' Sine of the pole latitude, from the spherical triangle formed by site, pole and north.
        latp = (Math.Sin(g) * Math.Cos(p)) + (Math.Cos(g) * Math.Sin(p) * Math.Cos(decRad))
        ' dp = alfa/2 (1 + 3 cos^2 p). Example: alfa 5 and p 49.1 give 2.5*(1+3*0.429) = 5.72.
        dp = 0.5 * alfa * (1 + (3 * Math.Cos(p) * Math.Cos(p)))
        ' atan(x/sqrt(1-x^2)) is arcsin(x) in radians. c is turned into degrees further down.
        c = Math.Atan(latp / Math.Sqrt((-latp * latp) + 1))
        del = (Math.Sin(p) * Math.Sin(decRad)) / Math.Cos(c)
        temp = Math.Atan(del / Math.Sqrt((-del * del) + 1))
        temp = temp / PIE

        ' Decides which side of the site meridian the pole lies on. The arcsin alone cannot tell
        ' beta from 180 - beta.
        If Math.Cos(p) > (Math.Sin(g) * Math.Sin(c)) Then
            L = M + temp
        Else

            L = M + 180 - temp
        End If
        c = c / PIE

        If L < 0 Then
            L = 360 + L
        ElseIf L >= 360 Then
            L = L - 360
        End If
        ' The half-axes are returned as sizes.
        dp = Math.Abs(dp)
        dm = Math.Abs(dm)


    End Sub
    ''' <summary>
    ''' Direction (dc and ic in degrees) and length r of the step from measurement A to measurement
    ''' b, taken from X5/Y5/Z5. Example: a difference of (0,1,0) gives dc 90, ic 0 and r 1.
    ''' </summary>
    Sub vsub(ByRef b As Object, ByRef A As Object, ByRef dc As Object, ByRef ic As Object, ByRef r As Object)
        Dim x, Y, Z, XY As Object
        x = X5(b) - X5(A)
        Y = Y5(b) - Y5(A)
        Z = Z5(b) - Z5(A)
        r = Math.Sqrt((x ^ 2) + (Y ^ 2) + (Z ^ 2))
        dc = Math.Atan(Y / x) / PIE
        If x < 0 And Y < 0 Then dc = dc + 180
        If x < 0 And Y > 0 Then dc = dc + 180
        If x > 0 And Y < 0 Then dc = dc + 360
        XY = Math.Sqrt((x ^ 2) + (Y ^ 2))
        ic = Math.Atan(Z / XY) / PIE
    End Sub
    Sub read2g() 'reads the format from 2G binary read a 2G file

        Dim w As Object
        Dim bline1(100) As String
        Dim w99, skip As Object
        co_system = 1
        ' Record length 1 together with a Byte makes each FileGet read a single
        ' byte. icount is Short, so a file longer than 32767 bytes overflows the loop counter.
        FileOpen(1, nf, OpenMode.Random, , , 1)
        Dim last_count As Object
        last_count = LOF(1)
        w99 = 1
        Dim icount As Short
        For icount = 1 To last_count
            Dim line_in As String
            Dim byte_in As Byte
            FileGet(1, byte_in, icount)

            line_in = Chr(byte_in)
            bline1(w99) = bline1(w99) + line_in
            ' Any byte below 13 other than 0 ends a line. A carriage return (13) therefore stays
            ' inside the line, while a line feed (10) splits it. bline1 holds lines only up to
            ' index 100.
            If Asc(line_in) < 13 And Asc(line_in) <> 0 Then w99 = w99 + 1
        Next

        FileClose(1)

        NUMBER = w99
        w99 = 0 ' it is better to read everything in that the end of file becaused of the length in the file
        skip = 0
        For w = 1 To NUMBER
            ' Only lines longer than 150 characters count as measurement steps. Shorter header
            ' lines are skipped.
            If Len(bline1(w)) > 150 Then
                w99 = w99 + 1
                ' From the tenth step on, every field is read one column further to the right.
                If w99 > 9 Then
                    skip = 1
                End If
                Dim temp As String
                temp = Mid(bline1(w), (5 + skip), 8)
                strip12(temp)
                felt(w99) = Val(temp)
                temp = Mid(bline1(w), (13 + skip), 7)
                strip12(temp)
                coredec(w99) = Val(temp)
                ' Negative declinations are wrapped into 0..360.
                If coredec(w99) < 0 Then
                    coredec(w99) = coredec(w99) + 360.0

                End If
                temp = Mid(bline1(w), (20 + skip), 6)
                strip12(temp)
                coreinc(w99) = Val(temp)

                temp = Mid(bline1(w), (25 + skip), 7)
                strip12(temp)
                geodec(w99) = Val(temp)
                If geodec(w99) < 0 Then
                    geodec(w99) = geodec(w99) + 360.0

                End If

                temp = Mid(bline1(w), (32 + skip), 6)
                strip12(temp)
                geoinc(w99) = Val(temp)

                temp = Mid(bline1(w), (59 + skip), 11)
                strip12(temp)
                itt(w99) = Val(temp) * 1000000.0
                DEC(w99) = geodec(w99)
                INC(w99) = geoinc(w99)
                Dim temp1 As Object
                Dim temp2 As Object

                temp1 = DEC(w99) * PIE
                temp2 = INC(w99) * PIE
                X5(w99) = Math.Cos(temp1) * Math.Cos(temp2) * itt(w99)
                Y5(w99) = Math.Sin(temp1) * Math.Cos(temp2) * itt(w99)
                Z5(w99) = Math.Sin(temp2) * itt(w99)
                a95(w99) = 1.0#

                comment(w99) = "2G"

            End If
        Next

        NUMBER = w99
        datlen = NUMBER
        TELL = 1
        normal = -1

        SAMPLE = nf
        strip(SAMPLE)
        ' The binary file supplies no orientation, so bedding is zero and the branch below always
        ' clears brike.
        rike = 0.0#
        dip = 0.0#
        brike = 0.0#
        bdip = 0.0#
        volume = 11.0
        range = 1.0#
        signal = 6.0#
        If bdip = 0 Then
            brike = 0
        Else

            bed_strike = brike
            bed_dip = bdip
            frmZij.Text5.Text = Str(bed_strike)
            frmZij.Text6.Text = Str(bed_dip)

        End If
        If NUMBER = 0 Then
            Dim temp As Object
            temp = "NO DATA WAS READ - CHECK DATA FORMAT"
            MsgBox(temp, MsgBoxStyle.OkOnly, "Error TRAP")

        End If
    End Sub
    ''' <summary>
    ''' Trims spaces, then drops leading characters with code 0 up to the first other character.
    ''' A field of blanks or NULs only comes back empty.
    ''' </summary>
    Sub strip12(ByRef test As String)
        test = (Trim(test))
        Dim w As Object
        w = Len(test)

        Dim pos As Object
        pos = 1
        Dim temp As Object

        While temp = 0 And w > 0
            temp = Asc(Mid(test, pos, 1))
            If temp = 0 Then
                test = Right(test, w - 1)
                w = w - 1

            Else
                pos = pos + 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Critical angle ycangle in degrees for n12 directions split into two groups with resultants
    ''' r1 and r2. A zero n12, r1 or r2 leaves ycangle unchanged.
    ''' </summary>
    Sub McFadden_McElhinny_1990(ByRef n12 As Object, ByRef r1 As Object, ByRef r2 As Object, ByRef ycangle As Object)
        Dim end_array, critical_value As Object
        If n12 = 0 Then GoTo exit_parametric_test
        If r1 = 0 Or r2 = 0 Then GoTo exit_parametric_test
        ' (N - R1 - R2)(R1 + R2)/(R1 R2) times (20^(1/(N-2)) - 1) gives 1 minus the cosine of the
        ' critical angle.
        end_array = (((n12 - r1 - r2) * (r1 + r2)) / (r1 * r2))
        end_array = end_array * ((20.0 ^ (1 / (n12 - 2))) - 1)
        critical_value = 1 - end_array
        ' This is arcsin in degrees, so 90 minus it is the arccos of critical_value. If
        ' critical_value lies outside -1..1, Math.Sqrt gets a negative number and ycangle becomes
        ' NaN.
        ycangle = Math.Atan(critical_value / Math.Sqrt((-critical_value * critical_value) + 1)) / PIE
        ycangle = 90 - ycangle

exit_parametric_test:
    End Sub
    ''' <summary>
    ''' Angle between two directions. The inputs are multiplied by deg and the result is divided by
    ''' it. So deg must be the factor that turns the input unit into radians (PIE for degrees), and
    ''' the result comes back in the input unit. This parameter hides the module-level deg.
    ''' </summary>
    Sub ARC(ByRef deg As Object, ByRef d1 As Object, ByRef i1 As Object, ByRef d2 As Object, ByRef i2 As Object, ByRef arcangle As Object)
        Dim x1, x2, y1, y2, z1, z2 As Object
        Dim temp As Double
        Call CARTESIAN22(d1 * deg, i1 * deg, x1, y1, z1, 1)
        Call CARTESIAN22(d2 * deg, i2 * deg, x2, y2, z2, 1)


        temp = ((x1 * x2) + (y1 * y2) + (z1 * z2))
        ' A dot product of 1 in size (or just above it by rounding) is caught here, before sqrt(1 -
        ' temp^2) becomes zero or has no value in the division below: equal directions are 0
        ' apart, opposite ones 180 degrees (pi in radians).
        If System.Math.Abs(temp) >= 1 Then
            arcangle = 0
            If temp < 0 Then arcangle = pi / deg
            GoTo exit_arc
        End If
        ' pi/2 minus the arcsin is the arccos, in radians.
        arcangle = (-Math.Atan(temp / Math.Sqrt(-temp * temp + 1)) + (pi / 2))
        arcangle = arcangle / deg
exit_arc:
    End Sub
    ''' <summary>
    ''' Angles are in radians, and TOTAL sets the vector length.
    ''' </summary>
    Sub CARTESIAN22(ByRef DEC As Object, ByRef INC As Object, ByRef X1 As Object, ByRef Y1 As Object, ByRef Z1 As Object, ByRef TOTAL As Object)
        X1 = TOTAL * Math.Cos(DEC) * Math.Cos(INC)
        Y1 = TOTAL * Math.Sin(DEC) * Math.Cos(INC)
        Z1 = TOTAL * Math.Sin(INC)
    End Sub
    ''' <summary>
    ''' Uses entries 1..N and returns the correlation R, slope B and intercept A. N of 1, or x
    ''' values that are all equal, make r0 zero, and Double division then gives NaN or Infinity
    ''' instead of an error.
    ''' </summary>
    Sub linear_Regression(ByVal N As Integer, ByVal xlg() As Double, ByVal ylg() As Double, ByRef R As Double, ByRef B As Double, ByRef A As Double)
        Dim x, Y, sxx, syy, sxy As Double
        Dim l As Integer
        x = 0.0
        Y = 0.0
        sxx = 0.0
        syy = 0.0
        sxy = 0.0
        For l = 1 To N
            x = x + xlg(l)
            sxx = sxx + xlg(l) * xlg(l)
            Y = Y + ylg(l)
            syy = syy + ylg(l) * ylg(l)
            sxy = sxy + xlg(l) * ylg(l)
        Next l
        Dim Q, r0, st As Double
        Q = sxy - x * Y / N
        r0 = sxx - x * x / N
        st = syy - Y * Y / N
        R = Q / Math.Sqrt(r0 * st)
        B = Q / r0
        A = (Y - (B * x)) / N

    End Sub

    ''' <summary>
    ''' Sets gridx and erow to the lowest and highest of grid's selected rows, counted from 1.
    ''' SelectedRows holds the rows newest first, not by row, so after a shift-click its first
    ''' row need not be an end of the block.
    ''' </summary>
    Sub selected_block(ByVal grid As DataGridView)
        gridx = grid.SelectedRows(0).Index + 1
        erow = gridx
        For Each rw As DataGridViewRow In grid.SelectedRows
            If rw.Index + 1 < gridx Then gridx = rw.Index + 1
            If rw.Index + 1 > erow Then erow = rw.Index + 1
        Next
    End Sub
End Module
