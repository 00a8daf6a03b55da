<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _mnuFileitem_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFileitem_5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuFileitem_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFileitem_7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuFileitem_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFisher As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFold As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnugroup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVGP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudum1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnubed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudum2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tronddum As System.Windows.Forms.ToolStripSeparator
    Public WithEvents sun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public CMDialog2Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog2Save As System.Windows.Forms.SaveFileDialog
    Public CMDialog2Font As System.Windows.Forms.FontDialog
    Public CMDialog2Color As System.Windows.Forms.ColorDialog
    Public CMDialog2Print As System.Windows.Forms.PrintDialog
    Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CMDialog1Font As System.Windows.Forms.FontDialog
    Public CMDialog1Color As System.Windows.Forms.ColorDialog
    Public CMDialog1Print As System.Windows.Forms.PrintDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents mnuFileitem As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Friend WithEvents AgeStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnalyzeDEmagnetizationDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZijderveldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GreatCirclesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RapidDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileitem_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileitem_5 = New System.Windows.Forms.ToolStripSeparator
        Me._mnuFileitem_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileitem_7 = New System.Windows.Forms.ToolStripSeparator
        Me._mnuFileitem_8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnugroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFisher = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFold = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVGP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudum1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnubed = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudum2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRev = New System.Windows.Forms.ToolStripMenuItem
        Me.tronddum = New System.Windows.Forms.ToolStripSeparator
        Me.AgeStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.sun = New System.Windows.Forms.ToolStripMenuItem
        Me.CMDialog2Open = New System.Windows.Forms.OpenFileDialog
        Me.CMDialog2Save = New System.Windows.Forms.SaveFileDialog
        Me.CMDialog2Font = New System.Windows.Forms.FontDialog
        Me.CMDialog2Color = New System.Windows.Forms.ColorDialog
        Me.CMDialog2Print = New System.Windows.Forms.PrintDialog
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.CMDialog1Font = New System.Windows.Forms.FontDialog
        Me.CMDialog1Color = New System.Windows.Forms.ColorDialog
        Me.CMDialog1Print = New System.Windows.Forms.PrintDialog
        Me.mnuFileitem = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZijderveldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GreatCirclesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RapidDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1.SuspendLayout()
        CType(Me.mnuFileitem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.RapidDisplayToolStripMenuItem, Me.AnalyzeDEmagnetizationDataToolStripMenuItem, Me.mnugroup, Me.mnuStat})
        Me.MainMenu1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MainMenu1.Size = New System.Drawing.Size(824, 24)
        Me.MainMenu1.TabIndex = 2
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuFileitem_3, Me._mnuFileitem_5, Me._mnuFileitem_6, Me._mnuFileitem_7, Me._mnuFileitem_8})
        Me.mnuFile.ForeColor = System.Drawing.Color.Black
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(66, 20)
        Me.mnuFile.Text = "&Organize"
        '
        '_mnuFileitem_3
        '
        Me._mnuFileitem_3.ForeColor = System.Drawing.Color.Black
        Me.mnuFileitem.SetIndex(Me._mnuFileitem_3, CType(3, Short))
        Me._mnuFileitem_3.Name = "_mnuFileitem_3"
        Me._mnuFileitem_3.Size = New System.Drawing.Size(184, 22)
        Me._mnuFileitem_3.Text = "&Data Formats"
        '
        '_mnuFileitem_5
        '
        Me._mnuFileitem_5.ForeColor = System.Drawing.Color.Black
        Me._mnuFileitem_5.Name = "_mnuFileitem_5"
        Me._mnuFileitem_5.Size = New System.Drawing.Size(181, 6)
        '
        '_mnuFileitem_6
        '
        Me._mnuFileitem_6.ForeColor = System.Drawing.Color.Maroon
        Me._mnuFileitem_6.Name = "_mnuFileitem_6"
        Me._mnuFileitem_6.Size = New System.Drawing.Size(184, 22)
        Me._mnuFileitem_6.Text = "&Import Michigan File"
        '
        '_mnuFileitem_7
        '
        Me._mnuFileitem_7.ForeColor = System.Drawing.Color.Black
        Me._mnuFileitem_7.Name = "_mnuFileitem_7"
        Me._mnuFileitem_7.Size = New System.Drawing.Size(181, 6)
        '
        '_mnuFileitem_8
        '
        Me._mnuFileitem_8.ForeColor = System.Drawing.Color.Black
        Me.mnuFileitem.SetIndex(Me._mnuFileitem_8, CType(8, Short))
        Me._mnuFileitem_8.Name = "_mnuFileitem_8"
        Me._mnuFileitem_8.Size = New System.Drawing.Size(184, 22)
        Me._mnuFileitem_8.Text = "&Exit"
        '
        'mnugroup
        '
        Me.mnugroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFisher, Me.mnuFold})
        Me.mnugroup.ForeColor = System.Drawing.Color.Black
        Me.mnugroup.Name = "mnugroup"
        Me.mnugroup.Size = New System.Drawing.Size(101, 20)
        Me.mnugroup.Text = "&Group Statistics"
        '
        'mnuFisher
        '
        Me.mnuFisher.ForeColor = System.Drawing.Color.Black
        Me.mnuFisher.Name = "mnuFisher"
        Me.mnuFisher.Size = New System.Drawing.Size(152, 22)
        Me.mnuFisher.Text = "&Fisher Plus"
        '
        'mnuFold
        '
        Me.mnuFold.ForeColor = System.Drawing.Color.Black
        Me.mnuFold.Name = "mnuFold"
        Me.mnuFold.Size = New System.Drawing.Size(152, 22)
        Me.mnuFold.Text = "&Fold-tests"
        '
        'mnuStat
        '
        Me.mnuStat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVGP, Me.mnuPal, Me.mnudum1, Me.mnubed, Me.mnudum2, Me.mnuRev, Me.tronddum, Me.AgeStatisticsToolStripMenuItem, Me.ToolStripSeparator2, Me.sun})
        Me.mnuStat.ForeColor = System.Drawing.Color.Black
        Me.mnuStat.Name = "mnuStat"
        Me.mnuStat.Size = New System.Drawing.Size(58, 20)
        Me.mnuStat.Text = "&Utilities"
        '
        'mnuVGP
        '
        Me.mnuVGP.ForeColor = System.Drawing.Color.Black
        Me.mnuVGP.Name = "mnuVGP"
        Me.mnuVGP.Size = New System.Drawing.Size(201, 22)
        Me.mnuVGP.Text = "&Calculate VGP"
        '
        'mnuPal
        '
        Me.mnuPal.ForeColor = System.Drawing.Color.Black
        Me.mnuPal.Name = "mnuPal"
        Me.mnuPal.Size = New System.Drawing.Size(201, 22)
        Me.mnuPal.Text = "&Calculate Palaeolatitude"
        '
        'mnudum1
        '
        Me.mnudum1.ForeColor = System.Drawing.Color.Black
        Me.mnudum1.Name = "mnudum1"
        Me.mnudum1.Size = New System.Drawing.Size(198, 6)
        '
        'mnubed
        '
        Me.mnubed.ForeColor = System.Drawing.Color.Black
        Me.mnubed.Name = "mnubed"
        Me.mnubed.Size = New System.Drawing.Size(201, 22)
        Me.mnubed.Text = "&Bedding Correction"
        '
        'mnudum2
        '
        Me.mnudum2.ForeColor = System.Drawing.Color.Black
        Me.mnudum2.Name = "mnudum2"
        Me.mnudum2.Size = New System.Drawing.Size(198, 6)
        '
        'mnuRev
        '
        Me.mnuRev.ForeColor = System.Drawing.Color.Black
        Me.mnuRev.Name = "mnuRev"
        Me.mnuRev.Size = New System.Drawing.Size(201, 22)
        Me.mnuRev.Text = "&Reversal Test "
        '
        'tronddum
        '
        Me.tronddum.ForeColor = System.Drawing.Color.Black
        Me.tronddum.Name = "tronddum"
        Me.tronddum.Size = New System.Drawing.Size(198, 6)
        '
        'AgeStatisticsToolStripMenuItem
        '
        Me.AgeStatisticsToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AgeStatisticsToolStripMenuItem.Name = "AgeStatisticsToolStripMenuItem"
        Me.AgeStatisticsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AgeStatisticsToolStripMenuItem.Text = "Age Statistics"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'sun
        '
        Me.sun.ForeColor = System.Drawing.Color.Black
        Me.sun.Name = "sun"
        Me.sun.Size = New System.Drawing.Size(201, 22)
        Me.sun.Text = "&Sun Compass"
        '
        'AnalyzeDEmagnetizationDataToolStripMenuItem
        '
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TableToolStripMenuItem, Me.ZijderveldToolStripMenuItem, Me.GreatCirclesToolStripMenuItem})
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem.Name = "AnalyzeDEmagnetizationDataToolStripMenuItem"
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem.Size = New System.Drawing.Size(136, 20)
        Me.AnalyzeDEmagnetizationDataToolStripMenuItem.Text = "Demagnetization Data"
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        Me.TableToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.TableToolStripMenuItem.Text = "Edit (Table, Stereoplot)"
        '
        'ZijderveldToolStripMenuItem
        '
        Me.ZijderveldToolStripMenuItem.Name = "ZijderveldToolStripMenuItem"
        Me.ZijderveldToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ZijderveldToolStripMenuItem.Text = "Linefind (Zijderveld)"
        '
        'GreatCirclesToolStripMenuItem
        '
        Me.GreatCirclesToolStripMenuItem.Name = "GreatCirclesToolStripMenuItem"
        Me.GreatCirclesToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.GreatCirclesToolStripMenuItem.Text = "Great Circles"
        '
        'RapidDisplayToolStripMenuItem
        '
        Me.RapidDisplayToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.RapidDisplayToolStripMenuItem.Name = "RapidDisplayToolStripMenuItem"
        Me.RapidDisplayToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.RapidDisplayToolStripMenuItem.Text = "Rapid Display"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.IG_lab_for_IAPD
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(824, 545)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(86, 107)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IAPD - Interactive Analysis of Paleomagnetic Data (2014)       JQ Sample, R Example" & _
            ",  K Placeholder"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.mnuFileitem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
