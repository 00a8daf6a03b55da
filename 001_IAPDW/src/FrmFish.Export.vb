' Writes the Fisher table to a user-chosen text file, one row per index from 1 to flen, taken from
' the form's shared parallel arrays.
Option Explicit On

Imports DAO
Imports System.IO

Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form

#Region "Files"


	Private Sub ExportToTEXTFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles ExportToTEXTFileToolStripMenuItem.Click

		Dim j As Integer
		Dim dlg As New SaveFileDialog
		Dim result As Boolean

        dlg.Title = "Save Fisher Table to Text File"
		dlg.Filter = "Supported Formats|*.txt|Datafile (*.txt)|*.txt"
		dlg.CheckFileExists = False
        dlg.FileName = "*.txt"
		result = dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK
		If result Then
			filename_iap = dlg.FileName

		Else
			filename_iap = ""
		End If
		dlg.Dispose()

		' An empty name means the dialog was cancelled, so nothing is written.
		result = (filename_iap = "")
		If Not result Then
			' Output mode overwrites any existing file.
			FileOpen(1, filename_iap, OpenMode.Output)
			For j = 1 To flen
	            ' Each value goes to the next print zone, so columns line up.
	            PrintLine(1, samp(j), line_loc(j), line_from(j), line_to(j), line_comp(j), fDEC(j), fINC(j), line_mad(j), _
	            line_strike(j), line_dip(j), line_comm(j), stat_n(j), stat_r(j), stat_k(j))
			Next j
			FileClose(1)
		End If
		' With no arguments this closes every file opened by FileOpen, even after a cancel.
		FileClose()

	End Sub


#End Region

End Class 'FrmFish
