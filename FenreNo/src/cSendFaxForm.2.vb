' Partial form class whose constructor prepares its own state, builds the designer controls and
' then runs its own setup routine, in that order. The constructor clears the cancel flag, creates
' an empty hashtable and marks the form as still initializing, all before InitializeComponent.
' Dispose releases the designer components and then, whatever happens, clears the shared
' mySendFaxForm reference and hands off to the base form. The remaining members are menu item
' fields declared WithEvents, so their handlers attach whenever a field is assigned.
Partial Friend Class cSendFaxForm
    Inherits System.Windows.Forms.Form

#Region "Windows Designer"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        ' These flags and the hashtable are set before InitializeComponent, so any code reached
        ' while controls are created, or from Form_Initialize_Renamed, finds rHashList already
        ' created rather than Nothing.
        CancelButton_Clicked = False
        rHashList = New System.Collections.Hashtable()
        ' The form starts with IsInitializing True and isInizialisized False, marking it as still
        ' being set up.
        IsInitializing = True
        isInizialisized = False
        InBringToFrontTimer = False

        ' Required by the Windows Form Designer
        InitializeComponent()

        ' This runs after InitializeComponent, so it can rely on every designer control and menu
        ' item field being assigned.
        Form_Initialize_Renamed()

    End Sub

    ' Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The Finally block makes sure the shared reference is cleared and the base Dispose is
        ' called even if disposing the components throws.
        Try
            ' Disposing is True only for an explicit Dispose call, so the managed components are
            ' released only on that path.
            If Disposing Then

                ' Free other states (managed objects).
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If

        Finally
            Try
                ' Clearing the shared reference on every Dispose path means code that reads
                ' mySendFaxForm later gets Nothing rather than a disposed form.
                Fax4Win.mySendFaxForm = Nothing

                ' Any exception from this inner block is caught and discarded, but an exception
                ' from components.Dispose still propagates once this Finally has run.
                MyBase.Dispose(Disposing)

            Catch ex As Exception

            End Try
        End Try
    End Sub

    '  --- Menu_ShowArchive object

    Public WithEvents Menu_ShowArchive As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_ShowImage object

    Public WithEvents Menu_ShowImage As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_SaveImage object

    Public WithEvents Menu_SaveImage As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_JobFinished object

    Public WithEvents Menu_JobFinished As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_CancelJob object

    Public WithEvents Menu_CancelJob As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Top-level menu fields such as this one are declared without the separator comment used
    ''' above, but they are wired the same way through WithEvents.
    ''' </summary>
    Public WithEvents Menu_FaxJob As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' The two resolution items are separate fields with numeric suffixes, so each one is assigned
    ''' and handled on its own rather than through an array.
    ''' </summary>
    Public WithEvents _Menu_PopUp_Resolution_Change2Low_0 As System.Windows.Forms.ToolStripMenuItem


    Public WithEvents _Menu_PopUp_Resolution_Change2Low_1 As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_PopUp_Resolution object

    Public WithEvents Menu_PopUp_Resolution As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents _Menu_FaxPageInsert_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_FaxPageInsert_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_FaxPage As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_SwapImage object

    Public WithEvents Menu_SwapImage As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_FaxImage object

    Public WithEvents Menu_FaxImage As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_LoadDistribution object

    Public WithEvents Menu_LoadDistribution As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_SaveDistribution object

    Public WithEvents Menu_SaveDistribution As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_DropRecipient object

    Public WithEvents Menu_DropRecipient As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_DropAllRecipients object

    Public WithEvents Menu_DropAllRecipients As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Recipients As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_Show_Profiles object

    Public WithEvents Menu_Show_Profiles As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_Show_Settings object

    Public WithEvents Menu_Show_Settings As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents Menu_Goto_PBlacklist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Extras As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_ToolbarStyle object

    Public WithEvents Menu_ToolbarStyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_Readme object

    Public WithEvents Menu_Readme As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_FAQs object

    Public WithEvents Menu_FAQs As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_Update object

    Public WithEvents Menu_Update As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_About object

    Public WithEvents Menu_About As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Top_Help As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_LoadedListAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_LoadedListAddAll As System.Windows.Forms.ToolStripMenuItem


    '  --- Menu_PopUp_UseBlacklist object

    Public WithEvents Menu_PopUp_UseBlacklist As System.Windows.Forms.ToolStripMenuItem

    '  --- Menu_PopUp_UsePBlacklist object

    Public WithEvents Menu_PopUp_UsePBlacklist As System.Windows.Forms.ToolStripMenuItem
    '  --- Menu_PopUp_DropRecipient object

    Public WithEvents Menu_PopUp_DropRecipient As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' There are twelve profile items, suffixed 0 through 11, each a separate field, so code that
    ''' loops over profiles must reach every item by its own name.
    ''' </summary>
    Public WithEvents _Menu_PopUp_Profiles_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_PopUp_Profiles_11 As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
