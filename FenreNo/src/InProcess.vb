' Modal-style progress window that a long-running operation drives through three calls.
' StartProgress binds the window to a master form and shows it only for more than five steps.
' ProgressCancelled is called once per step, moves the bar, pumps messages every 100 calls and
' reports a Cancel click. ProgressCompleted ends the run. While the window is shown, the timer
' keeps it centered over the master form.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class InProcess
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set by Cancel_Click and read only by ProgressCancelled and ProgressCompleted, so a cancel
	''' takes effect at the caller's next step.
	''' </summary>
	Private CancelPressed As Boolean
	Private MasterForm As System.Windows.Forms.Form
	Private IsInitializing As Boolean
	
	Private ProgressCount As Long
	
	
	
	Private Sub InProcess_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' checkOK
		ProgressCount = 0
		' Centers each control horizontally, allowing 75 twips for the border; e.g. a width of
		' 4000 and a button width of 1200 give (4000-75-1200)/2 = 1362.5 twips.
		Cancel.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(Me.Width) - 75 - VB6.PixelsToTwipsX(Cancel.Width)) / 2))
		Label1.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(Me.Width) - 75 - VB6.PixelsToTwipsX(Label1.Width)) / 2))
		Progress.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX(Me.Width) - 75 - VB6.PixelsToTwipsX(Progress.Width)) / 2))
	End Sub
	
    Private Sub InProcess_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' checkOK
        Timer1.Enabled = False
        If Not (MasterForm Is Nothing) Then MasterForm.BringToFront()
    End Sub
	
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
		' checkOK
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' The wait cursor stays until ProgressCancelled sees the flag and restores the default
		' cursor.
		CancelPressed = True
	End Sub
	
	Sub StartProgress(ByRef Master As System.Windows.Forms.Form, ByRef Label As String, ByRef Max As Integer, Optional ByRef FormCaption As String = "")
		' checkOK
		MasterForm = Master
		Me.Text = FormCaption
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		CancelPressed = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		ProgressCount = 0
        ' Calling the tick handler directly centers the window over Master before it is first
        ' shown.
        Timer1_Tick(Timer1, New System.EventArgs())
        ' Runs of five steps or fewer never show the window, yet ProgressCancelled and
        ' ProgressCompleted still work on the hidden form.
        If Max > 5 Then
            Label1.Text = Label
            Progress.Maximum = Max
            Progress.Value = 0
            Me.Show()
            Me.Refresh()
            Timer1.Enabled = True
        End If
    End Sub

    Function ProgressCancelled(ByRef Value As Integer) As Boolean
        ' checkOK
        If CancelPressed Then
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ProgressCancelled = True
            Timer1.Enabled = False
            Me.Hide()
        Else
            ProgressCount = ProgressCount + 1
            ' The Cancel click can only be processed while messages are pumped, so a cancel is
            ' seen at most about 100 steps late.
            If ProgressCount Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If
            ProgressCancelled = False
            ' Reaching Maximum hides the window and stops the timer; values outside the bar's
            ' range are ignored instead of raising an error.
            If Progress.Maximum <= Value Then
                Timer1.Enabled = False
                Me.Hide()
            Else
                If Value >= Progress.Minimum And Value <= Progress.Maximum Then
                    Progress.Value = Value
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False if Cancel was pressed at any point since StartProgress.
    ''' </summary>
    Function ProgressCompleted() As Boolean
        ' checkOK
        ProgressCompleted = Not CancelPressed
        Timer1.Enabled = False
        If Me.Visible Then
            Me.Hide()
        End If
    End Function

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' Errors here are ignored, for example while MasterForm is still Nothing.
        On Error GoTo L0

        Me.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(MasterForm.Left) + ((VB6.PixelsToTwipsX(MasterForm.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2))
        Me.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(MasterForm.Top) + ((VB6.PixelsToTwipsY(MasterForm.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2))

        If Me.Visible Then
            Dim MasterActiveControl As System.Windows.Forms.Control = MasterForm.ActiveControl
        End If

L0:

    End Sub

    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        ' Any label text also becomes the window caption, so a Label given to StartProgress
        ' replaces its FormCaption.
        Me.Text = Label1.Text
    End Sub
End Class
