' Holds the designer-generated half of a fax view form: its constructor, its disposal, the control
' fields and a set of flags and values kept as form state. The constructor builds the controls,
' stores the form in the shared Fax4Win.myFaxView reference and then runs Form_Initialize_Renamed.
' Dispose clears that shared reference again, so it is set only between construction and disposal.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class cFaxView
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Starts True when the form object is created; the form code shown here never sets it to
    ''' False.
    ''' </summary>
    Private IsInitializing As Boolean = True
    Private FaxViewHasBeenShown As Boolean
    Private JobList_MouseMoved As Boolean '17.10.12
    Dim FormGeometryLoaded As Boolean '21.10.2010
    Dim InFaxViewFormUnload As Boolean
    Public JobList_SelectionChanged_Called As Boolean
    Public ArgC As String
    Public ProcessingCommandLine As Boolean
    Public CommandLineProcessed As Boolean
    Public SetSendFaxToFront As Boolean
    Public LastJobListSortedFalse_Time As Double
	Public LastJobListSortedFalse_Column As Double
	Public ShowedArchiveDir As String '20.02.12
	
	Private StatusBarMouseUpX As Single
    Private XmitStateBeforeStatusBar_Click As Short
	Private SendSendFaxToFront As Boolean = False
	Public doOutlookReconnect As Boolean = True
	Public lastSendedNewMessageTime As Double = 0
    Private onSelectionChanged As Boolean = False
    Private SelectionHasChanged As Boolean = False
	
	Public aErrorMsgBoxHolder As Fax4Win.cErrorMsgBoxDelegate
    Private p_onColumnResize As Boolean = False
	
	''' <summary>
	''' A single Dim declares three Boolean fields, and each starts False.
	''' </summary>
	Private SendFaxUnloadedCalled, InJobListSorterTimer, InRefreshTimer As Boolean
    Private InTreeNodeSelectionChanged As Boolean
    Public InJobListUpdate As Boolean
	''' <summary>
	''' Nothing means no comparer has been assigned to this field yet.
	''' </summary>
	Private ListViewItemSorter As System.Collections.IComparer = Nothing

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' InitializeComponent runs first, so the shared reference is never set to a form whose
        ' controls have not been built, including while Form_Initialize_Renamed runs.
        Fax4Win.myFaxView = Me
        Form_Initialize_Renamed()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The Finally block makes sure the shared reference is cleared and the base form is
        ' disposed even if disposing the component container throws.
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This inner Try discards any exception from clearing the reference or from base
            ' disposal, so these steps never raise an exception out of Dispose.
            Try
                ' The reference is cleared whether or not Disposing is True, so it stops pointing
                ' at this form on either disposal path.
                Fax4Win.myFaxView = Nothing
                MyBase.Dispose(Disposing)
            Catch ex As Exception
            End Try
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 has no WithEvents, so Handles clauses cannot attach to its events, unlike the
    ''' fields below.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Menu_PopUp_Xmit_Pause As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_Xmit_Resume As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_Xmit_Show As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_Xmit_End As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_Xmit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ConnectionCheck As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_Connection As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_ReloadAfterError As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchiveSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PopUp_FaxView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PopUp_ConnectionCheck As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PopUp_Transmitter As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EventLog1 As System.Diagnostics.EventLog
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label_TimeInsert As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can use the form's
    ''' controls directly.
    ''' </summary>
    Friend WithEvents Timer_CheckConnect As System.Windows.Forms.Timer

#End Region 

End Class
