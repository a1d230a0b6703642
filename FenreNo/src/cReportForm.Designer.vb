Partial Class cReportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        myReportForm = Me
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            Try
                myReportForm = Nothing
                MyBase.Dispose(Disposing)
            Catch exc As Exception
            End Try
        End Try
    End Sub

    Public WithEvents Menu_SaveReportAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SaveReportMarked As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SaveReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ShowImage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SaveImage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_CancelJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_DeleteJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoNotOK As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoMarked As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Resend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_CloseForm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_FaxJob As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ReloadState As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_ShowAllColumns As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _Menu_Column_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Columns As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Sort_Number As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Sort_Comment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Sort_Status As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Sort_StatusOK As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Call_SortReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_MarkAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_MarkNotOK As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Mark As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_List As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoThis_PopUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoAll_PopUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoNotOK_PopUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_SendtoMarked_PopUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Sendto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SaveReportThis As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SaveReportAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SaveReportMarked As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_SaveReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_PopUp_CopyFaxId As System.Windows.Forms.ToolStripMenuItem
End Class
