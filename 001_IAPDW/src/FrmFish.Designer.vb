<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' Visual Basic requires the base constructor call to be the first statement, before any
		' control exists.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed parts are released only on an explicit Dispose; when Disposing is False the call
		' comes from the finalizer, and other objects may already be finalized.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' This runs whatever Disposing is, so the base form always releases its window handle and
		' its controls.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' With WithEvents, assigning a new object to one of these fields moves its Handles-clause
	''' handlers from the old instance to the new one.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnukey As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnusave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMerge As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnufold As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents trendy As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnusavefilter As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuclip As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuvector As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents tulling As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuNrm As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudum4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInv As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudum11 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSort As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents dummer As System.Windows.Forms.ToolStripSeparator
	Public WithEvents frmDEviation As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnue As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTec As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBedI As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuVGP As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents sodum As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuINT As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSus1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQ As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnucalc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' This is an ActiveX wrapper, so the form must be created on a single-threaded apartment
	''' thread.
	''' </summary>
	Public WithEvents MDraw As AxMetaDrawLib.AxMetaDraw
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Friend WithEvents Command2 As System.Windows.Forms.Button
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents grid1 As System.Windows.Forms.DataGridView
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
	Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Chart1 As dotnetCHARTING.WinForms.Chart
	Friend WithEvents Chart2 As dotnetCHARTING.WinForms.Chart
	Friend WithEvents Chart3 As dotnetCHARTING.WinForms.Chart
	Friend WithEvents FisherResult As System.Windows.Forms.TextBox
	Friend WithEvents FisherTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents WriteLongitudePlotToPDFvectorFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents WriteColatitudePlotToPDFvectorFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents WriteTwovariablePlotToPDFvectorFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents SwitchDipTOPlungeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExportToTEXTFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnufile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnukey = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMerge = New System.Windows.Forms.ToolStripMenuItem
		Me.mnusave = New System.Windows.Forms.ToolStripMenuItem
		Me.mnusavefilter = New System.Windows.Forms.ToolStripMenuItem
		Me.trendy = New System.Windows.Forms.ToolStripSeparator
		Me.mnufold = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuclip = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuvector = New System.Windows.Forms.ToolStripMenuItem
		Me.tulling = New System.Windows.Forms.ToolStripSeparator
		Me.mnuNrm = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.ExportToTEXTFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnudum4 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnucalc = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuInv = New System.Windows.Forms.ToolStripMenuItem
		Me.mnudum11 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuSort = New System.Windows.Forms.ToolStripMenuItem
		Me.dummer = New System.Windows.Forms.ToolStripSeparator
		Me.frmDEviation = New System.Windows.Forms.ToolStripMenuItem
		Me.mnue = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTec = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuBedI = New System.Windows.Forms.ToolStripMenuItem
		Me.SwitchDipTOPlungeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuVGP = New System.Windows.Forms.ToolStripMenuItem
		Me.sodum = New System.Windows.Forms.ToolStripSeparator
		Me.mnuINT = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSus1 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuQ = New System.Windows.Forms.ToolStripMenuItem
		Me.FisherTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.WriteLongitudePlotToPDFvectorFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.WriteColatitudePlotToPDFvectorFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.WriteTwovariablePlotToPDFvectorFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Text7 = New System.Windows.Forms.TextBox
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option3 = New System.Windows.Forms.RadioButton
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me.CheckBox1 = New System.Windows.Forms.CheckBox
		Me.TextBox3 = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Text10 = New System.Windows.Forms.TextBox
		Me.Text11 = New System.Windows.Forms.TextBox
		Me.Text12 = New System.Windows.Forms.TextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Text13 = New System.Windows.Forms.TextBox
		Me.Text14 = New System.Windows.Forms.TextBox
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.Text16 = New System.Windows.Forms.TextBox
		Me.Text15 = New System.Windows.Forms.TextBox
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Command2 = New System.Windows.Forms.Button
		Me.Label8 = New System.Windows.Forms.Label
		Me.MDraw = New AxMetaDrawLib.AxMetaDraw
		Me.grid1 = New System.Windows.Forms.DataGridView
		Me.Chart1 = New dotnetCHARTING.WinForms.Chart
		Me.Chart2 = New dotnetCHARTING.WinForms.Chart
		Me.Chart3 = New dotnetCHARTING.WinForms.Chart
		Me.FisherResult = New System.Windows.Forms.TextBox
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.MainMenu1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.MDraw, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufile, Me.mnucalc, Me.FisherTestToolStripMenuItem})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(1264, 24)
		Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnukey, Me.mnuOpen, Me.mnuMerge, Me.mnusave, Me.mnusavefilter, Me.trendy, Me.mnufold, Me.mnuclip, Me.mnuvector, Me.tulling, Me.mnuNrm, Me.ToolStripSeparator3, Me.ExportToTEXTFileToolStripMenuItem, Me.mnudum4, Me.mnuExit})
		Me.mnufile.Name = "mnufile"
		Me.mnufile.Text = "&File"
		Me.mnukey.Name = "mnukey"
		Me.mnukey.Text = "&New"
		Me.mnuOpen.Name = "mnuOpen"
		Me.mnuOpen.Text = "&Open..."
		Me.mnuMerge.Name = "mnuMerge"
		Me.mnuMerge.Text = "&Merge..."
		Me.mnusave.Name = "mnusave"
		Me.mnusave.Text = "&Save..."
		Me.mnusavefilter.Name = "mnusavefilter"
		Me.mnusavefilter.Text = "Save &filtered..."
		Me.mnufold.Name = "mnufold"
		Me.mnufold.Text = "Export to fold-test file (.sbc)..."
		Me.mnuclip.Name = "mnuclip"
		Me.mnuclip.Text = "&Copy plot to clipboard"
		Me.mnuvector.Name = "mnuvector"
		Me.mnuvector.Text = "Save plot to &vector file..."
		Me.mnuNrm.Name = "mnuNrm"
		Me.mnuNrm.Text = "N&RM scan..."
		Me.ExportToTEXTFileToolStripMenuItem.Name = "ExportToTEXTFileToolStripMenuItem"
		Me.ExportToTEXTFileToolStripMenuItem.Text = "Export to &TEXT file..."
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Text = "E&xit"
		Me.mnucalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInv, Me.mnudum11, Me.mnuSort, Me.dummer, Me.frmDEviation, Me.mnue, Me.SwitchDipTOPlungeToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuVGP, Me.sodum, Me.mnuINT, Me.mnuSus1, Me.mnuQ})
		Me.mnucalc.Name = "mnucalc"
		Me.mnucalc.Text = "&Edit and calculate"
		Me.mnuInv.Name = "mnuInv"
		Me.mnuInv.Text = "&Invert selected rows"
		Me.mnuSort.Name = "mnuSort"
		Me.mnuSort.Text = "&Sort by sample"
		Me.frmDEviation.Name = "frmDEviation"
		Me.frmDEviation.Text = "&Declination deviation..."
		Me.mnue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTec, Me.mnuBedI})
		Me.mnue.Name = "mnue"
		Me.mnue.Text = "&Bedding correction"
		Me.mnuTec.Name = "mnuTec"
		Me.mnuTec.Text = "&Tectonic correction (one plane)..."
		Me.mnuBedI.Name = "mnuBedI"
		Me.mnuBedI.Text = "&Individual bedding (each row's strike and dip)"
		Me.SwitchDipTOPlungeToolStripMenuItem.Name = "SwitchDipTOPlungeToolStripMenuItem"
		Me.SwitchDipTOPlungeToolStripMenuItem.Text = "Switch dip to &plunge"
		Me.mnuVGP.Name = "mnuVGP"
		Me.mnuVGP.Text = "&VGP of the mean..."
		Me.mnuINT.Name = "mnuINT"
		Me.mnuINT.Text = "I&ntensity mean (alfa column)"
		Me.mnuSus1.Name = "mnuSus1"
		Me.mnuSus1.Text = "Susceptibility mean (comment column)"
		Me.mnuQ.Name = "mnuQ"
		Me.mnuQ.Text = "&Q-ratio mean"
		Me.FisherTestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WriteLongitudePlotToPDFvectorFileToolStripMenuItem, Me.WriteColatitudePlotToPDFvectorFileToolStripMenuItem, Me.ToolStripSeparator2, Me.WriteTwovariablePlotToPDFvectorFileToolStripMenuItem})
		Me.FisherTestToolStripMenuItem.Name = "FisherTestToolStripMenuItem"
		Me.FisherTestToolStripMenuItem.Text = "Fisher distribution &test"
		Me.WriteLongitudePlotToPDFvectorFileToolStripMenuItem.Name = "WriteLongitudePlotToPDFvectorFileToolStripMenuItem"
		Me.WriteLongitudePlotToPDFvectorFileToolStripMenuItem.Text = "Write &longitude plot to file..."
		Me.WriteColatitudePlotToPDFvectorFileToolStripMenuItem.Name = "WriteColatitudePlotToPDFvectorFileToolStripMenuItem"
		Me.WriteColatitudePlotToPDFvectorFileToolStripMenuItem.Text = "Write &colatitude plot to file..."
		Me.WriteTwovariablePlotToPDFvectorFileToolStripMenuItem.Name = "WriteTwovariablePlotToPDFvectorFileToolStripMenuItem"
		Me.WriteTwovariablePlotToPDFvectorFileToolStripMenuItem.Text = "Write &two-variable plot to file..."
		'
		'Frame1: the Fisher mean, the display modes, the test and the other means
		'
		Me.Frame1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Label2, Me.Text2, Me.Label3, Me.Text3, Me.Label4, Me.Text4, Me.Label5, Me.Text5, Me.Label6, Me.Text6, Me.Label7, Me.Text7, Me.Option1, Me.Option2, Me.TextBox2, Me.Option3, Me.CheckBox1, Me.TextBox3, Me.Label10, Me.Text10, Me.Label12, Me.Text11, Me.Label17, Me.Text12, Me.Label11, Me.GroupBox1, Me.Label8})
		Me.Frame1.Location = New System.Drawing.Point(0, 24)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Size = New System.Drawing.Size(1264, 114)
		Me.Frame1.TabStop = False
		Dim labels() As System.Windows.Forms.Label = {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7}
		Dim boxes() As System.Windows.Forms.TextBox = {Me.Text1, Me.Text2, Me.Text3, Me.Text4, Me.Text5, Me.Text6, Me.Text7}
		Dim captions() As String = {"Dec", "Inc", "N", "R", "k", "alfa95", "Pal.lat"}
		For i As Integer = 0 To 6
			labels(i).Location = New System.Drawing.Point(6 + i * 95, 19)
			labels(i).Size = New System.Drawing.Size(44, 17)
			labels(i).Name = "Label" & (i + 1)
			labels(i).Text = captions(i)
			labels(i).TextAlign = System.Drawing.ContentAlignment.MiddleRight
			boxes(i).Location = New System.Drawing.Point(51 + i * 95, 16)
			boxes(i).Size = New System.Drawing.Size(42, 20)
			boxes(i).Name = "Text" & (i + 1)
			boxes(i).ReadOnly = True
		Next i
		Me.Option1.Location = New System.Drawing.Point(6, 44)
		Me.Option1.Size = New System.Drawing.Size(150, 22)
		Me.Option1.Name = "Option1"
		Me.Option1.Text = "Mean with alfa95 cone"
		Me.Option2.Location = New System.Drawing.Point(160, 44)
		Me.Option2.Size = New System.Drawing.Size(210, 22)
		Me.Option2.Name = "Option2"
		Me.Option2.Text = "Directions, alfa95 circles below"
		Me.TextBox2.Location = New System.Drawing.Point(372, 44)
		Me.TextBox2.Size = New System.Drawing.Size(40, 20)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Text = "25"
		Me.Option3.Location = New System.Drawing.Point(430, 44)
		Me.Option3.Size = New System.Drawing.Size(130, 22)
		Me.Option3.Name = "Option3"
		Me.Option3.Text = "Directions only"
		Me.Option3.Checked = True
		Me.CheckBox1.Location = New System.Drawing.Point(6, 74)
		Me.CheckBox1.Size = New System.Drawing.Size(215, 22)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Text = "Fisher test, cone alfa95"
		Me.TextBox3.Location = New System.Drawing.Point(222, 74)
		Me.TextBox3.Size = New System.Drawing.Size(40, 20)
		Me.TextBox3.Name = "TextBox3"
		Me.TextBox3.Text = "10"
		Me.Label10.Location = New System.Drawing.Point(268, 77)
		Me.Label10.Size = New System.Drawing.Size(40, 17)
		Me.Label10.Name = "Label10"
		Me.Label10.Text = "Mean"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Text10.Location = New System.Drawing.Point(310, 74)
		Me.Text10.Size = New System.Drawing.Size(55, 20)
		Me.Text10.Name = "Text10"
		Me.Label12.Location = New System.Drawing.Point(368, 77)
		Me.Label12.Size = New System.Drawing.Size(52, 17)
		Me.Label12.Name = "Label12"
		Me.Label12.Text = "Std.dev."
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Text11.Location = New System.Drawing.Point(422, 74)
		Me.Text11.Size = New System.Drawing.Size(55, 20)
		Me.Text11.Name = "Text11"
		Me.Label17.Location = New System.Drawing.Point(480, 77)
		Me.Label17.Size = New System.Drawing.Size(20, 17)
		Me.Label17.Name = "Label17"
		Me.Label17.Text = "N"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Text12.Location = New System.Drawing.Point(502, 74)
		Me.Text12.Size = New System.Drawing.Size(40, 20)
		Me.Text12.Name = "Text12"
		Me.Label11.Location = New System.Drawing.Point(548, 77)
		Me.Label11.Size = New System.Drawing.Size(120, 17)
		Me.Label11.Name = "Label11"
		'
		'GroupBox1: the filters and the record that "Save Fisher mean" writes (moved to the grid's left at Load)
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label13, Me.Text13, Me.Label14, Me.Text14, Me.Label9, Me.TextBox1, Me.Label15, Me.Text16, Me.Text15, Me.Check1, Me.Command2})
		Me.GroupBox1.Location = New System.Drawing.Point(680, 4)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(575, 84)
		Me.GroupBox1.Text = "Filters and Fisher mean record"
		Me.Label13.Location = New System.Drawing.Point(6, 22)
		Me.Label13.Size = New System.Drawing.Size(30, 17)
		Me.Label13.Name = "Label13"
		Me.Label13.Text = "Site"
		Me.Text13.Location = New System.Drawing.Point(38, 19)
		Me.Text13.Size = New System.Drawing.Size(100, 20)
		Me.Text13.Name = "Text13"
		Me.Label14.Location = New System.Drawing.Point(146, 22)
		Me.Label14.Size = New System.Drawing.Size(70, 17)
		Me.Label14.Name = "Label14"
		Me.Label14.Text = "Component"
		Me.Text14.Location = New System.Drawing.Point(218, 19)
		Me.Text14.Size = New System.Drawing.Size(80, 20)
		Me.Text14.Name = "Text14"
		Me.Label9.Location = New System.Drawing.Point(306, 22)
		Me.Label9.Size = New System.Drawing.Size(80, 17)
		Me.Label9.Name = "Label9"
		Me.Label9.Text = "alfa95 below"
		Me.TextBox1.Location = New System.Drawing.Point(388, 19)
		Me.TextBox1.Size = New System.Drawing.Size(40, 20)
		Me.TextBox1.Name = "TextBox1"
		Me.Label15.Location = New System.Drawing.Point(6, 53)
		Me.Label15.Size = New System.Drawing.Size(96, 17)
		Me.Label15.Name = "Label15"
		Me.Label15.Text = "Name, comment"
		Me.Text16.Location = New System.Drawing.Point(104, 50)
		Me.Text16.Size = New System.Drawing.Size(90, 20)
		Me.Text16.Name = "Text16"
		Me.Text15.Location = New System.Drawing.Point(198, 50)
		Me.Text15.Size = New System.Drawing.Size(130, 20)
		Me.Text15.Name = "Text15"
		Me.Check1.Location = New System.Drawing.Point(336, 50)
		Me.Check1.Size = New System.Drawing.Size(70, 22)
		Me.Check1.Name = "Check1"
		Me.Check1.Text = "Append"
		Me.Command2.Location = New System.Drawing.Point(410, 47)
		Me.Command2.Size = New System.Drawing.Size(140, 26)
		Me.Command2.Name = "Command2"
		Me.Command2.Text = "Save Fisher mean..."
		Me.Label8.Location = New System.Drawing.Point(680, 92)
		Me.Label8.Size = New System.Drawing.Size(575, 17)
		Me.Label8.Name = "Label8"
		Me.Label8.Text = "Rows marked ** pass the filters; click a row header to select rows (Invert)"
		'
		'MDraw: the stereoplot (sized at each draw)
		'
		Me.MDraw.Location = New System.Drawing.Point(0, 140)
		Me.MDraw.Name = "MDraw"
		Me.MDraw.Size = New System.Drawing.Size(673, 800)
		'
		'grid1 (Left, Width and Height set at Load)
		'
		Me.grid1.Location = New System.Drawing.Point(680, 140)
		Me.grid1.Name = "grid1"
		Me.grid1.Size = New System.Drawing.Size(584, 780)
		'
		'Chart1..3 and FisherResult: the Fisher distribution test (placed at Load, shown by CheckBox1)
		'
		Dim charts() As dotnetCHARTING.WinForms.Chart = {Me.Chart1, Me.Chart2, Me.Chart3}
		For i As Integer = 0 To 2
			charts(i).Location = New System.Drawing.Point(2 + i * 224, 700)
			charts(i).Size = New System.Drawing.Size(222, 222)
			charts(i).Name = "Chart" & (i + 1)
			charts(i).Visible = False
		Next i
		Me.FisherResult.Location = New System.Drawing.Point(2, 678)
		Me.FisherResult.Size = New System.Drawing.Size(666, 20)
		Me.FisherResult.Name = "FisherResult"
		Me.FisherResult.ReadOnly = True
		Me.FisherResult.Visible = False
		Me.OpenFileDialog1.Title = "Open Fisher file"
		'
		'FrmFish
		'
		Me.ClientSize = New System.Drawing.Size(1264, 940)
		Me.Controls.Add(Me.Chart1)
		Me.Controls.Add(Me.Chart2)
		Me.Controls.Add(Me.Chart3)
		Me.Controls.Add(Me.FisherResult)
		Me.Controls.Add(Me.MDraw)
		Me.Controls.Add(Me.grid1)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.MainMenu1)
		Me.MainMenuStrip = Me.MainMenu1
		Me.Name = "FrmFish"
		Me.Text = "Fisher statistics"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.MDraw, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
	''' <summary>
	''' These five fields are declared As Object, so any arithmetic on them is late bound and
	''' checked only at run time. A wrong type fails at that point, not at compile time.
	''' </summary>
	Private rhusk As Object
	Private minc As Object
	Private mdec As Object
	Private alfa As Object
	Private kappahusk As Object
	''' <summary>
	''' DV starts as Nothing, so code must check it before use.
	''' </summary>
	Private DV As System.Data.DataView
	''' <summary>
	''' F_Test starts as False until code in the class sets it.
	''' </summary>
	Private F_Test As Boolean
End Class
