Option Strict Off
Option Explicit On
Partial Friend Class FRMAGES
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim sw, swx, mean, mswd As Double
		Dim ages As New List(Of Double)
		Dim errs As New List(Of Double)
		Dim a As Integer
		Text2.Text = "" : Text3.Text = "" : Text4.Text = ""
		lblMsg.Text = ""
		For Each line As String In Text1.Lines
			Dim words As New List(Of String)
			For Each w As String In Split(Replace(Replace(line, vbTab, " "), ",", " "), " ")
				If w <> "" Then words.Add(w)
			Next w
			If words.Count > 0 Then
				' An age and a positive error are needed: the error is squared into a weight 1/e^2.
				If words.Count <> 2 OrElse Not (IsNumeric(words(0)) And IsNumeric(words(1))) OrElse Val(words(1)) <= 0 Then
					lblMsg.Text = "Input Error: each line needs an age and its error"
					Exit Sub
				End If
				ages.Add(Val(words(0)))
				errs.Add(Val(words(1)))
			End If
		Next line
		If ages.Count < 2 Then
			lblMsg.Text = "Input Error: two ages or more are needed"
			Exit Sub
		End If
		' Error-weighted mean: weights 1/e^2, its error 1/sqrt(sum of weights), and the MSWD
		' the weighted sum of squared deviations over N-1.
		For a = 0 To ages.Count - 1
			sw = sw + 1 / errs(a) ^ 2
			swx = swx + ages(a) / errs(a) ^ 2
		Next a
		mean = swx / sw
		For a = 0 To ages.Count - 1
			mswd = mswd + ((ages(a) - mean) / errs(a)) ^ 2
		Next a
		mswd = mswd / (ages.Count - 1)
		Text2.Text = Format(mean, "0.00")
		Text3.Text = Format(1 / Math.Sqrt(sw), "0.00")
		Text4.Text = Format(mswd, "0.00")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
