' Asks the user for a text file and writes one line per Fisher table row, taken from the form's
' parallel arrays at indexes 1 through flen.
Partial Friend Class FrmFish
  Inherits System.Windows.Forms.Form

  Private Sub ExportToTEXTFileToolStripMenuItem_Click(ByVal sender As System.Object, _
  ByVal e As System.EventArgs) Handles ExportToTEXTFileToolStripMenuItem.Click

    Dim i As Integer
    Dim SaveFileDialog1 As New SaveFileDialog

    With SaveFileDialog1

      .Title = "Save Fisher Table to Text File"
      .Filter = "Supported Formats|*.txt|Datafile (*.txt)|*.txt"
      .CheckFileExists = False
      .FileName = "*.txt"

      ' A cancelled dialog leaves filename_iap empty, which makes the code skip straight to the
      ' closing label.
      If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        filename_iap = .FileName()
      Else
        filename_iap = ""
      End If

      .Dispose()
    End With
    If (filename_iap = "") Then
      GoTo end_of_func
    End If

    ' Output mode replaces any existing content of the chosen file.
    FileOpen(1, CStr(filename_iap), OpenMode.Output)

    ' If flen is below 1, the file is still created but stays empty.
    For i = 1 To flen
      ' PrintLine places each comma-separated item in the next print zone, so the columns are
      ' spaced by zones rather than by a fixed delimiter.
      PrintLine(1, samp(i), line_loc(i), line_from(i), line_to(i), line_comp(i), fDEC(i), fINC(i), line_mad(i), line_strike(i), _
                  line_dip(i), line_comm(i), stat_n(i), stat_r(i), stat_k(i))
    Next i
    FileClose(1)

end_of_func:
    ' With no arguments, FileClose closes every file opened with FileOpen.
    FileClose()

  End Sub

End Class
