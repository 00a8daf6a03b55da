' Scans the current directory for files that match the pattern in Text1 and calls open_file for
' each one. After each call it writes a fixed 14-line record to an output file named from Text2
' plus ".gsl", built from the shared values Site, comp, geodec(1), geoinc(1), itt(1), bed_strike,
' bed_dip and comment(1). Only files where itt(1) is positive produce a record, but every name
' found is listed in List1. Dir1 sets the working directory, so choosing a folder there decides
' where the scan looks and where the output is written.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class FrmNrm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Label1.Visible = True
        List1.Visible = True

        Dim entry As String

        ' An empty name falls back to NRM, so the output file is NRM.gsl.
        If Text2.Text = "" Then Text2.Text = "NRM"
        entry = Trim(Text1.Text)

        ' Any error ends the scan and is shown. FileClose() below then closes every file still
        ' open.
        Try
            List1.Items.Clear()

            ' Dir with a pattern returns the first match, or an empty string when nothing matches;
            ' in that case no output file is created.
            entry = Dir(entry)

            If entry <> "" Then
                ' File unit 2 stays open across every open_file call, so records from all matching
                ' files go into one output file.
                FileOpen(2, Trim(Text2.Text) & ".gsl", OpenMode.Output)
                comp = "NRM"


                nf = Trim(entry)

                If nf <> "" Then open_file()
                If (itt(1)) > 0 Then
                    ' Drops the last four characters of the name, for example "SITE1.dat" becomes
                    ' "SITE1".
                    PrintLine(2, Mid(nf, 1, Len(nf) - 4))
                    PrintLine(2, Site)
                    ' Each record is 14 lines: the name, the site, two zeros, comp, the three
                    ' values from index 1 of their arrays, bedding strike and dip, the comment,
                    ' then three zeros.
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                    PrintLine(2, comp)
                    PrintLine(2, geodec(1))
                    PrintLine(2, geoinc(1))
                    PrintLine(2, itt(1))
                    PrintLine(2, bed_strike)
                    PrintLine(2, bed_dip)
                    PrintLine(2, comment(1))
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                End If
                ' The name is listed even when itt(1) is not positive and no record was written.
                List1.Items.Add(nf)
                Do While entry <> ""   ' Start the loop.
                    ' Dir with no argument continues the scan started by Dir(entry) and returns an
                    ' empty string once the matches run out. That empty result is skipped by the
                    ' test below and then ends the loop.
                    entry = Dir()  ' Get next entry.
                    nf = Trim(entry)

                    If nf <> "" Then
                        open_file()
                        If (itt(1)) > 0 Then
                            PrintLine(2, Mid(nf, 1, Len(nf) - 4))
                            PrintLine(2, Site)
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                            PrintLine(2, comp)
                            PrintLine(2, geodec(1))
                            PrintLine(2, geoinc(1))
                            PrintLine(2, itt(1))
                            PrintLine(2, bed_strike)
                            PrintLine(2, bed_dip)
                            PrintLine(2, comment(1))
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                        End If
                        List1.Items.Add(nf)
                    End If
                Loop
            End If
            FileClose(2)
            List1.Items.Add("Finished..Saved as NRM.gsl")
        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        ' Runs after both success and error, so the output file is closed even when the Catch path
        ' skipped FileClose(2).
        FileClose()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
	
	Private Sub Command3D1_Click()
		Me.Close()
	End Sub
	
	''' <summary>
	''' Follows the same scan as Command1_Click, but writes Location as the second record line. It
	''' closes only unit 2, and only when the scan finishes without an error.
	''' </summary>
	Private Sub Command3D2_Click()
        Label1.Visible = True
        List1.Visible = True

        Dim entry As String

        If Text2.Text = "" Then Text2.Text = "NRM"
        entry = Trim(Text1.Text)
        Try
            List1.Items.Clear()

            entry = Dir(entry)

            If entry <> "" Then
                FileOpen(2, Trim(Text2.Text) & ".gsl", OpenMode.Output)
                comp = "NRM"


                nf = Trim(entry)

                If nf <> "" Then open_file()
                If (itt(1)) > 0 Then
                    PrintLine(2, Mid(nf, 1, Len(nf) - 4))
                    PrintLine(2, Location)
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                    PrintLine(2, comp)
                    PrintLine(2, geodec(1))
                    PrintLine(2, geoinc(1))
                    PrintLine(2, itt(1))
                    PrintLine(2, bed_strike)
                    PrintLine(2, bed_dip)
                    PrintLine(2, comment(1))
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                    PrintLine(2, 0)
                End If
                List1.Items.Add(nf)

                Do While entry <> ""   ' Start the loop.
                    entry = Dir() ' Get next entry.
                    nf = Trim(entry)


                    If nf <> "" Then
                        open_file()
                        If (itt(1)) > 0 Then
                            PrintLine(2, Mid(nf, 1, Len(nf) - 4))
                            PrintLine(2, Location)
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                            PrintLine(2, comp)
                            PrintLine(2, geodec(1))
                            PrintLine(2, geoinc(1))
                            PrintLine(2, itt(1))
                            PrintLine(2, bed_strike)
                            PrintLine(2, bed_dip)
                            PrintLine(2, comment(1))
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                            PrintLine(2, 0)
                        End If
                        List1.Items.Add(nf)

                    End If
                Loop
            End If
            FileClose(2)
            List1.Items.Add("Finished....")
        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
	End Sub
	
	Private Sub Dir1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.Change
		File1.Path = Dir1.Path
		' Dir and FileOpen resolve relative names against the current directory, so this keeps the
		' scan and the output file in the folder shown in Dir1.
		ChDir(Dir1.Path)
	End Sub
	
	Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged
	End Sub
	
	Private Sub FrmNrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Converts to twips and back to centre the form: half the screen height minus half the
        ' form height. Left is set the same way.
        Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) / 2) - (VB6.PixelsToTwipsY(Me.Height) / 2))
        Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 2) - (VB6.PixelsToTwipsX(Me.Width) / 2))

        Text2.Text = "NRM"
        Label1.Visible = False
        List1.Visible = False

        File1.Pattern = "*.dat"
        ' The scan pattern and the file list start as the same pattern, so File1 previews exactly
        ' the files the scan will read.
        Text1.Text = "*.dat"

	End Sub
	
	Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
		' Keeps File1's preview matching whatever pattern the scan will use.
		File1.Pattern = Text1.Text
	End Sub
End Class
