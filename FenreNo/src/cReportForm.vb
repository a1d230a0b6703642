' Declares the controls and private state of a report form: a refresh timer, a list view with ten
' column headers, a context menu with one item, three tool strip separators and a few form-level
' values. Because the control fields are WithEvents, event handlers can bind to them with Handles
' clauses.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class cReportForm
	Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Public WithEvents RefreshTimer As System.Windows.Forms.Timer
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents FinalReportShadow As System.Windows.Forms.ListView
    ''' <summary>
    ''' The ten headers are private, unlike the list view itself, so code outside this class cannot
    ''' reach them by these names.
    ''' </summary>
    Private WithEvents _FinalReportShadow_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
    Private WithEvents _FinalReportShadow_ColumnHeader_8 As System.Windows.Forms.ColumnHeader
    Public WithEvents PopUp_Resend As System.Windows.Forms.ContextMenuStrip
    Private WithEvents _FinalReportShadow_ColumnHeader_9 As System.Windows.Forms.ColumnHeader
    Private WithEvents _Menu_Column_9 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _FinalReportShadow_ColumnHeader_10 As System.Windows.Forms.ColumnHeader
	
	''' <summary>
	''' Dim at class level makes this field private, and as a Short it holds only values from -32768
	''' to 32767.
	''' </summary>
	Dim FormOrgWidth As Short
	
	''' <summary>
	''' Public, so code outside the form can read or set it; it holds Nothing until an item is
	''' assigned.
	''' </summary>
	Public aLVItem As System.Windows.Forms.ListViewItem

    ''' <summary>
    ''' Private flag that starts as False.
    ''' </summary>
    Dim InRefreshTimer As Boolean
End Class
