Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports dotnetCHARTING.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Every control field below stays Nothing until InitializeComponent runs, so nothing may touch
	''' a control before this call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the finalizer calls this, and then the other managed objects may
		' already be finalized, so only the base call runs.
		If Disposing Then
			' The guard skips the container when it was never created.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call comes last so the form's own handles are released after the contained
		' components.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' These are WithEvents fields, so assigning a new object re-attaches any Handles-clause
	''' handlers and setting one to Nothing detaches them.
	''' </summary>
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
	Public WithEvents MDraw As AxMetaDrawLib.AxMetaDraw
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Text16 As System.Windows.Forms.TextBox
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
#End Region
	''' <summary>
	''' These are typed As Object under Option Strict Off, so every operation on them is late-bound
	''' and a type mismatch shows up only as a run-time exception. Each starts as Nothing until
	''' assigned.
	''' </summary>
	Dim rhusk As Object
	Dim minc As Object
	Dim mdec As Object
	Dim alfa As Object
	Dim kappahusk As Object
	''' <summary>
	''' No instance is created here, so DV is Nothing until it is assigned.
	''' </summary>
	Dim DV As DataView
	''' <summary>
	''' F_Test starts as False.
	''' </summary>
	Dim F_Test As Boolean

End Class
