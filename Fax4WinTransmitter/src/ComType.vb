Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

''' <summary>
''' Shows the jobs of the one type set by SetType. Rows are keyed by JobId through
''' ListViewItem.Name, and InsertJobResult is state shared between InsertJob and XmitList_Add.
''' </summary>
Friend Class ComType

	' ------------------------------------------------------------------------------------------------
	'	purpose:				UserControl to display documents inprocess, e.g. transmit or report
	'-------------------------------------------------------------------------------------------------

	' the job type as given in SetType(), e.g. Xmit.TransmitJobType, Xmit.CancelJobType or Xmit.ReportJobType
	Dim XmitType As Short

	' return value for InsertJob(), which is again the return value of AddTransmitRecord() or AddReportRecord()
	' the default return value of all Add...Record functions is zero, indicating a new, non existing record is added
	' to the quene. Any other value indicates an error and no need to start transmitting or reporting.
	Dim InsertJobResult As Integer

	Private Sub ComType_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
		' This is recomputed on every repaint, so the count catches up even when a list change
		' does not set it. Str adds a leading space, e.g. " 3".
		EntryCount.Text = Str(JobList.Items.Count)
	End Sub


	' Bei Größenänderungen des Controls wird die
	' Spalte 'Beschreibung' der ListView so verbreitert
	' bzw. verkleinert, daß sie den verfügbaren Platz ausfüllt
	Private Sub ComType_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Ausnahmen abfangen
		'UPGRADE_WARNING: Bei Ausnahme Err muss ein Bereich hinzugefügt werden. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="3C89C8F8-4ECC-476C-8B28-35CCCB7E60AA"'
		On Error GoTo Resize_Err

		' die Spalte 'Beschreibung' vergrößern bzw. verkleinern
		_JobList_ColumnHeader_Comment.Width = Utilities.Max(0, JobList.Width - _JobList_ColumnHeader_Proz.Width - _JobList_ColumnHeader_Status.Width - _JobList_ColumnHeader_Zeit.Width - 4)

