' A search dialog for the blacklist tab of the profiles window: it places itself over that window,
' keeps the entered pattern at the top of the combo history, and runs the search with the case and
' direction options from its checkboxes. User closing, Escape and Abort all only hide the form
' instead of unloading it.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class SearchForm
	Inherits System.Windows.Forms.Form
	
    Private IsInitializing As Boolean

    Private Sub SearchForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Top lands at the vertical midpoint of the profiles window, e.g. Top 100 and Height 400
        ' give 300 pixels.
        Me.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Fax4Win.Profiles.Top) + VB6.PixelsToTwipsY(Fax4Win.Profiles.Height) / 2) ' do not overlay message label
        Me.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Fax4Win.Profiles.Left) + VB6.PixelsToTwipsX(Fax4Win.Profiles.Width) - VB6.PixelsToTwipsX(Me.Width) - 300) ' put right of tree (ca. 20 pixel)
    End Sub

    Private Sub SearchForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' Only a user close is cancelled and turned into a hide; other close reasons go through so
        ' the form can really close.
        If UnloadMode = System.Windows.Forms.CloseReason.UserClosing Then
            Cancel = True
            Abort_Click(Abort, New System.EventArgs())
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub SearchForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Abort
            Abort_Click(Abort, New System.EventArgs())
        End If
    End Sub

    Private Sub Abort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Abort.Click
        Me.Hide()
    End Sub

    Private Sub Search_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Search.Click
        Dim I, HitCount As Integer
        Dim ComboEntry, Message As String

        If Len(Pattern.Text) > 0 Then
            ComboEntry = Pattern.Text
            For I = 0 To Pattern.Items.Count - 1 Step 1
                If VB6.GetItemString(Pattern, I) = Pattern.Text Then
                    Pattern.Items.RemoveAt(I)
                    I = Pattern.Items.Count + 1
                End If
            Next
            ' Most recent pattern goes first, e.g. history a, b, c and search b gives b, a, c.
            Pattern.Items.Insert(0, ComboEntry)

            With Fax4Win.Profiles.TabProfileBlackList
                ' Ignore case is passed as True when DoNotIgnoreCase is unchecked; the fourth
                ' argument is True when SearchUpward is unchecked.
                HitCount = .Search(Pattern.Text, DoNotIgnoreCase.CheckState = System.Windows.Forms.CheckState.Unchecked, False, SearchUpward.CheckState = System.Windows.Forms.CheckState.Unchecked)
            End With
            If HitCount > 0 Then
                If HitCount = 1 Then
                    Message = Localized.GetLocalized("Fax4Win.BlackList.Search.Hit.Msg_one")
                Else
                    Message = Localized.GetLocalized("Fax4Win.BlackList.Search.Hit.Msg_many", VB6.Format(HitCount, "0"))
                End If
                MsgBox(Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.BlackList.Search.Hit.Caption"))
                Me.Hide()
            Else
                MsgBox(Localized.GetLocalized("Fax4Win.BlackList.Search.NoHit.Msg"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Localized.GetLocalized("Fax4Win.BlackList.Search.NoHit.Caption"))
            End If
        Else
            ' An empty pattern acts like Abort.
            Me.Hide()
        End If
    End Sub


End Class
