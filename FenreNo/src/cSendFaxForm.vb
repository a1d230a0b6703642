' Declares the controls of a Windows Forms form and a few state fields, with no logic of its own.
' Controls marked WithEvents can have their events bound through Handles clauses, and Option
' Strict Off permits late binding and implicit narrowing conversions throughout the file.
Option Strict Off
Option Explicit On

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class cSendFaxForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Scheduled As System.Windows.Forms.DateTimePicker
	Friend WithEvents UnlimitedScheduled As System.Windows.Forms.DateTimePicker
	Friend WithEvents PopUp_LoadedList As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents PopUp_Blacklist As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents PopUp_RecipientList As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents PopUp_Profiles As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents PopUp_Resolution As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents TabSheetSrcNumbers As System.Windows.Forms.TabControl
	Friend WithEvents TabListeausDatei As System.Windows.Forms.TabPage
	Friend WithEvents TabAusOutlook As System.Windows.Forms.TabPage
	Friend WithEvents TabAusODBC As System.Windows.Forms.TabPage
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch these controls
	''' directly.
	''' </summary>
	Friend WithEvents Timer_BringToFront As System.Windows.Forms.Timer
#End Region

    ''' <summary>
    ''' Public fields here can be changed by code outside the form, unlike the Private flags beside
    ''' them.
    ''' </summary>
    Public CheckFrontPageFileNameOnNextPaint As Boolean
    Private CancelButton_Clicked As Boolean
    ''' <summary>
    ''' A non-generic Hashtable types its keys and values as Object, so readers must convert what
    ''' they get back.
    ''' </summary>
    Public rHashList As Collections.Hashtable
    Private IsInitializing As Boolean
    Public isInizialisized As Boolean
    Private InBringToFrontTimer As Boolean

End Class