' Any error while resizing lands here and is ignored, leaving the widths as they were. For
' example, a list width of 460 minus 42, 141, 101 and 4 leaves 172 for Beschreibung, and Max keeps
' it from going below 0.
Resize_Err:

	End Sub

	Public Sub ToggleSize()
		' At 96 DPI (15 twips per pixel) the two heights are 129 and 193 pixels. Any height other
		' than the short one switches to the short one first.
		If Me.ComTypeFrame.Height <> VB6.TwipsToPixelsY(1935) Then
			'UPGRADE_WARNING: Das Festlegen der Eigenschaft Höhe hat sich geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="22C24A69-E75F-425A-9F99-DDE830E13EBB"'
			Me.ComTypeFrame.Height = VB6.TwipsToPixelsY(1935)
		Else
			'UPGRADE_WARNING: Das Festlegen der Eigenschaft Höhe hat sich geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="22C24A69-E75F-425A-9F99-DDE830E13EBB"'
			Me.ComTypeFrame.Height = VB6.TwipsToPixelsY(2895)
		End If
	End Sub

	''' <summary>
	''' This is the frame's height in pixels, not the control's.
	''' </summary>
	Public Function GetHeight() As Integer
		'UPGRADE_WARNING: Das Abrufen der Eigenschaft Höhe hat sich geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="57ED032B-ECAB-402A-A576-1FF3428CC33D"'
		GetHeight = Me.ComTypeFrame.Height
	End Function

	Public Sub SetType(ByRef NewXmitType As Short)
		Dim s As String = ""

		' This is stored so that InsertJob picks the matching Xmit call. Values other than 0 to 2
		' leave the caption blank.
		XmitType = NewXmitType
		Select Case NewXmitType
			Case 0
				s = Localized.GetLocalized("Xmit.FrameName.Cancel", "%1", "%2", "%3")
			Case 1
				s = Localized.GetLocalized("Xmit.FrameName.Report", "%1", "%2", "%3")
			Case 2
				s = Localized.GetLocalized("Xmit.FrameName.Xmit", "%1", "%2", "%3")
		End Select
		Me.ComTypeFrame.Text = " " & s & " "
	End Sub


	Public Function WorkFeedback(ByRef Message As String) As Integer
		' insert or update an entry in the window list due to a feedback string, which
		' will be produced by either the Report or Transmit module or the Xmit module itself
		' if sth. like Abort (.A(JobId)) or .BOLD(JobId) will be processed.

		Dim JobId As String
		Dim k As Integer
		Dim p As Short
		Dim j As Integer
		Dim l As System.Windows.Forms.ListViewItem
		l = Nothing

		' The layout is ".PROGRESS", one separator character, the JobId from position 11 up to the
		' first ";", then the percent. For example ".PROGRESS:4711;45" gives JobId "4711" and 45.
		If UCase(Microsoft.VisualBasic.Left(Message, 9)) = ".PROGRESS" Then
			' get jobId and progress from progress line
			k = InStr(11, Message, ";")
			' Without a ";" from position 11 on, the line is ignored.
			If k > 0 Then
				' jobid from string
				' UPGRADE_WARNING: Mid wurde aktualisiert auf Substring. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="93DD0256-469C-45D3-B0E2-BDF2AB6552BA"'
				JobId = Mid(Message, 11, k - 11)
				' progress from string
				'UPGRADE_WARNING: Mid wurde aktualisiert auf Substring. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="93DD0256-469C-45D3-B0E2-BDF2AB6552BA"'
				p = Val(Mid(Message, k + 1))
				' Values above 99 are shown as 99, and a tail that Val cannot read gives 0.
				If p > 99 Then
					p = 99
				End If
				' get list item to process and update
				'UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
				l = JobList.Items.Item(JobId)
				' exists in list, i.e. is not finished
				If Not IsNothing(l) Then
					'UPGRADE_WARNING: Zugriff auf LVSubItems().Text wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
					l.SubItems("percent").Text = VB6.Format(p, "0")
				End If
			End If
		Else

			' This strips the first and last character, so "(4711)" gives "4711", and the job is
			' asked for again through InsertJob.
			If Microsoft.VisualBasic.Left(Message, 1) = "(" Then
				' send timed out or retry requested
				' UPGRADE_WARNING: Mid wurde aktualisiert auf Substring. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="93DD0256-469C-45D3-B0E2-BDF2AB6552BA"'
				JobId = Mid(Message, 2, Len(Message) - 2)
				j = InsertJob(JobId)
			Else

				' ".BOLD(4711)" has length 11, so Mid(7, 4) yields "4711". The last character is
				' dropped whatever it is.
				If UCase(Microsoft.VisualBasic.Left(Message, 6)) = ".BOLD(" Then
					' control tells, Xmit is working on it
					' UPGRADE_WARNING: Mid wurde aktualisiert auf Substring. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="93DD0256-469C-45D3-B0E2-BDF2AB6552BA"'
					JobId = Mid(Message, 7, Len(Message) - 7)
					j = CInt(BoldJob(JobId))
				Else

					' This has the same layout as .BOLD. Any message matching none of these
					' prefixes is ignored.
					If UCase(Microsoft.VisualBasic.Left(Message, 6)) = ".DROP(" Then
						' control tells, Xmit has finished wor on this one

						' remove it from the list
						' UPGRADE_WARNING: Mid wurde aktualisiert auf Substring. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="93DD0256-469C-45D3-B0E2-BDF2AB6552BA"'
						JobId = Mid(Message, 7, Len(Message) - 7)
						j = CInt(DropJob(JobId))
					End If
				End If
			End If
		End If
	End Function

	Public Function JobCount() As Integer
		JobCount = JobList.Items.Count
	End Function

	' add a new job to the queue
	Private Function InsertJob(ByRef JobId As String) As Integer
		'UPGRADE_WARNING: Bei Ausnahme Err muss ein Bereich hinzugefügt werden. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="3C89C8F8-4ECC-476C-8B28-35CCCB7E60AA"'
		On Error GoTo InsertJob_Err


		' negative value to detect if either AddTransmitRecord or Add...Record is proceeding it
		' if not the JobId is unkonwn, thus no record is added and InsertJobResult will be unchanged
		' thus indicating the need to start transmitting or reporting.
		'
		' all other return values indicate that the JobId was already subject to transmit or report
		' thus the queing state of the JobId will not be affected.
		InsertJobResult = -1


		' already doing some EndApplicationAsap
		If Import.EndApplicationAsap <> 0 Then
			' This leaves with the function result still 0, so no job is requested while the
			' application is ending.
			Exit Function
		End If


		' 0 is cancel, 1 is report and 2 is transmit, matching SetType. Any other type requests
		' nothing and returns 0.
		Select Case XmitType
			Case 0
				Xmit.Set2bCancelled(JobId, New Xmit.CancelListAddDelegate(AddressOf Xmit.CancelListAdd), 0)
				Return InsertJobResult

			Case 1
				Xmit.GetRunningJob(JobId, New Xmit.TransmitListAddDelegate(AddressOf Xmit.ReportListAdd))
				Return InsertJobResult

			Case 2
				Xmit.GetRunningJob(JobId, New Xmit.TransmitListAddDelegate(AddressOf Xmit.TransmitListAdd))
				Return InsertJobResult
		End Select

		Exit Function

InsertJob_Err:
	End Function

	' convert a jobId to a its appropriate list item
	Public Function JobId2ListItem(ByRef JobId As String) As System.Windows.Forms.ListViewItem
		' UPGRADE_WARNING: Das Abrufen des Default-Members von JobList.Items ist möglicherweise nicht erfolgt, da wahrscheinlich ein Enumerator benötigt wird. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FCCDDE0E-15A2-48FA-ABF7-FAEAA737F556"'
		On Error Resume Next
		' A missing key gives Nothing, and Resume Next also returns Nothing on any error.
		JobId2ListItem = JobList.Items.Item(JobId)
		Exit Function

	End Function

	' remove an entry from the internal document list
	Public Function DropJob(ByRef JobId As String) As Boolean
		' all ok
		DropJob = True

		' Exceptions are swallowed and the result is always True.
		Try

			'UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
			Dim l As System.Windows.Forms.ListViewItem = JobList.Items.Item(JobId)
			If Not IsNothing(l) Then
				'UPGRADE_WARNING: Das Festlegen der Eigenschaft SubItems("comment").Font hat sich geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				'UPGRADE_WARNING: Zugriff auf LVSubItems().Font wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
				l.SubItems("comment").Font = VB6.FontChangeBold(l.SubItems("comment").Font, False)
				'UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
				JobList.Items.RemoveAt(l.Index)
				' This repaints at once instead of waiting for the next paint message.
				JobList.Refresh()
				EntryCount.Text = Str(JobList.Items.Count)
			End If
			' This is counted outside the If, so a finished job counts even when no row matched,
			' and every .DROP for the same JobId adds one. Val reads past the leading space that
			' Str writes.
			DoneCount.Text = Str(Val(DoneCount.Text) + 1)
		Catch ex As Exception
		End Try

		' all ok
		DropJob = True
	End Function

	' bold a job in the queue
	Private Function BoldJob(ByRef JobId As String) As Boolean
		BoldJob = False

		' As in DropJob, errors are swallowed and the result ends True even if no row matched.
		Try

			'UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
			Dim l As System.Windows.Forms.ListViewItem = JobList.Items.Item(JobId)
			If Not IsNothing(l) Then
				'UPGRADE_WARNING: Das Festlegen der Eigenschaft SubItems("comment").Font hat sich geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				'UPGRADE_WARNING: Zugriff auf LVSubItems().Font wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
				l.SubItems("comment").Font = VB6.FontChangeBold(l.SubItems("comment").Font, True)
				JobList.Refresh()
			End If
		Catch ex As Exception
		End Try

		' all ok
		BoldJob = True
	End Function

	' subroutines callbacks from Transmit.TransmitList methods
	Public Function XmitList_Add(ByRef JobId As String, ByRef Label As String, ByRef SmallIcon As String, ByRef ToolTip As String, ByRef Comment As String, ByRef TimeScheduled As String) As Integer
		' an already existing entry is left as it is
		'UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
		On Error Resume Next

		' The result is 1 whether the row is new or already present, and errors are skipped by
		' Resume Next.
		XmitList_Add = 1

		' item not found = no error
		Dim l As System.Windows.Forms.ListViewItem = JobList.Items.Item(JobId)
		If Not l Is Nothing Then
			Exit Function
		End If

		' item not in list, so add it
		l = JobList.Items.Add(Label)
		' This is set only when a row is really added. InsertJob resets it to -1 before asking
		' Xmit for the job.
		InsertJobResult = 1
		' Every lookup goes through Items(JobId), which matches on Name, so the key must be set
		' here. The ListView compares keys without regard to case.
		l.Name = JobId
		l.ImageKey = SmallIcon
		l.ToolTipText = ToolTip
		' UPGRADE_WARNING: Für das Abrufen des Default-Members des Objekts JobList.Items-Elements ist ein Enumerator erforderlich. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="25997619-1FB0-492B-ACA8-DCE311AD920B"'
		With l.SubItems
			'UPGRADE_WARNING: Das Abrufen des Default-Members von LVSubItems() ist möglicherweise nicht erfolgt, da wahrscheinlich ein Enumerator benötigt wird. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FCCDDE0E-15A2-48FA-ABF7-FAEAA737F556"'
			With .Add("")
				'UPGRADE_WARNING: Zugriff auf LVSubItems().Name wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
				.Name = "percent"
			End With
			' The sub-items must follow the column order: Label fills "letzter Status", then
			' percent, comment and timeScheduled. WorkFeedback, DropJob and BoldJob find them by
			' these names.
			With .Add(Comment)
				'UPGRADE_WARNING: Zugriff auf LVSubItems().Name wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
				.Name = "comment"
			End With
			With .Add(TimeScheduled)
				'UPGRADE_WARNING: Zugriff auf LVSubItems().Name wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC04B-20BA-4916-BB42-90673042C1A4"'
				.Name = "timeScheduled"
			End With
		End With
		EntryCount.Text = Str(JobList.Items.Count)
	End Function

	Private Sub ComTypeFrame_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComTypeFrame.Enter

	End Sub
End Class
