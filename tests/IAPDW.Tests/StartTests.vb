Imports System.Windows.Forms

' The start: frmMain, the program's main form, opens with its menus, and every menu item opens
' its window without an exception.
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensEveryMenuWindow()
        IAPDW1.tlen = 0 ' no fold-test sites and no sample loaded, as at a start
        IAPDW1.datlen = 0
        Dim main As frmMain = Global.IAPDW.My.MyProject.Forms.frmMain
        main.Show()
        Assert.StartsWith("IAPD - Interactive Analysis of Paleomagnetic Data (2014)", main.Text)
        Dim names As New List(Of String)
        For Each top As ToolStripMenuItem In main.MainMenu1.Items
            names.Add(top.Text.Replace("&", ""))
        Next
        Assert.Equal({"Organize", "Rapid Display", "Demagnetization Data", "Group Statistics", "Utilities"}, names.ToArray())

        ' Each window that opens (and any file dialog or message it shows) is closed again.
        Dim opened As New List(Of String), errors As New List(Of String)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception.ToString())
        AddHandler Application.ThreadException, onError
        Try
            For Each top As ToolStripMenuItem In main.MainMenu1.Items
                Dim items = top.DropDownItems.OfType(Of ToolStripMenuItem)().ToList()
                If items.Count = 0 Then items.Add(top)
                For Each item As ToolStripMenuItem In items
                    If item Is main._mnuFileitem_8 Then Continue For ' Exit ends the program
                    WithDialogs(AddressOf item.PerformClick, Sub(d)
                                                                 opened.Add(d.Name)
                                                                 d.Close()
                                                             End Sub)
                Next
            Next
        Finally
            RemoveHandler Application.ThreadException, onError
        End Try
        Assert.True(errors.Count = 0, String.Join(vbLf, errors))
        For Each name As String In {"FrmForm", "Form1", "FrmSpool", "frmTable", "frmZij", "frmGreat", "FrmFish", "FrmStep",
                                    "frmVGP", "frmPal", "frmBed", "frmRev", "FRMAGES", "FrmSun"}
            Assert.Contains(name, opened)
        Next
        main.Close()
    End Sub

End Class
