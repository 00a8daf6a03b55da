' Holds the program's shared state for demagnetization data and the routines that read, convert,
' fit, test and save it. Readers (open_type picks the file, open_file dispatches on the Form code,
' free_import and read2g parse) fill the step arrays, set NUMBER and datlen, and reset TELL to 1.
' Each step has a step value, core and geographic directions, an intensity, and Cartesian
' components X5/Y5/Z5 built from the working DEC/INC. Fits kept in Atell and xtell/ytell/ztell are
' drawn onto frmZij.MDraw and written out by the save routines, while fisher, Mcfad and vgp work
' on directions. PIE is assigned only in set_defaults, so it must run before any reader; otherwise
' every angle multiplies by zero.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices

Module IAPDW1
	' DESCRIPTION OF THE MODULE
	' ***************************************************************************************
	'
	' THIS MODULE CONTAINS THE MAIN BODY OF VARIABLES DEFFINED
	'
	'****************************************************************************************

	Public SAMPLE As String
	''' <summary>
	''' One-letter file format code that open_type and open_file branch on: "f", "o", "g", "a" and
	''' "c" each pick a parser, and any other value falls to the default reader in open_file.
	''' save_file and save_defaults also write it.
	''' </summary>
	Public Form As String
	''' <summary>
	''' Which direction set change_system copies into DEC/INC: 0 core, 1 geographic, 2 tectonic.
	''' Every reader sets it to 1 because each one loads geographic directions into DEC/INC.
	''' </summary>
	Public co_system As Short
	Public site As Object
	''' <summary>
	''' With one As clause, all four of these are Single. rike/dip are read from file headers;
	''' brike/bdip hold bedding, and a nonzero bdip is copied into bed_strike/bed_dip.
	''' </summary>
	Public brike, rike, dip, bdip As Single
	Public TITLE As String
	''' <summary>
	''' pi and PIE are set once in set_defaults; PIE is the degrees-to-radians factor (pi/180) that
	''' every conversion in this module multiplies by.
	''' </summary>
	Public signal, volume, range, pi, PIE As Single
	''' <summary>
	''' Count of steps loaded by the last reader; loops over the step arrays run from 1 to datlen.
	''' </summary>
	Public NUMBER, datlen As Short
	''' <summary>
	''' Full path of the chosen data file; open_type sets it to an empty string when the dialog is
	''' cancelled, and save_file writes back to it.
	''' </summary>
	Public nf As String
	Public deg As Object
	''' <summary>
	''' Step arrays take indices 0..250, but every reader fills them from 1, so a file with more
	''' than 250 steps overruns them and raises an error in the reader.
	''' </summary>
	Public felt(250), geodec(250), geoinc(250), itt(250), a95(250) As Single
	''' <summary>
	''' X5/Y5/Z5 are the Cartesian components of DEC/INC scaled by intensity itt; vsub subtracts
	''' them to get the vector removed between two steps.
	''' </summary>
	Public coredec(250), coreinc(250), DEC(250), INC(250), X5(250), Y5(250), Z5(250) As Single
	Public comment(250) As String
	Public tecdec(250) As Object
	Public tecinc(250) As Object
	Public tcancel As Short
	Public filename_iap As Object
	Public filename_sbc As Object
	Public dismode As Short
	Public dislogic As Short
	Public comm As String
	Public location As String
	Public comp As String
	Public bed_strike As Single
	Public bed_dip As Single
	Public key_edit As Short
	Public sitefilter As String
	Public compfilter As String
	Public XTT(250) As Object
	Public yTT(250) As Object
	Public ZtT(250) As Object
	Public ex(250) As Object
	''' <summary>
	''' Per-fit records for fits 1..TELL-1. The rows read in this module are 1 to 4 and 6 (saved
	''' values), 2 (a value above 9000 with anch = 2 forces a zero intercept in line_fit) and 10/11
	''' (the first and last step of the fit).
	''' </summary>
	Public Atell(11, 20) As Object
	Public ctell(11, 20) As Object
	''' <summary>
	''' Two end points per fit (index 1 and 2) that lnf_fit scales by the first step's intensity and
	''' draws.
	''' </summary>
	Public xtell(2, 20) As Object
	Public ytell(2, 20) As Object
	Public ztell(2, 20) As Object
	Public temp As Object
	Public hp(250) As String
	Public hpdec(1000) As Object
	Public hpinc(1000) As Object
	''' <summary>
	''' Directions fed to fisher and polar_stereo; index i here lines up with line_comp, line_loc
	''' and line_mad at the same index in filter_line.
	''' </summary>
	Public fDEC(1000), fINC(1000) As Single
	''' <summary>
	''' Per-line metadata for saved fits; filter_line tests line_comp, line_loc and line_mad against
	''' the three text filters.
	''' </summary>
	Public line_from(1000) As Object
	Public line_to(1000) As Object
	Public line_mad(1000) As Single
	Public samp(1000) As String
	Public line_loc(1000) As String
	Public line_strike(1000) As Single
	Public line_dip(1000) As Single
	Public line_comp(1000) As String
	Public line_comm(1000) As String
	Public stat_n(1000) As Short
	Public stat_r(1000) As Single
	Public stat_k(1000) As Single
	''' <summary>
	''' One record's fields for free_import; the *_col settings are indexes into it, so they must
	''' lie in 1..data_lines to point at a field read for the current record.
	''' </summary>
	Public datafree(50)
	Public Iapd_Start_Path As String
	''' <summary>
	''' Plot coordinates: line_fit fits Yy (and zz, swapped into Yy) against Xx, and polar_stereo
	''' writes its projected points into Xx/Yy.
	''' </summary>
	Public Xx(1000), Yy(1000), zz(1000), i(1000), d(1000)
	Public tcdec(300) As Single
	Public tcinc(300) As Single
	Public tcstrike(300) As Single
	Public tcdip(300) As Single
	Public tcsamp(300) As String
	Public XDEC(300, 20) As Single
	Public YDEC(300, 20) As Single
	Public tca(300) As Object
	Public tck(300) As Object
	Public tcr(300) As Object
	Public tcalfa(300) As Object
	''' <summary>
	''' Critical-value table filled by student_test for indices 1..100; indices above 100 stay
	''' unset.
	''' </summary>
	Public ftest(110) As Object
	Public lfrho(100) As Single
	Public lfaicp(100) As Single
	Public madset As Single
	Public auto_fit As Boolean
	Public origo As Boolean
	Public vect As Short
	Public sb As Object
	Public anch As Object
	Public sa As Object
	''' <summary>
	''' Next free fit slot: 1 means no fits, so the fit loops run over 1..TELL-1 and each reader
	''' resets it to 1.
	''' </summary>
	Public TELL As Object
	Public savelines As String
	''' <summary>
	''' Screen offsets added to fitted and projected points before drawing, so a point at (0, 0)
	''' lands on (xcenter, ycenter).
	''' </summary>
	Public xcenter As Object
	''' <summary>
	''' Projection setting; lnf_fit rotates its horizontal points when it is 270, and set_defaults
	''' starts it at 180.
	''' </summary>
	Public proj As Object
	''' <summary>
	''' Drawing scale: lnf_fit multiplies fit end points by 100 * fac.
	''' </summary>
	Public fac As Object
	Public ycenter As Object
	Public normal As Short
	Public showtext As Short
	Public hpon As Short
	Public MX As Object
	Public my_Renamed As Object
	Public zmode As Object
	Public line_printer As Short
	''' <summary>
	''' gridx and erow receive the first and last selected grid rows from selected_block.
	''' </summary>
	Public gridy As Integer
	Public gridx As Integer
	Public frow As Integer
	Public erow As Integer
	Public RowNumbers As Integer
	Public hstop As String
	Public hpar As String
	Public hsize As String
	Public hdat As String
	Public hfile As String
	Public hpen As Object
	Public hSPEED As Object
	Public hpycenter As Short
	Public hpxcenter As Short
	Public hpradius As Short
	Public hbaud As String
	Public hport As String
	Public HPGL_Renamed As String
	Public display_error As Short
	Public spool_printer As Short
	Public flen As Integer
	Public alfa_show As Short
	Public fishname As Object
	''' <summary>
	''' Text threshold for filter_line: a line passes only if its line_mad is below Val of this
	''' text.
	''' </summary>
	Public AlfaFilter As String
	Public yscenter As Object
	Public xscenter As Object
	Public radius As Object
	Public greatdec, greatinc As Single
	Public hoffman As Short
	Public folding As Boolean
	Public tlen As Integer
	Public kmax As Object
	Public kmin As Object
	Public fold_test As Boolean
	Public limb As Short
	Public plungestrike, plungefall As Single
	Public result As String
	Public CriticalValue As Double
	Public RowSelected, ColSelected, suppress As Integer
	Public lftall As Short
	Public direct As String
	Public dec_col As Object
	Public data_lines As Object
	Public header_lines As Object
	Public felt_col As Object
	Public inc_col As Object
	Public coreinc_col As Object
	Public coredec_col As Object
	Public alfa_col As Object
	Public int_col As Object
	Public bottom_lines As Object
	''' <summary>
	''' IP1 to IP3 are persisted by save_defaults/open_defaults, and the "c" reader overwrites them
	''' from its second header line.
	''' </summary>
	Public IP3, IP1, IP2, IP4 As Short
	Public coreToGeo As String
	Public Ceed_Header1 As String
	Public Ceed_Header2 As String
	Public Ceed_Header3 As String
	Public aldus As String
	Public lotus As String
	''' <summary>
	''' One-character buffer for read2g; each FileGet with record length 1 fills it with a single
	''' byte of the file.
	''' </summary>
	Public RECCON As CONNEW

	''' <summary>
	''' The fixed length of one Char lets FileGet read exactly one record of length 1 into g2.
	''' </summary>
	Public Structure CONNEW
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Public g2() As Char
	End Structure

	''' <summary>
	''' Parameters given defaults in set_defaults; their only other use in this module is being
	''' assigned there.
	''' </summary>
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

	Public Sub open_type()

		' Sets nf to the chosen file path, or to an empty string on cancel; open_file then reads
		' nf with the parser picked by the same Form code.
		Dim CD1 As New OpenFileDialog

		CD1.Title = "Open Demagnetization File"


		' The free format opens its own dialog inside free_import, so this branch returns before
		' CD1 is shown; free_import runs only when frmImp leaves tcancel at 0.
		If Form = "f" Then
			frmImp.ShowDialog()
			If tcancel = 0 Then free_import()
			Exit Sub
		ElseIf Form = "o" Then
			With CD1
				.Filter = "Supported Formats|*.dat|NGU and Oxford Demag Files (*.dat)|*.dat"
				.FileName = "*.dat"

			End With
		ElseIf Form = "g" Then
			With CD1
				.Filter = "Supported Formats|*.dat|2G Binary Demag Files (*.dat)|*.dat"
				.FileName = "*.dat"

			End With
		ElseIf Form = "a" Then
			With CD1
				.Filter = "Supported Formats|*.dat|Arhus Demag Files (*.txt)|*.txt"
				.FileName = "*.txt"


			End With
		ElseIf Form = "c" Then
			With CD1
				.Filter = "Supported Formats|*.dat|CEED Demag Files (*.rs3)|*.rs3"
				.FileName = "*.rs3"

			End With
		Else

			With CD1
				.Filter = "Supported Formats|*.dat|Bergen Demag Files (*.d)|*.d"
				.FileName = "*.d"

			End With
		End If
		If CD1.ShowDialog() = DialogResult.OK Then
			nf = CD1.FileName
		Else
			nf = ""
		End If

		CD1.Dispose()


	End Sub

	Public Sub change_system()
		Dim i As Object
		Dim tilt As Object
		Dim conplane As Object

		' Copies the chosen direction set into DEC/INC for steps 1..datlen, then rebuilds X5/Y5/Z5
		' from it. A co_system outside 0..2 leaves DEC/INC as they were but still recomputes the
		' components.
		For i = 1 To datlen
			If co_system = 1 Then
				DEC(i) = geodec(i)
				INC(i) = geoinc(i)
			ElseIf co_system = 0 Then
				DEC(i) = coredec(i)
				INC(i) = coreinc(i)
			ElseIf co_system = 2 Then
				DEC(i) = tecdec(i)
				INC(i) = tecinc(i)
			End If

			'TILT CORRECTION
			tilt = DEC(i) * PIE
			' Declination is measured from the x axis and inclination up from the x-y plane, each
			' component scaled by intensity. Example: DEC 90, INC 0, itt 2 gives X5 ≈ 0, Y5 = 2,
			' Z5 = 0.
			conplane = INC(i) * PIE

			X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
			Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
			Z5(i) = Math.Sin(conplane) * itt(i)
		Next

	End Sub




	Public Sub convert(ByRef xsmin As Object, ByRef xsmax As Object, ByRef ysmin As Object, ByRef ysmax As Object, ByRef upmin As Object, ByRef upmax As Object, ByRef vpmin As Object, ByRef vpmax As Object, ByRef X As Object, ByRef Y As Object)
		' Linear map of X from upmin..upmax onto xsmin..xsmax, and of Y from vpmin..vpmax onto
		' ysmin..ysmax, written back through ByRef. Example: X = 5 with 0..10 mapped onto 100..300
		' gives 200. Equal bounds divide by zero.
		X = (X - upmin) / (upmax - upmin) * (xsmax - xsmin) + xsmin
		Y = (Y - vpmin) / (vpmax - vpmin) * (ysmax - ysmin) + ysmin

	End Sub
	Public Sub set_defaults()
		' DESCRIPTION OF THE SUBROUTINE
		' ****************************************************************************************
		'
		' This Subroutine set the initial values of the variables at start
		'
		'****************************************************************************************

		' **********************************************************
		' * One time declaration of many Variables
		' *
		' ***********************************************************


		Form = "o" 'OXFORD POINTER
		' Atan(1) is pi/4, so this gives pi; PIE ≈ 0.0174533 converts degrees to radians and deg ≈
		' 57.2958 converts back.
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
		coreToGeo = "NGUcore"
		fold_test = False
		aldus = "C:\Corel\Graphics8\programs\coreldrw.exe"
		lotus = "\flw\flw.exe"

		' OXFORD ARRAY FORMAT DEFAULTS
		header_lines = 1
		data_lines = 8
		felt_col = 1
		dec_col = 3
		inc_col = 4
		int_col = 2
		alfa_col = 0
		coredec_col = 0
		coreinc_col = 0
		bottom_lines = 0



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


		Dim spalt As Object
		Dim IAX As Object



		IAX = 1 - spalt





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
		' Runs last so that values from the settings file override the defaults above; items the
		' file does not supply keep these values.
		Call open_defaults()
	End Sub

	Public Sub filter_line(ByRef ok As Object, ByRef w99 As Object)
		Dim test As Object


		' ok starts True and each active filter may clear it. A blank filter text turns that
		' filter off.
		ok = True
		If Trim(compfilter) <> "" Then
			' InStr searches for the line's component inside the filter text, so a filter of "a,b"
			' passes a component "B". The non-blank check is needed because InStr with an empty
			' search string returns 1 and would pass every line.
			test = InStr(Trim(LCase(compfilter)), Trim(LCase(line_comp(w99))))
			If test <> 0 And Trim(line_comp(w99)) <> "" Then
				ok = True
			Else
				ok = False
				Exit Sub
			End If
		End If
		If Trim(sitefilter) <> "" Then
			' Same containment test as the component filter, applied to the line's location.
			test = InStr(Trim(LCase(sitefilter)), Trim(LCase(line_loc(w99))))
			If test <> 0 And Trim(line_loc(w99)) <> "" Then
				ok = True
			Else
				ok = False
				Exit Sub
			End If
		End If

		If Trim(AlfaFilter) <> "" Then
			' Example: AlfaFilter "10" passes line_mad 9.5 and rejects 12. This test runs only
			' when the earlier filters passed, since they exit on failure.
			If Val(line_mad(w99)) < Val(AlfaFilter) Then
				ok = True
			Else
				ok = False
			End If
		End If

	End Sub
	''' <summary>
	''' flen is ByRef. On return it holds the number of directions that passed filter_line, not
	''' the count passed in.
	''' </summary>
	Public Sub fisher(ByRef flen As Object, ByRef mdec As Object, ByRef minc As Object, ByRef alfa As Object, ByRef kappa As Object, ByRef r As Object, ByRef pal As Object, ByRef temp As Object)
		' FISHER STATISTIC


		Dim dec, x, inc, y, z, Rplane, RxyPLANE, T, FACTOR As Object
		Dim T1, fishone, fishfin, halfangle As Object
		Dim ok As Short
		Dim i As Object

		' Errors inside the statistics are ignored and execution carries on with the next
		' statement.
		On Error Resume Next

		temp = 0
		x = 0
		y = 0
		z = 0

		temp = 0 'CLOSE LOOP (TEMP IS THE NUMBER OF UNIT VEKTORES)
		' Sums unit vectors of the directions that pass filter_line; temp counts them, and index i
		' is shared by fDEC/fINC and the line_* arrays.
		For i = 1 To flen
			filter_line(ok, i)
			If ok = True Then
				dec = fDEC(i) * PIE
				inc = fINC(i) * PIE

				x = x + Math.Cos(dec) * Math.Cos(inc)
				y = y + Math.Sin(dec) * Math.Cos(inc)
				z = z + Math.Sin(inc)
				temp = temp + 1
			End If
		Next
		flen = temp 'CLOSE LOOP (TEMP IS THE NUMBER OF UNIT VEKTORES)

		' R is the length of the summed unit vectors, so 0 ≤ R ≤ N; values near N mean tightly
		' grouped directions.
		R = Math.Sqrt(x * x + y * y + z * z) ' RESULTANT
		Rplane = Math.Sqrt(x * x + y * y) ' PLANE RESULTANT




		' kappa = (N - 1) / (N - R). For example, N = 10 and R = 9.8 give kappa = 45. Identical
		' directions (R = N) and one direction (whose R may round a little away from 1) give 99999
		' in place of infinity.
		If flen - R = 0 Or flen = 1 Then
			kappa = 99999.0#
		Else
			kappa = (flen - 1) / (flen - R)
		End If

		' A halfangle of 0.05 gives the 95% cone. T1 is the cosine of the cone angle: 1 - (N -
		' R)/R * ((1/0.05)^(1/(N-1)) - 1). Example: N = 10 and R = 9.8 give 20^(1/9) ≈ 1.395, T1 ≈
		' 0.992 and alfa ≈ 7.3 degrees.
		halfangle = 0.05 'IAPD DEFAULTS
		If R = flen Or flen = 1 Then
			alfa = 0
		Else

			T1 = (1 - ((flen - R) / R * ((1 / halfangle ^ (1 / (flen - 1))) - 1)))
			' An |T1| above 1 has no real arccosine, and the cone is reported as 180 degrees.
			If Math.Abs(T1) > 1 Then
				alfa = 180
			Else

				' Arccosine written as pi/2 - atan(T1 / sqrt(1 - T1²)), then turned into degrees.
				' T1 = 1 cannot reach here, because R = N is handled above.
				alfa = (Math.PI * 0.5) - Math.Atan(T1 / Math.Sqrt(1 - T1 * T1))
				alfa = alfa * 90 / (Math.PI / 2)
			End If
		End If



		' With no direction passing the filters, every output is zeroed; this also overrides the
		' kappa and alfa set above for that case.
		If temp = 0 Then
			mdec = 0
			minc = 0
			alfa = 0
			kappa = 0
			R = 0
			pal = 0
			Exit Sub
		End If



		' The tiny x and Rplane values keep the atan divisions finite for vectors lying on the y
		' axis or pointing straight up or down.
		If x = 0 Then
			x = 0.00000000001#
		End If
		' Atan returns -90..90, and the additions move the result into the right quadrant.
		' Example: x = -1 and y = -1 give 45 + 180 = 225.
		mdec = Math.Atan(y / x) / PIE
		If x < 0 And y < 0 Then mdec = mdec + 180
		If x < 0 And y > 0 Then mdec = mdec + 180
		If x > 0 And y < 0 Then mdec = mdec + 360
		If Rplane = 0 Then
			Rplane = 0.00000000001#
		End If
		minc = Math.Atan(z / Rplane) / PIE

		' Dipole relation tan(I) = 2 tan(latitude). Example: minc 60 gives atan(0.866) ≈ 40.9
		' degrees.
		pal = Math.Atan(0.5 * Math.Tan(minc * PIE)) / PIE
	End Sub
	Public Sub free_import()

		' THIS SUBROUTINE ALLOWS TO IMPORT DATA NOT CONFORMING WITH THE
		' SUPPPORTED FORMATS IN IAPD2008. THE DEFFAULT COMES FROM THE OXFORD AND
		' NGU STANDARDS. BUT THEY CAN ALSO COME FROM CEED OR EXCEL SHEETS
		' ASSUMING A CORRECT CONVERSION TO TXT OR ASCI FILE

		Dim j As Object
		Dim i As Object
		Dim t As String
		Dim data_end As Long


		Try
			frmMain.CMDialog1Open.Filter = ("Datafiles (*.*)|" & "*.*")
			frmMain.CMDialog1Open.Filter = ("Datafiles (*.*)|" & "*.*")
			frmMain.CMDialog1Open.FilterIndex = 1
			frmMain.CMDialog1Open.FilterIndex = 1
			frmMain.CMDialog1Open.FileName = "*.*"
			frmMain.CMDialog1Open.FileName = "*.*"
			' Cancelling leaves all data and settings untouched.
			If frmMain.CMDialog1Open.ShowDialog() <> DialogResult.OK Then Exit Sub
			nf = frmMain.CMDialog1Open.FileName
			' Imported directions are taken as geographic, matching the copy of geodec into
			' DEC/INC below.
			co_system = 1

			FileOpen(1, nf, OpenMode.Input)

			' The data end where the last bottom_lines lines of the file begin.
			data_end = 0
			' The first pass only counts lines; Seek(1, 1) then rewinds to the first byte for the
			' second pass.
			While Not EOF(1)
				t = LineInput(1)
				data_end = data_end + 1
			End While
			Seek(1, 1)
			For j = 1 To data_end - bottom_lines
				t = LineInput(1)
			Next
			data_end = Seek(1)
			Seek(1, 1)

			' Skips the header lines; TITLE keeps the last one read.
			For j = 1 To header_lines
				TITLE = LineInput(1)
			Next


			i = 1
			' READ DATA AND SEARCH FOR AND SPECIFIED MARKERS AND VALUES

			While Not EOF(1) And Seek(1) < data_end
				' READ AND BREAK A LINE OF DATA
				For j = 1 To data_lines
					' Input reads delimited fields, not lines, so one record is data_lines fields
					' wherever the line breaks fall.
					Input(1, datafree(j)) ' BREAK LINE INTO ITS ELEMTS
					' NOTE VARIABLES DEC(i) and inc(i) ARE UNRELIABLE

				Next

				' SAVE THE RIGHT BREAKED FORMAT IN proffered FORMAT
				felt(i) = datafree(felt_col)
				coredec(i) = 0 'THIS IS NOT MUCH USED>WE HAVE TO USE GEO
				coreinc(i) = 0
				geodec(i) = datafree(dec_col)
				geoinc(i) = datafree(inc_col)
				itt(i) = datafree(int_col)

				If alfa_col <> 0 Then a95(i) = datafree(alfa_col) 'involve alfa
				If coredec_col <> 0 Then coredec(i) = datafree(coredec_col)
				If coreinc_col <> 0 Then coreinc(i) = datafree(coreinc_col)

				' WORK WITH PROFERRED FORMAT FROM NOW
				DEC(i) = geodec(i)
				INC(i) = geoinc(i)

				'TILT CORRECTION
				Dim tilt As Object
				Dim conplane As Object
				tilt = DEC(i) * PIE
				conplane = INC(i) * PIE


				X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
				Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
				Z5(i) = Math.Sin(conplane) * itt(i)

				' READ NEXT
				i = i + 1
			End While

			' i has been advanced once past the last record read.
			NUMBER = i - 1
			datlen = NUMBER
			' Resets the fit count, because fits on the previous data no longer apply.
			TELL = 1

			For j = 1 To bottom_lines
				t = LineInput(1)
			Next

			FileClose(1)
			' TO ALLOW RE_SAVE
			SAMPLE = nf
			' Shows the imported table unless frmTable is already open as a modal dialog.
			If Not frmTable.Modal Then frmTable.ShowDialog()
		Catch
			' The steps read before the error are kept, and the user is told.
			If i > 0 Then NUMBER = i - 1
			datlen = NUMBER
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		' FileClose without arguments closes every open file, so handle 1 is closed on the error
		' path too.
		FileClose()
	End Sub


	' THIS SUBROUTINE ADDS A CENTER TO DEMAG DIFF VECTOR LOCI ( IAPD1 FORMAT)
	Public Sub line_fit()


		' For each stored fit j, does a least-squares fit of Yy on Xx over steps Atell(10,
		' j)..Atell(11, j) and draws it between the first and last x; it then swaps zz into Yy,
		' fits and draws the vertical projection the same way, and restores Yy.
		Dim alfa As Object

		Dim alfa_from As Short

		Dim alfa_to As Short
		Dim residual As Object
		Dim resvar As Object
		Dim i As Object
		Dim k As Object
		Dim intercept As Object
		Dim slope As Object
		Dim R1 As Object
		Dim RX1 As Object
		Dim RY1 As Object
		Dim Est_score As Object
		Dim Rx2 As Object


		' TELL below 2 means no fits are stored.
		If TELL < 2 Then Exit Sub



		Dim Sx As Object, Sx2 As Object, Sy2 As Object, Sxy As Object
		Dim N As Object
		Dim dN As Object
		Dim ra(1000) As Object
		Dim sumx, sumy As Object
		Dim t1, t2 As Object
		Dim startVG As Object
		Dim temp1 As Object
		Dim var As Object, vartemp As Object
		Dim j As Object
		Dim ralpha As Object


		For j = 1 To (TELL - 1) 'ENCANCE FOR FUTURE COMPATIBILITY (TOTAL N8umber of LINES)

			alfa = Atell(3, j) * PIE 'A1TELL HOLD A1 TO Z2(fixed width variable) OTHERWISE IMPLIED
			ralpha = Atell(4, j) * PIE
			alfa_from = Atell(10, j) 'FIX FROM THE SAMPtELL sub ROUTINE wich holds alfa_from and
			alfa_to = Atell(11, j) 'TO for the tell#
			sumx = 0
			Sx2 = 0
			sumy = 0
			Sy2 = 0
			Sxy = 0
			N = 0
			For i = alfa_from To alfa_to
				sumx = sumx + Xx(i)
				Sx2 = Sx2 + Xx(i) * Xx(i)
				sumy = sumy + Yy(i)
				Sy2 = Sy2 + Yy(i) * Yy(i)
				Sxy = Sxy + Xx(i) * Yy(i)
				N = N + 1
			Next
			Sx = Sxy - sumx * sumy / N
			var = Sx2 - sumx * sumx / N
			vartemp = Sy2 - sumy * sumy / N
			' The 0.0001 keeps the square root away from zero when one coordinate does not vary
			' over the fitted steps.
			R1 = Sx / Math.Sqrt(var * vartemp + 0.0001) ' ESTIMATE THE "OBSERVED" VALUE
			' THIS IS SOSITIVE IF THEY POINT IN THE SAME DIRECTION

			slope = Sx / var
			' The intercept is mean y minus slope times mean x. Example: points (0,1), (1,3),
			' (2,5) give Sx = 4, var = 2, slope 2 and intercept 1.
			intercept = (sumy - slope * sumx) / N
			t1 = sumx / N
			t2 = sumy / N

			' Two points fit exactly, so the residual is 0; otherwise it is the standard error of
			' the slope, sqrt(resvar / var).
			If N = 2 Then
				residual = 0
			Else
				resvar = (vartemp - Sx * Sx / var) / (N - 2)
				If resvar <= 0 Then
					residual = 0
				Else
					residual = Math.Sqrt(resvar / var)
				End If
			End If

			' Forces the line through the plot origin (before the centre offset) for fits flagged
			' above 9000 when anch is 2.
			If Atell(2, j) > 9000 And anch = 2 Then
				intercept = 0
			End If
			dN = N

			startVG = Xx(alfa_from)
			RY1 = intercept + slope * startVG
			temp1 = Xx(alfa_to)
			RX1 = intercept + slope * temp1
			startVG = startVG + xcenter
			RY1 = RY1 + ycenter
			temp1 = temp1 + xcenter
			RX1 = RX1 + ycenter
			' DRAW LINE FROM CENTER TO VG
			frmZij.MDraw.AddObject(1, Int(startVG), Int(RY1), Int(temp1), Int(RX1))

			' ra keeps the horizontal y values so the second fit can use zz through the same Yy
			' code; they are copied back at the loop below.
			For k = alfa_from To alfa_to

				ra(k) = Yy(k)
				Yy(k) = zz(k)
			Next
			sumx = 0
			Sx2 = 0
			sumy = 0
			Sy2 = 0
			Sxy = 0
			N = 0
			For i = alfa_from To alfa_to
				sumx = sumx + Xx(i)
				Sx2 = Sx2 + Xx(i) * Xx(i)
				sumy = sumy + Yy(i)
				Sy2 = Sy2 + Yy(i) * Yy(i)
				Sxy = Sxy + Xx(i) * Yy(i)
				N = N + 1
			Next
			Sx = Sxy - sumx * sumy / N
			var = Sx2 - sumx * sumx / N
			vartemp = Sy2 - sumy * sumy / N
			R1 = Sx / Math.Sqrt(var * vartemp + 0.0001) ' ESTIMATE THE "OBSERVED" VALUE

			slope = Sx / var
			intercept = (sumy - slope * sumx) / N
			t1 = sumx / N
			t2 = sumy / N
			If N = 2 Then
				residual = 0
			Else
				resvar = (vartemp - Sx * Sx / var) / (N - 2)
				If resvar <= 0 Then
					residual = 0
				Else
					residual = Math.Sqrt(resvar / var)
				End If
			End If
			dN = N
			' The restore must run before the next fit, because later fits and drawing read Yy.
			For k = alfa_from To alfa_to
				Yy(k) = ra(k)
			Next

			If Atell(2, j) > 9000 And anch = 2 Then
				intercept = 0
			End If

			startVG = Xx(alfa_from)
			Est_score = intercept + slope * startVG
			temp1 = Xx(alfa_to)
			Rx2 = intercept + slope * temp1

			startVG = startVG + xcenter
			Est_score = Est_score + ycenter
			temp1 = temp1 + xcenter
			Rx2 = Rx2 + ycenter
			frmZij.MDraw.AddObject(1, Int(startVG), Int(Est_score), Int(temp1), Int(Rx2))

		Next 'NEXT J WHICH IS THE LOOP FOR THE TELL#
	End Sub


	Public Sub lnf_fit()
		Dim n, Y1, X1, Z1, Z2, x2, y2 As Object
		Dim W9 As Short
		Dim w As Object
		' Plot n spokes

		If TELL < 2 Then Exit Sub

		' Scale w = 100 * fac, divided by the first step's intensity, so points are drawn relative
		' to itt(1). Example: fac 30 and xtell = 0.5 * itt(1) give 1500 units from xcenter.
		n = 100
		w = n * fac

		For W9 = 1 To TELL - 1

			X1 = (xtell(1, W9) * w) / itt(1)
			Y1 = (ytell(1, W9) * w) / itt(1)
			x2 = (xtell(2, W9) * w) / itt(1)
			y2 = (ytell(2, W9) * w) / itt(1)
			Z1 = (ztell(1, W9) * w) / itt(1)
			Z2 = (ztell(2, W9) * w) / itt(1)
			' With proj 270 the horizontal points are rotated: the new x is y and the new y is -x;
			' the vertical line keeps the unrotated z.
			If proj = 270 Then
				Y1 = ((-1) * xtell(1, W9) * w) / itt(1)
				X1 = (ytell(1, W9) * w) / itt(1)
				y2 = (-1 * xtell(2, W9) * w) / itt(1)
				x2 = (ytell(2, W9) * w) / itt(1)

			End If


			X1 = X1 + xcenter
			Y1 = Y1 + ycenter
			x2 = x2 + xcenter
			y2 = y2 + ycenter
			' The first line is the horizontal projection (x, y); the second shares the same x
			' values and uses z for the vertical projection.
			frmZij.MDraw.AddObject(1, Int(X1), Int(Y1), Int(x2), Int(y2))
			' line to intersection plane
			Z1 = Z1 + ycenter
			Z2 = Z2 + ycenter
			frmZij.MDraw.AddObject(1, Int(X1), Int(Z1), Int(x2), Int(Z2))
		Next

	End Sub


	Public Sub Mcfad(ByRef n1 As Object, ByRef r1 As Object, ByRef k1 As Object, ByRef n2 As Object, ByRef r2 As Object, ByRef k2 As Object, ByRef r3 As Object, ByRef result As String)
		Dim chi As Object
		Dim CHISCORE As Object
		Dim nrr As Object
		Dim no2 As Object
		Dim t1 As Object
		Dim t2 As Object
		Dim denom As Object
		Dim n12 As Object

		' The result stays "Input Error" when any count, resultant or kappa is zero, and also when
		' chi equals the critical value exactly, since neither branch below then runs.
		result = "Input Error"
		If n1 = 0 Or n2 = 0 Then Exit Sub
		If r1 = 0 Or r2 = 0 Then Exit Sub
		If k1 = 0 Or k2 = 0 Then Exit Sub
		If r3 = 0 Then Exit Sub

		n12 = n1 + n2
		' The critical value is 20^(1/(N-2)) - 1, where 20 = 1/0.05 gives 95%. Example: n1 + n2 =
		' 10 gives 20^(1/8) - 1 ≈ 0.454.
		CHISCORE = 20 ^ (1 / (n12 - 2)) - 1
		no2 = k2 / k1
		nrr = no2 * ((r1 + r2) ^ 2 - r3 ^ 2)
		t2 = 2 * (n1 - r1 + no2 * (n2 - r2))
		t1 = r1 + no2 * r2
		denom = t1 * t2
		' The statistic weights the second set by k2/k1: ((R1 + R2)² - R3²) compared against (R1 +
		' w R2) * 2 (n1 - R1 + w (n2 - R2)), with w = k2/k1.
		chi = nrr / denom

		If chi > CHISCORE Then
			result = "Do NOT share a common mean at 95% confidence"
		ElseIf CHISCORE > chi Then
			result = "Share a common mean at 95% confidence"
		End If
	End Sub

	Public Sub open_defaults()
		Dim path, tlf As String
		Dim t As Object
		Try
			' Dir returns an empty string when the settings file is absent, and then all defaults
			' stay.
			path = Dir(Iapd_Start_Path & "\iapdw.set", vbNormal)
			If path <> "" Then
				FileOpen(3, Iapd_Start_Path & "\iapdw.set", OpenMode.Input)
				' The order of these reads must match the writes in save_defaults item for item; a
				' read error drops to Catch, keeping the items already read.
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
				Input(3, tlf)
				Input(3, t)
				FileClose(3)
			End If
		Catch
		End Try
		' Closes every open file, not just handle 3, so this must not be called while another file
		' is being read.
		FileClose()
	End Sub

	Public Sub open_file()

		' SUBROUTINE OPEN_FILE
		' ****************************************************************************************
		'
		' THIS SUBROUTINE KEEPS TRACK OF THE CHOICE OF MAGNETISATION FILE FORMAT
		' 1 ( ENGLISK  CURRENTLY RUNING )
		' 2 (NGU VECOS IN AUTOMATIC DATA ARRANGEMENT MODE)
		'
		'****************************************************************************************


		Dim i As Short
		Dim Final As Object
		Dim pos As Object
		Dim K2 As Object
		Dim ok11 As Object


		' A read error closes file 1 and goes on to the caller.
		On Error GoTo read_error
		' Each format code jumps to its own parser; the code after these tests reads the default
		' format.
		If Form = "o" Then GoTo OXFORD
		If Form = "c" Then GoTo Ceed
		If Form = "a" Then GoTo Arhus
		If Form = "f" Then Exit Sub ' free_import in open_type has read the file
		If Form = "g" Then
			read2g()
			Exit Sub
		End If
		co_system = 1
		' /************************************
		' ' GENERAL OPEN UP FILE BRACKET
		' '************************************


		FileOpen(1, nf, OpenMode.Input)
		' Default format: sample, site, strike and dip, then five fields per step: step,
		' declination, inclination, intensity and a95.
		Input(1, SAMPLE)
		Input(1, site)
		Input(1, rike)
		Input(1, dip)
		TITLE = SAMPLE & "  " & Str(site) & "  " & Str(rike) & " " & Str(dip)
		i = 1
		While Not EOF(1)
			Input(1, felt(i))
			Input(1, geodec(i))
			Input(1, geoinc(i))
			Input(1, itt(i))
			Input(1, a95(i))
			coredec(i) = 0
			coreinc(i) = 0
			DEC(i) = geodec(i)
			INC(i) = geoinc(i)
			coredec(i) = 0
			coreinc(i) = 0
			'TILT CORRECTION
			Dim tilt As Object
			Dim conplane As Object
			tilt = DEC(i) * PIE
			conplane = INC(i) * PIE


			X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
			Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
			Z5(i) = Math.Sin(conplane) * itt(i)
			i = i + 1
		End While 'END WhILE THERE ARE DATA ROWS

		' A file whose fields run out in the middle of a step raises an error and goes to
		' read_error.
		NUMBER = i - 1
		datlen = NUMBER
		TELL = 1

		FileClose(1)

		If NUMBER = 0 Then
			Final = "NO DATA WAS READ - CHECK DATA FORMAT"
			MsgBox(Final, MsgBoxStyle.OkOnly, "Error TRAP")
		End If

		Exit Sub
		' /************************************
		' ' OXFORD OPEN UP FILE SUB-BRACKET
		' '************************************
OXFORD:
		' OXFORD FORMAT IS AUTOMATIC AS IT USES TO BE. IT IS ALSO A SOS
		' So their is no point in having sos information in it unless it is a special mode called by special message

		co_system = 1
		' "o" format: a title line, then eight fields per step: step, intensity, geographic
		' declination and inclination, a95, core declination and inclination, and a comment.
		FileOpen(1, nf, OpenMode.Input)
		Input(1, TITLE)

		i = 1
		While Not EOF(1)
			Input(1, felt(i))
			Input(1, itt(i))
			Input(1, geodec(i))
			Input(1, geoinc(i))
			Input(1, a95(i))
			Input(1, coredec(i))
			Input(1, coreinc(i))
			Input(1, comment(i))
			DEC(i) = geodec(i)
			INC(i) = geoinc(i)

			'TILT CORRECTION
			Dim tilt As Object
			Dim conplane As Object
			tilt = DEC(i) * PIE
			conplane = INC(i) * PIE

			X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
			Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
			Z5(i) = Math.Sin(conplane) * itt(i)
			i = i + 1

		End While

		NUMBER = i - 1
		datlen = NUMBER
		TELL = 1
		normal = -1
		' Pads the title so that its first blank falls at column 9, which lets the fixed columns
		' below line up. Example: a first blank at column 6 adds three spaces.
		pos = InStr(TITLE, " ")
		For K2 = 1 To 9 - pos
			TITLE = " " & TITLE

		Next

		' strip keeps only the file name without folder and extension, so SAMPLE becomes a short
		' name.
		SAMPLE = nf
		ok11 = SAMPLE
		Call strip(ok11)
		SAMPLE = ok11
		' Fixed title columns: strike 10-15, dip 17-21, bedding strike 23-28, bedding dip 30-34,
		' volume 36-41, range 43-46 and signal in the last four characters.
		rike = Val(Mid(TITLE, 10, 6))
		dip = Val(Mid(TITLE, 17, 5))
		brike = Val(Mid(TITLE, 23, 6))
		bdip = Val(Mid(TITLE, 30, 5))
		volume = Val(Mid(TITLE, 36, 6))
		range = Val(Mid(TITLE, 43, 4))
		signal = Val(Right(TITLE, 4))
		If volume = 0 Then volume = 11.56
		If range = 0 Then range = 1.0#



		' A zero bedding dip clears brike and leaves the bedding text boxes as they were;
		' otherwise the bedding is copied to the shared fields and shown on frmZij.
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

			Final = "NO DATA WAS READ - CHECK DATA FORMAT"
			MsgBox(Final, MsgBoxStyle.OkOnly, "Error TRAP")
		End If
		Exit Sub

Ceed:
		co_system = 1
		FileOpen(1, nf, OpenMode.Input)
		' "c" format: the second header line carries strike, dip, bedding and IP1..IP3 in fixed
		' columns, and the third header is skipped.
		Input(1, Ceed_Header1)
		Input(1, Ceed_Header2)

		TITLE = Ceed_Header2
		rike = Val(Mid(TITLE, 75, 5))
		dip = Val(Mid(TITLE, 80, 5))
		brike = Val(Mid(TITLE, 87, 5))
		bdip = Val(Mid(TITLE, 92, 5))
		IP1 = Val(Mid(TITLE, 110, 3))
		IP2 = Val(Mid(TITLE, 113, 3))
		IP3 = Val(Mid(TITLE, 116, 3))

		Input(1, Ceed_Header3)
		SAMPLE = nf
		ok11 = SAMPLE
		Call strip(ok11)
		SAMPLE = ok11

		i = 1
		While Not EOF(1)
			Input(1, TITLE)
			' Each data line is split by fixed columns: step 3-6, intensity 16-28 (times 1000),
			' core direction from 29 and 35, geographic direction from 41 and 47, comment from 85.
			felt(i) = Val(Mid(TITLE, 3, 4))
			itt(i) = Val(Mid(TITLE, 16, 13)) * 1000
			geodec(i) = Val(Mid(TITLE, 41, 5))
			geoinc(i) = Val(Mid(TITLE, 47, 5))
			coredec(i) = Val(Mid(TITLE, 29, 5))
			coreinc(i) = Val(Mid(TITLE, 35, 5))
			a95(i) = 1
			comment(i) = Mid(TITLE, 85, 12)
			DEC(i) = geodec(i)
			INC(i) = geoinc(i)

			'TILT CORRECTION
			Dim tilt As Object
			Dim conplane As Object
			tilt = DEC(i) * PIE
			conplane = INC(i) * PIE


			X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
			Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
			Z5(i) = Math.Sin(conplane) * itt(i)
			i = i + 1
		End While


		NUMBER = i - 1
		datlen = NUMBER
		TELL = 1
		normal = -1
		If volume = 0 Then volume = 11.56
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

			Final = "NO DATA WAS READ - CHECK DATA FORMAT"
			MsgBox(Final, MsgBoxStyle.OkOnly, "Error TRAP")
		End If
		Exit Sub

Arhus:
		' /************************************
		' ' ARHUS OPEN UP SUB-FILE FILE BRACKET
		' '************************************
		co_system = 1
		FileOpen(1, nf, OpenMode.Input)


		' The four header lines are skipped; only the fourth stays in TITLE.
		TITLE = LineInput(1)
		TITLE = LineInput(1)
		TITLE = LineInput(1)
		TITLE = LineInput(1)
		i = 1
		While Not EOF(1)
			TITLE = LineInput(1)
			felt(i) = Val(Mid(TITLE, 30, 5))
			itt(i) = Val(Mid(TITLE, 35, 9))
			geodec(i) = Val(Mid(TITLE, 46, 6))
			geoinc(i) = Val(Mid(TITLE, 53, 6))

			a95(i) = 1
			' The file supplies one direction set, so it is also stored as the core direction.
			coredec(i) = geodec(i)
			coreinc(i) = geoinc(i)
			comment(i) = "Arhus"
			DEC(i) = geodec(i)
			INC(i) = geoinc(i)

			'TILT CORRECTION
			Dim tilt As Object
			Dim conplane As Object
			tilt = DEC(i) * PIE
			conplane = INC(i) * PIE


			X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
			Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
			Z5(i) = Math.Sin(conplane) * itt(i)
			i = i + 1
		End While


		NUMBER = i - 1
		datlen = NUMBER
		TELL = 1
		normal = -1
		SAMPLE = nf
		ok11 = SAMPLE
		Call strip(ok11)
		SAMPLE = ok11
		If volume = 0 Then volume = 11.56
		If range = 0 Then range = 1.0#
		FileClose(1)
		If NUMBER = 0 Then

			Final = "NO DATA WAS READ - CHECK DATA FORMAT"
			MsgBox(Final, MsgBoxStyle.OkOnly, "Error TRAP")
		End If
		Exit Sub
read_error:
		' Closes file 1 and raises the same error for the caller. Steps already stored stay in the
		' arrays, but NUMBER and datlen keep their old values.
		FileClose(1)
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub
	Public Sub pallat(ByRef ic As Object, ByRef pl As Object)

		' Same dipole relation as in fisher. Example: ic -30 gives atan(-0.289) ≈ -16.1 degrees.
		pl = Math.Atan(0.5 * Math.Tan(ic * PIE)) / PIE
	End Sub

	Public Sub polar_stereo(ByRef mdec As Object, ByRef minc As Object)
		Dim iT As Single
		Dim tot, stopp As Object
		Dim X1, startx, stopy, t5, xx2, x3, y3, q, w, J As Object
		Dim frho, MAGneTE, theTA, ti As Object
		Dim dec, inc As Object
		Dim j99 As Object

		' The plot radius is two thirds of the vertical centre offset.
		radius = yscenter / 1.5
		xscenter = radius + j99
		Dim j33 As Object = radius
		For iT = 0 To 180 Step 30
			ti = iT * PIE
			ti = Int(radius * (1 - 1 / (1 + Math.Sin(ti)) * Math.Cos(ti)) + 0.5)
			stopp = ti
			X1 = xscenter + radius - stopp
			stopy = yscenter
			startx = xscenter
			stopy = yscenter + j33 - ti
		Next


		For iT = 0 To 330 Step 30
			startx = (radius - j99) * Math.Cos(iT * PIE) + xscenter
			X1 = (j33 - j99) * Math.Sin(iT * PIE) + yscenter
			t5 = radius * Math.Cos(iT * PIE) + xscenter
			tot = j33 * Math.Sin(iT * PIE) + yscenter

		Next
		' theTA and frho place the mean direction (mdec, minc) at the pole of a rotated frame, so
		' each point's position is measured from the mean.
		theTA = ((minc + 90) * PIE)
		frho = ((360 - mdec) * PIE)
		x3 = j99 / 2
		For iT = 1 To flen
			' PLOT PARAMETER CURVE
			dec = (fINC(iT) + 90) * PIE
			inc = (360 - fDEC(iT)) * PIE

			' Rotates each direction into that frame. w is the cosine of its angle from the mean,
			' and MAGneTE and x3 give its azimuth.
			MAGneTE = Math.Sin(dec) * Math.Cos(theTA) * Math.Cos(inc - frho) - Math.Cos(dec) * Math.Sin(theTA)
			x3 = Math.Sin(dec) * Math.Sin(inc - frho)
			w = Math.Sin(dec) * Math.Sin(theTA) * Math.Cos(inc - frho) + Math.Cos(dec) * Math.Cos(theTA)

			q = Math.Atan(x3 / MAGneTE) / PIE
			' J = acos(w) written with atan, with 1.570795 used for pi/2. Example: a point equal
			' to the mean has w = 1 and J = 0.
			J = -Math.Atan(w / Math.Sqrt(-w * w + 1)) + 1.570795

			If MAGneTE > 0 And x3 > 0 Then
				q = q + 90
			ElseIf MAGneTE < 0 And x3 > 0 Then
				q = q + 270
			ElseIf MAGneTE > 0 And x3 < 0 Then
				q = q + 450
			ElseIf MAGneTE < 0 And x3 < 0 Then
				q = q + 270
			Else
				q = q + 90
			End If
			If q > 360 Then q = q - 360

			xx2 = q
			X1 = (90 - (J / PIE))
			xx2 = q - 90

			If xx2 < 0 Then xx2 = xx2 + 360
			' t5 = cos(X1) / (1 + |sin(X1)|) is the equal-angle radial distance: 0 at the centre
			' and 1 at the rim. The mean plots at the centre, and a point 90 degrees away plots on
			' the circle of radius radius.
			t5 = (1 / (1 + Math.Abs(Math.Sin(X1 * PIE))) * Math.Cos(X1 * PIE))

			stopy = Int(t5 * radius * Math.Cos(xx2 * PIE) + 0.5)
			startx = Int(t5 * j33 * Math.Sin(xx2 * PIE) + 0.5)
			w = xscenter + stopy
			y3 = yscenter + startx
			' The projected screen positions overwrite Xx/Yy at the same index as the direction.
			Xx(iT) = w
			Yy(iT) = y3

			If X1 < 0 Then
			Else
			End If

		Next

	End Sub
	Public Sub print_table()

	End Sub
	Public Sub prout()

	End Sub
	Public Sub save_defaults()
		' The order of these writes must match the reads in open_defaults.
		FileOpen(3, Iapd_Start_Path & "\iapdw.set", OpenMode.Output)
		Dim t1 As String
		Dim t2 As Object
		PrintLine(3, IP1)
		PrintLine(3, IP2)
		PrintLine(3, IP3)
		PrintLine(3, header_lines)
		PrintLine(3, data_lines)
		PrintLine(3, felt_col)
		PrintLine(3, dec_col)
		PrintLine(3, inc_col)
		PrintLine(3, coredec_col)
		PrintLine(3, coreinc_col)
		PrintLine(3, alfa_col)
		PrintLine(3, int_col)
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
		' The last two writes keep the item count equal to the two final reads (tlf and t) in
		' open_defaults.
		PrintLine(3, t1)
		PrintLine(3, t2)
		FileClose(3)
	End Sub

	Public Sub save_file()
		Dim k2 As Object
		Dim q8 As String
		Dim l4 As String
		Dim jp As Object

		q8 = vbCr
		' Any format other than "o" is saved in the layout the default reader in open_file
		' expects: header, then step, declination, inclination, intensity and a95 per step. Output
		' mode replaces the file at nf.
		If Form <> "o" Then
			' save demag data
			FileOpen(1, nf, OpenMode.Output)
			Print(1, SAMPLE & q8 & site & q8 & rike & q8 & dip & q8)
			For k2 = 1 To datlen
				Print(1, felt(k2) & q8 & geodec(k2) & q8 & geoinc(k2) & q8 & itt(k2) & q8 & a95(k2) & q8)
			Next
			FileClose(1)
		Else

			FileOpen(1, nf, OpenMode.Output)
			' The name is right-aligned in columns 1..8, since open_file pads the title so that its
			' first blank lands at column 9.
			l4 = Right(Space(8) & Left(SAMPLE, 8), 8)
			Print(1, l4)
			' The header fields go at fixed TAB columns near those the "o" reader cuts from its
			' title.
			Print(1, TAB(11), VB6.Format(rike, "0.0"))
			Print(1, TAB(17), VB6.Format(dip, "0.0"))
			Print(1, TAB(24), VB6.Format(brike, "0.0"))
			Print(1, TAB(30), VB6.Format(bdip, "0.0"))
			Print(1, TAB(36), VB6.Format(volume, "0.00"))
			Print(1, TAB(43), VB6.Format(range, "0"))
			PrintLine(1, TAB(48), VB6.Format(signal, "0"))
			For jp = 1 To datlen
				' An empty comment is written as "CE" and also stored back into comment(jp).
				If comment(jp) = "" Then comment(jp) = "CE"
				' Rows are written in the same field order as the "o" reader's eight reads.
				PrintLine(1, felt(jp), TAB(8), VB6.Format(itt(jp), "0.0000"), TAB(20), VB6.Format(geodec(jp), "0.0"), TAB(26), VB6.Format(geoinc(jp), "0.0"), TAB(32), VB6.Format(a95(jp), "0.0"), TAB(38), VB6.Format(coredec(jp), "0.0"), TAB(45), VB6.Format(coreinc(jp), "0.0"), TAB(51), comment(jp))
			Next
			FileClose(1)
		End If
	End Sub

	Public Sub save_fisher()
		' SAVES DATA IN FISHER FORMAT

		Dim l1 As String
		Dim l2 As String
		Dim l3 As Object
		Dim t99 As Short


		Try

			l1 = "Enter a file name (automatic given file extension .IAP)"
			' TITLE is overwritten here and keeps "Save File" after the call.
			TITLE = "Save File"
			l3 = "test"
			l2 = InputBox(l1, TITLE, l3)
			l2 = Trim(l2)

			' Append mode adds one row per stored fit to any existing file of that name.
			FileOpen(1, l2 & ".iap", OpenMode.Append)

			For t99 = 1 To TELL - 1
				Print(1, SAMPLE, site & "-")
				' Atell(6, t99) is written as a Short, so its fraction is rounded off.
				PrintLine(1, Atell(1, t99), Atell(2, t99), Atell(3, t99), Atell(4, t99), CShort(Atell(6, t99)))
			Next

			FileClose(1)
		Catch
		End Try
		FileClose()
	End Sub

	Public Sub save_lines()
		Dim l1 As Short

		Try
			Dim dialog As New SaveFileDialog

			With dialog
				.Title = "Save Lines to File (Appended to existing File)"
				.Filter = "Supported Formats|*.gsl|Line File (*.gsl)|*.gsl"
				.CheckFileExists = False
				.OverwritePrompt = False

				.FileName = "*.gsl"
			End With
			If dialog.ShowDialog() = DialogResult.OK Then
				filename_iap = dialog.FileName
			Else
				filename_iap = ""
			End If
			dialog.Dispose()

			If filename_iap <> "" Then

				FileOpen(1, filename_iap, OpenMode.Append)
				' Each fit becomes a fixed block of 14 lines, ending in three zeros, so a reader
				' of this file must take 14 lines per record.
				For l1 = 1 To TELL - 1
					PrintLine(1, SAMPLE)
					PrintLine(1, location)
					PrintLine(1, Atell(1, l1))
					PrintLine(1, Atell(2, l1))
					PrintLine(1, comp)
					PrintLine(1, Atell(3, l1))
					PrintLine(1, Atell(4, l1))
					PrintLine(1, Atell(6, l1))
					PrintLine(1, bed_strike)
					PrintLine(1, bed_dip)
					PrintLine(1, comm)
					PrintLine(1, 0)
					PrintLine(1, 0)
					PrintLine(1, 0)
				Next
				FileClose(1)
			End If
		Catch
		End Try
		FileClose()
	End Sub
	Public Sub save_planes()
		Dim dialog As SaveFileDialog
		Dim l1 As Integer


		Try
			dialog = New SaveFileDialog

			With dialog
				.Title = "Save Plane to File (Appended to existing File)"
				.Filter = "Supported Formats|*.dat|Plane File (*.chc)|*.chc"
				.CheckFileExists = False
				.OverwritePrompt = False

				.FileName = "*.chc"
			End With
			If dialog.ShowDialog() = DialogResult.OK Then
				filename_iap = dialog.FileName
			Else
				filename_iap = ""
			End If
			dialog.Dispose()

			If filename_iap = "" Then

				Exit Sub
			End If

			FileOpen(1, filename_iap, OpenMode.Append)
			' Planes 1..cplanes-1 are written, one line each; ctell rows 3, 4 and 6 are rounded to
			' one decimal.
			For l1 = 1 To cplanes - 1
				PrintLine(1, ctell(1, l1), ctell(2, l1), VB6.Format(ctell(3, l1), "0.0"), VB6.Format(ctell(4, l1), "0.0"), VB6.Format(ctell(6, l1), "0.0"), SAMPLE)
			Next
			FileClose(1)
		Catch
			' A write error closes the file, and the error is not reported.
			FileClose(1)
		End Try

	End Sub

	Public Sub strip(ByRef Filename As Object)
		Dim String1 As String
		Dim j As Object
		Dim i As Short
		Dim l As Object
		Dim IAPD_Extension As Object

		' Keeps the text after the last backslash and drops the last four characters, which fit a
		' dot and a three-letter extension. Example: "C:\data\AB12.dat" has its last backslash at
		' 8, so Mid(9, 16 - 4 - 8 = 4) gives "AB12".
		IAPD_Extension = UCase(Right(Filename, 3))

		l = Len(Filename)
		For i = 1 To l
			If Mid(Filename, i, 1) = "\" Then


				j = i
				String1 = Mid(Filename, i + 1, l - 4 - i)

			End If
		Next 'End For I

		Filename = String1


	End Sub

	Public Sub student_test()
		' Values for 1..20 are given directly; between the later anchor points the loops
		' interpolate linearly.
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
		' Example: dx = (1.98 - 2.12)/4 = -0.035 gives ftest(21..23) = 2.085, 2.05 and 2.015, and
		' ftest(24) is set to 1.98.
		Dim dx As Object = (1.98 - 2.12) / 4.0#
		Dim i, temp As Object
		temp = 0
		For i = 21 To 23
			temp = temp + dx
			ftest(i) = 2.12 + temp
		Next
		ftest(24) = 1.98
		dx = (1.84 - 1.98) / 6.0#
		temp = 0
		For i = 25 To 29
			temp = temp + dx
			ftest(i) = 1.98 + temp
		Next
		ftest(30) = 1.84
		dx = (1.69 - 1.84) / 10.0#
		temp = 0
		For i = 31 To 39
			temp = temp + dx
			ftest(i) = 1.84 + temp
		Next
		ftest(40) = 1.69
		dx = (1.6 - 1.69) / 10.0#
		temp = 0
		For i = 41 To 49
			temp = temp + dx
			ftest(i) = 1.69 + temp
		Next
		ftest(50) = 1.6
		dx = (1.53 - 1.6) / 10.0#
		temp = 0
		For i = 51 To 59
			temp = temp + dx
			ftest(i) = 1.6 + temp
		Next
		ftest(60) = 1.53
		dx = (1.45 - 1.53) / 20.0#
		temp = 0
		For i = 61 To 79
			temp = temp + dx
			ftest(i) = 1.53 + temp
		Next
		dx = (1.39 - 1.45) / 20.0#
		temp = 0
		For i = 81 To 99
			temp = temp + dx
			ftest(i) = 1.45 + temp
		Next
		' Indices 80 and 100 are set here; no loop writes them, so this order does not change the
		' table.
		ftest(80) = 1.45 '68% ( 1 sigma)
		ftest(100) = 1.39
	End Sub

	Public Sub TECTONIC(ByRef DECL As Object, ByRef incl As Object, ByRef strike As Object, ByRef fall As Object, ByRef TDEC As Object, ByRef TINC As Object)
		Dim gamma, Y1, theTA, phi, frho, t1, x1, t2, t3, z1, w, y2, x2 As Object
		' Rotates a direction about the bedding strike by the dip to give the tilt-corrected TDEC
		' and TINC. First, t1 and x1 are the horizontal components along and across the strike,
		' and t3 is the vertical part.
		gamma = DECL * PIE
		theTA = incl * PIE
		frho = strike * PIE
		phi = fall * PIE
		t1 = Math.Cos(theTA) * Math.Cos(gamma) * Math.Cos(frho) + Math.Cos(theTA) * Math.Sin(gamma) * Math.Sin(frho)
		x1 = Math.Cos(theTA) * Math.Sin(gamma) * Math.Cos(frho) - Math.Cos(theTA) * Math.Cos(gamma) * Math.Sin(frho)
		t2 = Math.Sin(theTA)
		t3 = t2
		' Rotation about the strike axis by the dip. Example: strike 0 and dip 0 give w = x1 and
		' z1 = sin(I), so TDEC and TINC come back unchanged.
		w = x1 * Math.Cos(phi) + t3 * Math.Sin(phi)
		z1 = t3 * Math.Cos(phi) - x1 * Math.Sin(phi)
		y2 = Math.Sqrt(t1 * t1 + w * w)
		' The tiny values keep the atan divisions finite.
		If t1 = 0 Then t1 = t1 + .0001
		If y2 = 0 Then y2 = 0.0001
		TDEC = Math.Atan(w / t1) / PIE
		TINC = Math.Atan(z1 / y2) / PIE
		' Quadrant fix as in fisher; adding the strike back returns the declination to geographic
		' north.
		If t1 < 0 And w < 0 Then TDEC = TDEC + 180
		If t1 < 0 And w > 0 Then TDEC = TDEC + 180
		If t1 > 0 And w < 0 Then TDEC = TDEC + 360
		TDEC = TDEC + strike
		If TDEC > 360 Then TDEC = TDEC - 360
	End Sub
	Public Sub vgp(ByRef dc As Object, ByRef ic As Object, ByRef alfa As Object, ByRef g As Object, ByRef M As Object, ByRef c As Object, ByRef L As Object, ByRef dp As Object, ByRef dm As Object)
		Dim bb, t1, t2, t3, t4 As Object

		On Error Resume Next
		' A zero inclination would make tan zero in the colatitude division, so it is nudged; the
		' caller's ic changes too, since it is ByRef.
		If ic = 0 Then ic = 0.0001

		t1 = dc * PIE
		t2 = ic * PIE
		' g is ByRef, so the caller's site latitude comes back in radians; passing the same
		' variable again converts it a second time.
		g = g * PIE

		' Colatitude p from tan(I) = 2 cot(p), and dm and dp are the semi-axes of the confidence
		' oval scaled from alfa.
		bb = Math.Atan(2 / Math.Tan(t2))
		' atan gives -90..90, but bb (the colatitude p) lies in 0..180: a negative inclination has
		' bb above 90.
		If bb < 0 Then bb = bb + pi
		dm = alfa * Math.Sin(bb) / Math.Cos(t2)
		t3 = Math.Sin(g) * Math.Cos(bb) + Math.Cos(g) * Math.Sin(bb) * Math.Cos(t1)
		dp = 0.5 * alfa * (1 + 3 * Math.Cos(bb) * Math.Cos(bb))
		' The pole latitude is asin(sin(lat) cos(p) + cos(lat) sin(p) cos(D)); the arcsine is
		' written with atan, and the angle below gives the longitude offset.
		c = Math.Atan(t3 / Math.Sqrt(-t3 * t3 + 1))
		t4 = Math.Sin(bb) * Math.Sin(t1) / Math.Cos(c)
		L = Math.Atan(t4 / Math.Sqrt(-t4 * t4 + 1))
		L = L / PIE
		' This test picks the longitude branch: the site longitude plus the offset, or the site
		' longitude plus 180 minus the offset.
		If Math.Cos(bb) > Math.Sin(g) * Math.Sin(c) Then
			L = M + L
		Else
			L = M + 180 - L
		End If

		c = c / PIE
		If c < 0 Then
		Else
		End If

		' One wrap brings L into 0..360 for offsets within one turn.
		If L < 0 Then L = 360 + L
		If L >= 360 Then L = L - 360
		dp = Math.Abs(dp)
		dm = Math.Abs(dm)
	End Sub

	Public Sub vsub(ByRef b As Object, ByRef A As Object, ByRef dc As Object, ByRef ic As Object, ByRef r As Object)
		Dim t1 As Object
		Dim px, py, pz As Object
		' Difference vector from step A to step b; r is its length, and dc/ic are its direction in
		' degrees with the same quadrant fix as fisher.
		px = X5(b) - X5(A)
		py = Y5(b) - Y5(A)
		pz = Z5(b) - Z5(A)
		r = Math.Sqrt(px ^ 2 + py ^ 2 + pz ^ 2)
		dc = Math.Atan(py / px) / PIE

		If px < 0 And py < 0 Then dc = dc + 180
		If px < 0 And py > 0 Then dc = dc + 180
		If px > 0 And py < 0 Then dc = dc + 360

		t1 = Math.Sqrt(px ^ 2 + py ^ 2)
		ic = Math.Atan(pz / t1) / PIE
	End Sub

	Public Sub read2g()

		'READ 2g BINARY FORMAT

		Dim mode0 As String
		Dim i As Object
		Dim j As Short
		Dim k As Object
		Dim maxks As Object
		Dim reccon1(100) As String

		' /****************************************************************************
		' ' Start reading file
		' '****************************************************************************

		'
		' NOTE THAT THE MEASUREMENT DATA IN 2G FILE IS ALWAYS THE CORE SYSTEM VECTOR
		' THEREFORE TECTONIC COORRECTION IS NEEDED

		' OPEN IN A RANDOM MODE AND MAKE A COLLECTION OF RECORD


		co_system = 1


		' Record length 1, so LOF gives the number of single-byte records and each FileGet reads
		' one byte.
		FileOpen(1, nf, OpenMode.Random, , , 1)
		maxks = LOF(1)

		i = 1
		For j = 1 To maxks
			FileGet(1, RECCON, j)
			mode0 = New String(RECCON.g2)
			reccon1(i) = reccon1(i) & mode0
			' Bytes are collected into reccon1(i) until a control character below 13 other than
			' NUL, which starts the next record. reccon1 has 101 entries, so a file with more
			' records overruns it.
			If Asc(mode0) < 13 And Asc(mode0) <> 0 Then
				Debug.Print("")
				i = i + 1
			End If
		Next

		FileClose(1)
		NUMBER = i
		i = 0
		Dim pos As Object = 0
		For k = 1 To NUMBER
			' Only records longer than 150 characters are steps; shorter ones are skipped.
			If Len(reccon1(k)) > 150 Then
				Debug.Print(Left(reccon1(k), 68))

				'Strip 1
				i = i + 1
				' From the tenth step on, every field starts one column later.
				If i > 9 Then
					pos = 1
				End If
				Dim tratal As String
				tratal = Mid(reccon1(k), 5 + pos, 8)
				Call strip12(tratal)
				felt(i) = Val(tratal)
				' Store the without +1 for the preliminary core system
				tratal = Mid(reccon1(k), 13 + pos, 7)
				Call strip12(tratal)
				coredec(i) = Val(tratal)
				If coredec(i) < 0 Then
					coredec(i) = coredec(i) + 360
				End If
				' core System
				tratal = Mid(reccon1(k), 20 + pos, 6)
				Call strip12(tratal)
				coreinc(i) = Val(tratal)
				' geographic system
				tratal = Mid(reccon1(k), 25 + pos, 7)
				Call strip12(tratal)
				geodec(i) = Val(tratal)
				If geodec(i) < 0 Then
					geodec(i) = geodec(i) + 360
				End If
				tratal = Mid(reccon1(k), 32 + pos, 6)
				Call strip12(tratal)
				geoinc(i) = Val(tratal)
				'Magnetic Strength in 10 !-6 (microamp)
				tratal = Mid(reccon1(k), 59 + pos, 11)
				Call strip12(tratal)
				' The intensity field is scaled by 10^6.
				itt(i) = Val(tratal) * 10 ^ +6
				' usage of Declination inclination values in earth Magnetic system
				DEC(i) = geodec(i)
				INC(i) = geoinc(i)
				' tilt corrections
				Dim tilt As Object
				Dim conplane As Object

				tilt = DEC(i) * PIE
				conplane = INC(i) * PIE

				X5(i) = Math.Cos(tilt) * Math.Cos(conplane) * itt(i)
				Y5(i) = Math.Sin(tilt) * Math.Cos(conplane) * itt(i)
				Z5(i) = Math.Sin(conplane) * itt(i)
				a95(i) = 1
				comment(i) = "2G"
			End If
		Next

		NUMBER = i
		datlen = NUMBER
		TELL = 1
		normal = -1

		SAMPLE = nf
		Call strip(SAMPLE)
		' This format supplies no header, so the orientation, bedding and scale fields are set to
		' fixed values.
		rike = 0
		dip = 0
		brike = 0
		bdip = 0
		volume = 11.0#
		range = 1.0#
		signal = 6

		If bdip = 0 Then
			brike = 0
		Else
			bed_strike = brike
			bed_dip = bdip
			frmZij.Text5.Text = Str(bed_strike)
			frmZij.Text6.Text = Str(bed_dip)
		End If

		If NUMBER = 0 Then

			Dim Final As Object
			Final = "NO DATA WAS READ - CHECK DATA FORMAT"
			MsgBox(Final, MsgBoxStyle.OkOnly, "Error TRAP")
		End If

	End Sub
	Public Sub strip12(ByRef test As String)

		Dim k, ASK As Object
		Dim i As Object
		' Trims the text, then removes leading NUL characters, which Trim keeps. Example: two NULs
		' followed by "12" become "12".
		test = Trim(test)
		k = Len(test)
		i = 1
		' ASK starts out empty, which compares equal to 0, so the loop runs at least once unless
		' test is empty. It stops at the first character that is not NUL, or when none is left.
		While ASK = 0 And k > 0
			ASK = Asc(Mid(test, i, 1))

			If ASK = 0 Then
				test = Right(test, k - 1)
				k = k - 1
			Else
				i = i + 1
			End If
		End While

	End Sub

	Public Sub McFadden_McElhinny_1990(ByRef n12 As Object, ByRef r1 As Object, ByRef r2 As Object, ByRef ycangle As Object)

		Dim noo As Object
		Dim result As String = "Input Error"

		If n12 = 0 Then Exit Sub
		If r1 = 0 Or r2 = 0 Then Exit Sub



		' Critical angle between two means at 95%: its cosine is 1 - (N - R1 - R2)(R1 + R2)/(R1
		' R2) * (20^(1/(N-2)) - 1). Example: N = 20 with R1 = R2 = 9.5 gives about 0.962, or about
		' 16 degrees.
		noo = (n12 - r1 - r2) * (r1 + r2) / (r1 * r2)
		noo = noo * (20.0# ^ (1 / (n12 - 2)) - 1)
		noo = 1 - noo

		' Arcsine via atan, then 90 minus it, giving the arccosine in degrees. Zero inputs return
		' early and leave ycangle unchanged.
		ycangle = Math.Atan(noo / Math.Sqrt(-noo * noo + 1)) / PIE
		ycangle = 90 - ycangle

	End Sub

	Public Sub ARC(ByRef deg As Object, ByRef d1 As Object, ByRef i1 As Object, ByRef d2 As Object, ByRef i2 As Object, ByRef arcangle As Object)
		Dim dotproduct As Double
		Dim xa, xb, ya, yb, za, zb As Object
		' deg multiplies degrees into radians here and divides radians back into degrees at the
		' end, so callers pass the degrees-to-radians factor (PIE) as deg.
		Dim X1 As Object = d1 * deg
		Dim Y2 As Object = i1 * deg
		Dim TOT As Object = 1
		CARTESIAN22(X1, Y2, xa, ya, za, TOT)
		TOT = d2 * deg
		Y2 = i2 * deg
		X1 = 1
		CARTESIAN22(TOT, Y2, xb, yb, zb, X1)
		dotproduct = xa * xb + ya * yb + za * zb
		' The early exit avoids dividing by a zero (or, rounded past 1, no) square root in the
		' arccosine below: equal directions are 0 apart, opposite ones 180 degrees (pi in radians).
		If System.Math.Abs(dotproduct) >= 1 Then
			arcangle = 0
			If dotproduct < 0 Then arcangle = pi / deg
			Exit Sub
		End If
		' Arccosine of the dot product of the two unit vectors. Example: (0, 0) and (90, 0) give
		' dot 0 and 90 degrees.
		arcangle = -Math.Atan(dotproduct / Math.Sqrt(-dotproduct * dotproduct + 1)) + pi / 2
		arcangle = arcangle / deg
	End Sub
	Public Sub CARTESIAN22(ByRef DEC As Object, ByRef INC As Object, ByRef X1 As Object, ByRef Y1 As Object, ByRef Z1 As Object, ByRef TOTAL As Object)
		' DEC and INC are in radians here; TOTAL is the vector length.
		X1 = TOTAL * Math.Cos(DEC) * Math.Cos(INC)
		Y1 = TOTAL * Math.Sin(DEC) * Math.Cos(INC)
		Z1 = TOTAL * Math.Sin(INC)
	End Sub



	Sub linear_Regression(ByVal N As Integer, ByVal xlg() As Double, ByVal ylg() As Double, ByRef R As Double, ByRef B As Double, ByRef A As Double)
		Dim sumx As Double = 0, sumy As Double = 0, sumxsq As Double = 0
		Dim revisit As Double = 0, Sx As Double, Sy As Double
		Dim i As Integer, xysumrevisit As Double = 0
		' Arrays are read from index 1 to N, so index 0 is ignored. R is the correlation, B the
		' slope and A the intercept; zero variance in x gives non-finite Double results.
		For i = 1 To N
			sumx = sumx + xlg(i)
			sumxsq = sumxsq + xlg(i) * xlg(i)
			sumy = sumy + ylg(i)
			revisit = revisit + ylg(i) * ylg(i)

			xysumrevisit = xysumrevisit + xlg(i) * ylg(i)
		Next
		Sx = xysumrevisit - sumx * sumy / N
		Sy = sumxsq - sumx * sumx / N
		Dim xyerror = revisit - sumy * sumy / N
		R = Sx / Math.Sqrt(Sy * xyerror)
		B = Sx / Sy
		A = (sumy - B * sumx) / N
	End Sub

	''' <summary>
	''' Sets gridx and erow to the lowest and highest of grid's selected rows, counted from 1.
	''' SelectedRows holds the rows newest first, not by row, so after a shift-click its first
	''' row need not be an end of the block.
	''' </summary>
	Sub selected_block(ByVal grid As DataGridView)
		' Needs at least one selected row; with none, SelectedRows(0) raises an exception.
		gridx = grid.SelectedRows(0).Index + 1
		erow = gridx
		For Each rw As DataGridViewRow In grid.SelectedRows
			If rw.Index + 1 < gridx Then gridx = rw.Index + 1
			If rw.Index + 1 > erow Then erow = rw.Index + 1
		Next
	End Sub
End Module
