' Main window: on load it stores the program directory and its first two characters in shared
' variables, sets dismode to 0, then calls set_defaults and student_test. Each menu handler opens
' another form modally, so the main window waits until that form closes. The exit item saves
' defaults, closes open files and ends the process.
Option Strict Off
Option Explicit On
Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' An exception in any step skips the steps after it and is shown; the form still opens.
        Try
            Iapd_Start_Path = My.Application.Info.DirectoryPath
            direct = My.Application.Info.DirectoryPath
            ' Keeps only the first two characters of the path, e.g. "C:\Apps\IAPDW" gives "C:".
            direct = Mid(direct, 1, 2)
            ' With dismode 0, mnuany_Click opens frmTable until another part of the program
            ' changes the value.
            dismode = 0
            set_defaults()
            student_test()
        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub
	''demagnetization selection
	Public Sub mnuany_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' The three checks are independent; any dismode other than 0, 2 or -1 opens no dialog.
		If dismode = 0 Then frmTable.ShowDialog()
		If dismode = 2 Then frmZij.ShowDialog()
		If dismode = - 1 Then frmGreat.ShowDialog()
		
	End Sub
	''rapid select
	Public Sub mnudis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		FrmSpool.ShowDialog()
		
	End Sub
	Public Sub mnuFisher_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFisher.Click
		
		FrmFish.ShowDialog()
		
	End Sub
	Public Sub mnufold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFold.Click
		
		' A fresh instance on each click means FrmStep starts from its initial state, whereas the
		' default-instance forms used elsewhere are hidden, not disposed, after ShowDialog and
		' keep their control values between openings.
		Dim stepForm As New FrmStep
		stepForm.ShowDialog()
		
	End Sub
	Public Sub mnuPal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPal.Click
		
		frmPal.ShowDialog()
		
	End Sub
	Public Sub mnuRev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRev.Click
		
		frmRev.ShowDialog()
		
	End Sub
	Public Sub mnuVGP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVGP.Click
		
		frmVGP.ShowDialog()
		
	End Sub
	Public Sub sun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sun.Click
		
		FrmSun.ShowDialog()
		
	End Sub

    Private Sub _mnuFileitem_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuFileitem_8.Click
        ' Defaults are saved before files are closed, and End then stops the process at once, so
        ' no later form-closing code runs.
        Call save_defaults()
        ' With no arguments, FileClose closes every file opened through FileOpen.
        FileClose()
        End
    End Sub

    Private Sub _mnuFileitem_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuFileitem_6.Click
        Form1.ShowDialog()
    End Sub

    Private Sub _mnuFileitem_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuFileitem_3.Click
        FrmForm.ShowDialog()
    End Sub

    Private Sub AgeStatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgeStatisticsToolStripMenuItem.Click
        FRMAGES.ShowDialog()
    End Sub

    Private Sub mnubed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubed.Click
        frmBed.ShowDialog()
    End Sub

    Private Sub MainMenu1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MainMenu1.ItemClicked

    End Sub

    ''' <summary>
    ''' These four handlers open their forms directly and ignore dismode, unlike mnuany_Click.
    ''' </summary>
    Private Sub TableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableToolStripMenuItem.Click
        frmTable.ShowDialog()
    End Sub

    Private Sub ZijderveldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZijderveldToolStripMenuItem.Click
        frmZij.ShowDialog()
    End Sub

    Private Sub GreatCirclesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GreatCirclesToolStripMenuItem.Click
        frmGreat.ShowDialog()
    End Sub

    Private Sub RapidDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RapidDisplayToolStripMenuItem.Click
        FrmSpool.ShowDialog()
    End Sub
End Class
