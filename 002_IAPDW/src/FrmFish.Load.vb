' Computes a Fisher mean for the first flen directions held in the shared fDEC and fINC arrays,
' shows the results and plots them, and lets the user save, correct or rotate those directions.
' Handlers that change the directions first rewrite fDEC and fINC in place, then call reload_grid
' and calc_draw in that order so the grid and the results match the new data. The mean values
' mdec, minc and alfa, plus rhusk and kappahusk, are module-level state that calc_draw refreshes.
' Load sets flen from tlen when folding is on, before the first calculation.
Option Strict Off
Option Explicit On
Imports compat = Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class FrmFish
    Inherits System.Windows.Forms.Form

#Region "Dim rhusk,mdec,minc,alfa,kappahusk"
#End Region

	''' <summary>
	''' Text15 supplies the default file name in Command2_Click and is also written into the saved
	''' record.
	''' </summary>
	Public WithEvents Text15 As System.Windows.Forms.TextBox
	''' <summary>
	''' When checked, Command2_Click appends to the chosen file instead of overwriting it.
	''' </summary>
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	''' <summary>
	''' Text1 to Text7 show the results of calc_draw and are read back with Val when saving.
	''' </summary>
	Public WithEvents Text7 As System.Windows.Forms.TextBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox

    Private Sub calc_draw()
        Dim kappa, rs, rd As Object

        ' With no directions, nothing is computed and the result boxes keep their previous
        ' contents.
        If flen < 1 Then
            Exit Sub
        End If

        fisher(flen, mdec, minc, alfa, kappa, rd, rs, temp)

        ' rd and kappa are kept in rhusk and kappahusk so that other code can use the latest
        ' result.
        rhusk = rd
        kappahusk = kappa


        ' Formatting to "0.0" and converting back rounds the value, so 123.456 is shown as 123.5,
        ' and Trim removes the leading space that Str gives positive numbers.
        Text1.Text = Trim(Str(CDbl(compat.VB6.Format(mdec, "0.0"))))
        Text2.Text = Trim(Str(CDbl(compat.VB6.Format(minc, "0.0"))))

        Text3.Text = Trim(Str(temp))
        Text4.Text = Trim(Str(CDbl(compat.VB6.Format(rd, "0.00"))))
        Text5.Text = Trim(Str(CDbl(compat.VB6.Format(kappa, "0.00"))))

        Text6.Text = Trim(Str(CDbl(compat.VB6.Format(alfa, "0.0"))))
        Text7.Text = Trim(Str(CDbl(compat.VB6.Format(rs, "0.0"))))

        ' Plots the mean direction and its alfa cone, passing TextBox2.Text along.
        Stereo_Fisher_MD3(mdec, minc, alfa, TextBox2.Text)

    End Sub


    Private Sub Command3D1_Click()

        Me.Close()

    End Sub
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dim i As Integer
        Dim sfd As New SaveFileDialog
        Try
            sfd.Title = "Save Fisher Mean"
            sfd.Filter = "Supported Formats|*.gsl|Datafile (*.gsl)|*.gsl"
            sfd.CheckFileExists = False
            sfd.FilterIndex = 1

            ' The name in Text15 becomes the dialog's default, and "*.gsl" is used when it is
            ' blank.
            fishname = Text15.Text  'save the filename
            If fishname <> "" Then
                sfd.FileName = fishname
            Else
                sfd.FileName = "*.gsl"
            End If
            ' Cancelling leaves the Try block without opening anything, but the FileClose after it
            ' still runs.
            If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Try
            fishname = sfd.FileName
            If Check1.CheckState = CheckState.Checked Then
                FileOpen(1, fishname, OpenMode.Append)
            Else
                FileOpen(1, fishname, OpenMode.Output)
            End If

            ' Writes a 14-line record. Because results are read back from the text boxes, they are
            ' saved at the rounded precision shown on screen.
            PrintLine(1, Text16.Text)
            PrintLine(1, Text13.Text)
            ' i is never assigned here, so these lines write Atell(1, 0) and Atell(2, 0).
            PrintLine(1, Atell(1, i))
            PrintLine(1, Atell(2, i))
            PrintLine(1, Text14.Text)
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
        FileClose(1)
    End Sub



    Private Sub FrmFish_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'initialise the fisher mean form
        Text1.Text = ""
        Text2.Text = ""
        Text3.Text = ""
        Text4.Text = ""
        Text5.Text = ""
        Text6.Text = ""
        Text7.Text = ""


        ' alfa_show selects which of the three option buttons starts checked, and values other
        ' than 1 to 3 leave them as designed.
        If alfa_show = 3 Then
            Option3.Checked = True
        End If


        If alfa_show = 2 Then
            Option2.Checked = True
        End If

        If alfa_show = 1 Then
            Option1.Checked = True
        End If

        Frame1.Width = Screen.PrimaryScreen.Bounds.Width
        ' Layout follows the primary screen. On a 1920 by 1080 screen the grid starts near x =
        ' 1010 and ends 10 percent above the screen's bottom edge.
        grid1.Left = Screen.PrimaryScreen.Bounds.Width / 1.9
        grid1.Height = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.Bounds.Height * 10 / 100 - grid1.Top
        grid1.Width = Screen.PrimaryScreen.Bounds.Width - grid1.Left

        GroupBox1.Left = grid1.Left
        Label8.Left = GroupBox1.Left

        'set postion for the charts
        Chart1.Application = "YOUR_DOTNETCHARTING_LICENSE_KEY"
        CType(Chart1, Control).Left = 2
        ' Three square charts sit side by side, together about as wide as the space left of the
        ' grid, with their bottoms at 93 percent of the screen height.
        CType(Chart1, Control).Width = grid1.Left / 3 - 2
        CType(Chart1, Control).Height = CType(Chart1, Control).Width
        CType(Chart1, Control).Top = Screen.PrimaryScreen.Bounds.Height * 0.93 - CType(Chart1, Control).Height

        Chart2.Application = "YOUR_DOTNETCHARTING_LICENSE_KEY"
        CType(Chart2, Control).Left = CType(Chart1, Control).Left + CType(Chart1, Control).Width
        CType(Chart2, Control).Top = CType(Chart1, Control).Top
        CType(Chart2, Control).Height = CType(Chart1, Control).Height
        CType(Chart2, Control).Width = CType(Chart1, Control).Height

        Chart3.Application = "YOUR_DOTNETCHARTING_LICENSE_KEY"
        CType(Chart3, Control).Left = CType(Chart2, Control).Left + CType(Chart2, Control).Width
        CType(Chart3, Control).Top = CType(Chart2, Control).Top
        CType(Chart3, Control).Height = CType(Chart2, Control).Height
        CType(Chart3, Control).Width = CType(Chart2, Control).Height


        ' FisherResult spans all three charts and sits directly above them.
        FisherResult.Left = CType(Chart1, Control).Left
        FisherResult.Top = CType(Chart1, Control).Top - FisherResult.Height
        FisherResult.Width = CType(Chart1, Control).Width * 3
        'initially calc from hol, not folded
        If folding = True Then
            ' When folding is on, the whole tlen set is used instead of the current flen.
            flen = tlen
        End If

        reload_grid()
        calc_draw()

    End Sub
    Sub frmDEviation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles frmDEviation.Click
        'adjust local field deviation
        Dim xcom2, PRMPT, BTTN As Object
        Dim DefaultX As String
        Dim i As Object

        Try
            PRMPT = "Enter a deviation value (+E, -W)"
            TITLE = "Correct for local Deviation"
            DefaultX = "0"
            xcom2 = InputBox(PRMPT, TITLE, DefaultX)
            ' Only the first 360 is wrapped once in each direction, so a result of exactly 360 or
            ' 0 is left as it is.
            For i = 1 To flen
                fDEC(i) = fDEC(i) + xcom2
                ' Both ends wrap: 355 + 10 = 365 becomes 5, 5 - 10 = -5 becomes 355.
                If fDEC(i) > 360 Then
                    fDEC(i) = fDEC(i) - 360
                End If
                If fDEC(i) < 0 Then
                    fDEC(i) = fDEC(i) + 360
                End If
            Next i
            reload_grid()
            calc_draw()
        Catch
        End Try
    End Sub


    Private Sub Grid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Each direction is replaced by what TECTONIC derives from it and that entry's line_strike and
    ''' line_dip. A second click applies the change again to the already changed values.
    ''' </summary>
    Public Sub mnuBedI_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBedI.Click
        Dim i As Object
        Dim dip_dir As Object
        Dim dip As Object
        For i = 1 To flen
            TECTONIC(fDEC(i), fINC(i), line_strike(i), line_dip(i), dip_dir, dip)
            fDEC(i) = dip_dir
            fINC(i) = dip
        Next i
        reload_grid()
        calc_draw()
    End Sub
    Public Sub mnuclip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuclip.Click
        Dim IDF As Object
        Dim clipOption As Object
        Dim retval As Short

        ' Requests a WMF copy of the MDraw drawing, and a positive return value sounds a beep.
        IDF = IDF + MetaDrawLib.C_ClipBoardMask.WMFMask
        retval = MDraw.CopyToClipboard(CShort(IDF), clipOption)
        If retval > 0 Then Beep()

    End Sub
    ''' <summary>
    ''' The text is read with Val, so a cancelled or blank entry adds 0, and the sums are not
    ''' wrapped into 0 to 360.
    ''' </summary>
    Public Sub mnuDev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'adjust local field deviation 
        Dim WOO As String
        Dim PRMPT, BTTN, DefaultX As Object
        Dim i As Object

        Try
            PRMPT = "Enter local field deviation"
            TITLE = "Adjust for local deviation"
            DefaultX = "0"
            WOO = InputBox(PRMPT, TITLE, DefaultX)
            For i = 1 To flen
                fDEC(i) = fDEC(i) + Val(WOO)
            Next i
            reload_grid()
            calc_draw()
        Catch
        End Try

    End Sub
    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        ' Resetting alfa_show to 3 makes the next Load check Option3.
        alfa_show = 3

        Option3.Checked = True
        Me.Close()
    End Sub
    Public Sub mnufold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufold.Click
        Dim i As Integer
        Try  'generate a file with strike and dip for beds
            Dim sfd As New SaveFileDialog

            sfd.Title = "Save Tectonic File"
            sfd.Filter = "Supported Formats|*.sbc|Datafile (*.sbc)|*.sbc"
            sfd.CheckFileExists = False
            sfd.FileName = "*.sbc"

            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                filename_sbc = sfd.FileName
            Else
                filename_sbc = ""
            End If
            sfd.Dispose()

            ' A cancelled dialog leaves filename_sbc empty, so no file is written.
            If filename_sbc <> "" Then
                FileOpen(1, filename_sbc, OpenMode.Output)
                For i = 1 To flen
                    ' Writes one line per direction with six fields: strike, dip, declination,
                    ' inclination, line_mad and sample name.
                    PrintLine(1, line_strike(i), line_dip(i), fDEC(i), fINC(i), line_mad(i), samp(i))
                Next i
                FileClose(1)
            End If
        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        ' FileClose with no arguments closes every file opened with FileOpen, including after an
        ' error.
        FileClose()  'close all files
    End Sub
    Public Sub mnuFtest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
End Class
