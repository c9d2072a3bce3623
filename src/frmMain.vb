' Holds the designer-managed half of the main window's partial class: it declares the controls,
' menus, dialogs, timer and rollover buttons, builds them through InitializeComponent in the
' constructor, and releases them in Dispose. It also holds two public fields that other code can
' read or change through the form instance. Option Strict Off lets this class use late binding and
' implicit narrowing conversions, such as between Integer and Boolean, without explicit casts.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' The base Form is constructed first and InitializeComponent runs next, so the control fields
	''' stay Nothing until then; any code added here that touches a control must come after that
	''' call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call, not finalization, so the components
		' container is released only in that case; it may be Nothing when no component was added
		' to it, hence the check.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base class is always disposed last, whichever path was taken, so the form's own
		' handle and child controls are released after its components.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so none of its events can be bound with a Handles clause; it is
	''' only used by setting tips on other controls.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Each filter check box is declared WithEvents so its CheckedChanged or Click event can be
	''' bound with a Handles clause in this partial class.
	''' </summary>
	Public WithEvents chkFilterHangingItems As System.Windows.Forms.CheckBox
	Public WithEvents chkFilterReturns As System.Windows.Forms.CheckBox
	Public WithEvents chkFilterSpaces As System.Windows.Forms.CheckBox
	Public WithEvents chkFilterItems As System.Windows.Forms.CheckBox
	Public WithEvents chkFilterAuto As System.Windows.Forms.CheckBox
	''' <summary>
	''' The editor is a custom control type; WithEvents lets its events be handled the same way as
	''' the standard controls.
	''' </summary>
	Public WithEvents ctlEdit1 As ctlEdit
	Public WithEvents txtTitleMaxLines As System.Windows.Forms.TextBox
	Public WithEvents txtTitleCharPerLine As System.Windows.Forms.TextBox
	''' <summary>
	''' WithEvents lets a Handles clause bind the Tick event; the timer raises Tick only while it is
	''' enabled.
	''' </summary>
	Public WithEvents tmrPreview As System.Windows.Forms.Timer
	''' <summary>
	''' The three labels are the panels shown inside sbStatusBar, declared separately so each can be
	''' updated on its own.
	''' </summary>
	Public WithEvents _sbStatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
	''' <summary>
	''' The four common dialogs have no WithEvents because they are shown modally with ShowDialog
	''' and their results are read after it returns, not through events.
	''' </summary>
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public dlgCommonDialogFont As System.Windows.Forms.FontDialog
	Public dlgCommonDialogPrint As System.Windows.Forms.PrintDialog
	Public WithEvents lblTextSize As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblMaxLines As System.Windows.Forms.Label
	Public WithEvents lblEditFontName As System.Windows.Forms.Label
	Public WithEvents lblCharPerLine As System.Windows.Forms.Label
	Public WithEvents lblFilename As System.Windows.Forms.Label
	Public WithEvents imgTabFilter As System.Windows.Forms.PictureBox
	Public WithEvents imgTabText As System.Windows.Forms.PictureBox
	Public WithEvents imgTabJustify As System.Windows.Forms.PictureBox
	Public WithEvents Image3 As System.Windows.Forms.PictureBox
	Public WithEvents Image4 As System.Windows.Forms.PictureBox
	Public WithEvents imgLogo As System.Windows.Forms.PictureBox
	Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFilePageSetup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileExport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar5 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditBar1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewToolbar As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewStatusBar As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuViewRefresh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewOptions As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewWebBrowser As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuToolsFont As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpSearchForHelpOn As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' MainMenu1 hosts the top-level File, Edit, View, Tools and Help items declared above, each of
	''' which holds its own submenu items and separators.
	''' </summary>
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' The rollover buttons are a custom control type from the AgendaPrep namespace, declared
	''' WithEvents so their events can be bound like menu items.
	''' </summary>
	Public WithEvents rolNew As AgendaPrep.RolloverControl
	Public WithEvents rolOpen As AgendaPrep.RolloverControl
	Public WithEvents rolSave As AgendaPrep.RolloverControl
	Public WithEvents rolSaveAs As AgendaPrep.RolloverControl
	Public WithEvents rolExport As AgendaPrep.RolloverControl
	Public WithEvents rolApply As AgendaPrep.RolloverControl
	Public WithEvents rolLeft As AgendaPrep.RolloverControl
	Public WithEvents rolCenter As AgendaPrep.RolloverControl
	Public WithEvents rolReset As AgendaPrep.RolloverControl
	Public WithEvents rolRight As AgendaPrep.RolloverControl
	Public WithEvents rolPrev As AgendaPrep.RolloverControl
	Public WithEvents rolNext As AgendaPrep.RolloverControl
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents pnlCtrlRight As System.Windows.Forms.Panel
	Public WithEvents pnlBotRight As System.Windows.Forms.Panel
	''' <summary>
	''' The size buttons are declared WithEvents so Handles clauses can bind their events, like the
	''' other rollover buttons.
	''' </summary>
	Public WithEvents rolSizeUp As AgendaPrep.RolloverControl
	Public WithEvents rolSizeDown As AgendaPrep.RolloverControl
	Public WithEvents mnuHelpActivate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpBuy As System.Windows.Forms.ToolStripMenuItem
#End Region

	''' <summary>
	''' This field is an Integer that starts at 1, not a Boolean; with Option Strict Off it can
	''' still be tested directly in a condition, where any nonzero value reads as True.
	''' </summary>
	Public BypassChanged As Integer = 1
	''' <summary>
	''' This is a public, writable field rather than a constant, so any code holding the form can
	''' change it. Its text starts with a space so it can be appended directly after another
	''' message.
	''' </summary>
	Public sCallSupport As String = " Please email support@vendor.example or call (555) 555-0100."

End Class
