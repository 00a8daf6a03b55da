' Shows and edits a set of settings kept outside this class: the lnf-prefixed values and suppress.
' On load the form centres itself on the primary screen and copies those values into its text
' boxes, check boxes and option buttons. Command1 and Command3D1 call parameter to write the
' controls back and then close. Command2, Command3D2 and mnuExit close without writing anything.
Imports Microsoft.VisualBasic.Compatibility
Friend Class Frmlf
	Inherits System.Windows.Forms.Form
    Private Sub Check3D4_Click(ByRef Value As Short)
    End Sub
    Private Sub Check3D1_Click(ByRef Value As Short)
    End Sub
    Private Sub Check3D2_Click(ByRef Value As Short)
    End Sub
    Private Sub Check3D3_Click(ByRef Value As Short)
    End Sub
    ''' <summary>
    ''' Saves through parameter before closing, so the shared values pick up the edits.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        parameter()

        Me.Close()

    End Sub
    Private Sub Command3D1_Click()
        parameter()

        Me.Close()

    End Sub
    ''' <summary>
    ''' Closes without calling parameter, so any edits are dropped and the shared values stay as
    ''' they were.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click

        Me.Close()
    End Sub
    Private Sub Command3D2_Click()

        Me.Close()
    End Sub
    Private Sub Frmlf_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        With Me
            ' Centres the form as half the screen height minus half the form height, converting
            ' through twips and back. For example, a 1080 px screen and a 400 px form give a top
            ' of 340 px.
            .Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) / 2) - (VB6.PixelsToTwipsY(.Height) / 2))
            .Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) / 2) - (VB6.PixelsToTwipsX(.Width) / 2))
        End With

        ' Str puts a leading space before non-negative numbers, and Val in parameter skips that
        ' space when it reads the text back.
        Text2.Text = Str(lnfRADTOL)
        Text3.Text = Str(lnfspcon)
        Text4.Text = Str(lnfnt)
        Text1.Text = Str(lnfCRITL)
        Text5.Text = Str(lnfCRITP)
        If suppress = 1 Then
            Check34.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        If lnfklin = 1 Then Check31.CheckState = System.Windows.Forms.CheckState.Checked
        If lnfincl0 = 1 Then Check32.CheckState = System.Windows.Forms.CheckState.Checked
        If lnfIANCH = 1 Then Check33.CheckState = System.Windows.Forms.CheckState.Checked
        ' If lnfinasd is outside 1 to 4, or lnfiwt is outside 0 to 2, that option group keeps its
        ' designer defaults.
        If lnfinasd = 1 Then Option34.Checked = True
        If lnfinasd = 2 Then Option35.Checked = True
        If lnfinasd = 3 Then Option36.Checked = True
        If lnfinasd = 4 Then Option37.Checked = True
        If lnfiwt = 0 Then Option1.Checked = True
        If lnfiwt = 1 Then Option2.Checked = True
        If lnfiwt = 2 Then Option3.Checked = True
    End Sub
    Private Sub mnu16_Click()
        Dim tmp As Object
        tmp = 16
    End Sub
    Private Sub mnuExit_Click()

        Me.Close()

    End Sub
    Private Sub mnurho_Click()
    End Sub
    Private Sub mnuscan_Click()
    End Sub
    ''' <summary>
    ''' Reads the controls back into the shared settings. Val returns 0 for blank or non-numeric
    ''' text, so a blank Text2 gives lnfRADTOL 20, and lnfCRITL and lnfCRITP fall back to 3.
    ''' lnfspcon and lnfnt take any value, including zero or negative.
    ''' </summary>
    Private Sub parameter()

        lnfRADTOL = Val(Text2.Text)
        If lnfRADTOL <= 0 Then lnfRADTOL = 20
        lnfspcon = Val(Text3.Text)
        lnfnt = Val(Text4.Text)
        lnfCRITL = Val(Text1.Text)
        If lnfCRITL <= 0 Then lnfCRITL = 3
        lnfCRITP = Val(Text5.Text)
        If lnfCRITP <= 0 Then lnfCRITP = 3
        If Check34.Checked = True Then
            suppress = 1
        Else
            suppress = 0
        End If
        If Option1.Checked = True Then lnfiwt = 0
        If Option2.Checked = True Then lnfiwt = 1
        If Option3.Checked = True Then lnfiwt = 2
        If Check31.Checked = True Then lnfklin = 1 Else lnfklin = 0
        If Check32.Checked = True Then lnfincl0 = 1 Else lnfincl0 = 0
        If Check33.Checked = True Then lnfIANCH = 1 Else lnfIANCH = 0
        ' If no option in a group is checked, lnfinasd or lnfiwt keeps its earlier value.
        If Option34.Checked = True Then lnfinasd = 1
        If Option35.Checked = True Then lnfinasd = 2
        If Option36.Checked = True Then lnfinasd = 3
        If Option37.Checked = True Then lnfinasd = 4

    End Sub

    Private Sub SSOption1_Click(ByRef Value As Short)
    End Sub
    Private Sub SSOption2_Click(ByRef Value As Short)
    End Sub
    Private Sub SSOption3_Click(ByRef Value As Short)
    End Sub
    Private Sub Frame3D4_Click()
    End Sub
    Private Sub Option3D7_Click(ByRef Value As Short)
    End Sub
    ''' <summary>
    ''' The result is held only in a local, so typing here changes no shared setting until parameter
    ''' runs.
    ''' </summary>
    Private Sub Text2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text2.TextChanged
        Dim tmp As Object

        tmp = Val(Text2.Text)
        If tmp <= 0 Then tmp = 20

    End Sub

    Private Sub Check34_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check34.CheckedChanged

    End Sub

    Private Sub Check33_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check33.CheckedChanged

    End Sub

    Private Sub Option37_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option37.CheckedChanged

    End Sub
End Class
