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
