''' <summary>
''' Asks the user whether a TIFF document should be appended to the fax job open in SendFaxForm, and
''' reports the answer to the requesting window through WMCom messages sent to the stored handle.
''' The constructor keeps the file name and handle and puts the document name into the question
''' text. Each timer tick tells the sender the question is still open. Yes reports acceptance,
''' inserts the file and brings the send form forward again, while No only reports the refusal.
''' </summary>
Public Class AppendFaxjobDialog
  Private _SenderHWND As Integer
  Private _TiffFilename As String
  Public Sub New(ByVal TiffFilename As String,
                 ByVal SenderHWND As Integer)
    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()
    _TiffFilename = TiffFilename
    _SenderHWND = SenderHWND
    With Label_Question
      ' The label's designer text serves as the format string, so its placeholder receives the
      ' document name.
      .Text = String.Format(.Text, TiffGetDocumentName(_TiffFilename))
    End With
  End Sub
  Private Sub OK_Button_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles append_yes.Click
    WMCom.SendMessage("RE:SENDFAX.APPEND=TRUE", _SenderHWND, "")
    SendFaxForm.FaxPageInsert(_TiffFilename, 1)
    SendFaxForm.Timer_BringToFront.Enabled = True
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub Cancel_Button_Click(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) Handles append_no.Click
    WMCom.SendMessage("RE:SENDFAX.APPEND=FALSE", _SenderHWND, "")
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub AppendFaxjobDialog_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    ' VisibleChanged can fire while the form is being disposed; leaving early keeps Handle from
    ' being touched then.
    If Me.Disposing Or Me.IsDisposed Then Exit Sub
    If Me.Visible Then
      If Not IsNothing(SendFaxForm) Then
        If SendFaxForm.Visible Then
          ForceForegroundWindow(SendFaxForm.Handle)
          Dim newWinX As Integer
          Dim newWinY As Integer
          Dim parentform As Rectangle
          parentform = SendFaxForm.RectangleToScreen(SendFaxForm.ClientRectangle)
          ' Integer division centres the dialog: a parent 800 wide at left 100 and a dialog 300
          ' wide give 100 + 250 = 350.
          newWinX = parentform.Left + ((parentform.Width - Me.Width) \ 2)
          newWinY = parentform.Top + ((parentform.Height - Me.Height) \ 2)
          Me.StartPosition = FormStartPosition.Manual
          Me.Location = New Point(newWinX, newWinY)
          Me.Owner = SendFaxForm
        End If
      End If
      ' The dialog is forced to the front even when no visible send form exists.
      ForceForegroundWindow(Me.Handle)
    End If
  End Sub

  Private Sub Timer_AppendFaxJob_Tick(sender As Object, e As EventArgs) Handles Timer_AppendFaxJob.Tick
    WMCom.SendMessage("RE:SENDFAX.APPEND=ASKINGUSER", _SenderHWND, "")
  End Sub

  Private Sub AppendFaxjobDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Text = GetLocalized("TiffOption.SoftwareValue", "%1", "%2", "%3")
  End Sub
End Class
