' Timer-driven form that mirrors three Import status queries into check boxes: outbox shown,
' drafts box shown, and archive shown for the typed year and week. Editing either text box reruns
' the tick handler at once unless IsInitializing is set.
Option Strict Off
Option Explicit On
Friend Class ArchiveSelectionCheck
	Inherits System.Windows.Forms.Form
	Dim IsInitializing As Boolean
	
	Private Sub Refresh_Renamed_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Refresh_Renamed.Tick
		Dim I As Integer
		
		I = Import.ShowingOutBox
		OutboxVisible.CheckState = notZero(I)
		I = Import.ShowingDraftsBox
		DraftsboxVisible.CheckState = notZero(I)
		I = Import.ShowingArchive(CInt(Val(Year_Renamed.Text)), CInt(Val(Week.Text)))
		ArchiveVisible.CheckState = notZero(I)
	End Sub
	
	''' <summary>
	''' Maps any nonzero value to 1 and leaves the Integer default of 0 otherwise, so the result is
	''' a valid CheckState: for example, 3 gives 1 (Checked) and 0 gives Unchecked.
	''' </summary>
	Public Function notZero(ByRef value As Integer) As Integer
		If value <> 0 Then
			notZero = 1
		End If
	End Function
	Private Sub Week_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Week.TextChanged
		If Not IsInitializing Then
			Refresh_Renamed_Tick(Refresh_Renamed, New System.EventArgs())
		End If
	End Sub
	
	Private Sub Year_Renamed_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Year_Renamed.TextChanged
		If Not IsInitializing Then
			Refresh_Renamed_Tick(Refresh_Renamed, New System.EventArgs())
		End If
	End Sub

    Private Sub ArchiveSelectionCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
