''' <summary>
''' Provides small helpers for the forms: starting a program with the "runas" verb and reporting
''' failure, measuring text height, checking printer driver files, finding items in combo boxes, tab
''' pages and tree nodes, and MyStringArray, a list that grows one slot per added string. The search
''' helpers return -1 or Nothing when nothing matches or an error occurs.
''' </summary>
Module mod_Tools

	''' <summary>
	''' The result is True when Process.Start returns a process object. Otherwise, unless iSilent is
	''' set, a message is shown: with iErrorMSG, "%1" is replaced by the GetLastError number and any
	''' error text is appended on a new line.
	''' </summary>
	Public Function runAsAdmin(ByVal iCommand As String, Optional ByVal iSilent As Boolean = False, Optional ByVal iErrorMSG As String = Nothing) As Boolean
		' startet ein externes Programm mit Admin Rechten
		On Error GoTo ErrorHandler
		Dim xInfo As ProcessStartInfo = New ProcessStartInfo(iCommand)
		Dim ErrorDescription As String = ""

		xInfo.FileName = iCommand
		xInfo.Verb = "runas"
		If Not Process.Start(xInfo) Is Nothing Then
			Return True
		End If
		GoTo ShowError

ErrorHandler:
		ErrorDescription = Trim(Err.Description)

ShowError:
		On Error Resume Next

		If Not iSilent Then
			If (iErrorMSG Is Nothing) Then

				If Len(ErrorDescription) > 0 Then ErrorDescription = ErrorDescription & vbNewLine & "Number: "
				MsgBox("Error: " & ErrorDescription & " " & Str(Import.GetLastError()))

			Else
				If Len(ErrorDescription) > 0 Then ErrorDescription = vbNewLine & ErrorDescription
				MsgBox("Error: " & iErrorMSG.Replace("%1", Str(Import.GetLastError())) & ErrorDescription)
			End If
		End If
		Return False

	End Function
	Public Function getTextHeight(ByRef iControl As System.Windows.Forms.Control, ByVal iText As String, Optional ByRef iFont As System.Drawing.Font = Nothing) As Single
		'ermittelt die Grösse von iText, angezeigt im Controls-Font

		Try
			' The Graphics object is disposed by Using; any failure returns the default height of
			' 18.
			Using g As System.Drawing.Graphics = iControl.CreateGraphics()
				If (iFont Is Nothing) Then
					Return g.MeasureString(iText, iControl.Font).Height
				Else
					Return g.MeasureString(iText, iFont).Height
				End If
			End Using
		Catch ex As Exception
			Return (18) 'default
		End Try

	End Function
	Public Function checkPrinterDriverFilesInPath(ByRef iList() As String, ByVal iPath As String) As Boolean
		'prüft ob alle Files in iList in iPath gefunden werden
		'INPUT    - iList   : Array aus Filenamen
		'                     (Das Array ist Zero-Based, die Satzlänge aber auf 9 festgesetzt)
		'           iPath   : Pfad in dem die Files vermutet werden
		'OUTPUT   : True  wenn alle Files gefunden wurden
		'           False wenn ein File nicht gefunden wurde

		On Error GoTo ErrorHandler

		Dim i As Integer
		' Exactly indices 0 to 9 are checked, so the array needs at least ten elements; a shorter
		' array raises an error and returns False. Empty entries and entries whose second
		' character is ":" are skipped.
		For i = 0 To 9
			If Len(iList(i)) > 0 And Mid(iList(i), 2, 1) <> ":" Then
				If Utilities.FileExists(iPath & "\" & iList(i)) = 0 Then
					Return False
				End If
			End If
		Next i
		Return (True)

ErrorHandler:
		Return (False)
	End Function
	Public Function comboboxItemIndex(ByRef iComboBox As ComboBox, ByVal iText As String) As Integer
		On Error GoTo ErrorHandler
		Dim i As Integer
		For i = 0 To iComboBox.Items.Count - 1
			' Each item is converted to String, so an item that cannot be converted raises an
			' error and returns -1.
			If iText = CType(iComboBox.Items.Item(i), String) Then
				Return (i)
			End If
		Next
ErrorHandler:
		Return (-1)

	End Function
	Public Sub removeTabPageByKey(ByRef iTabControl As TabControl, ByVal iKey As String)
		Dim i As Integer
		For i = 0 To iTabControl.TabCount - 1
			If (iTabControl.TabPages.Item(i).Name = iKey) Then
				iTabControl.TabPages.RemoveAt(i)
				Exit Sub
			End If
		Next
	End Sub
	Public Function getTreeViewItem(ByRef iTreeView As TreeView, ByVal iKey As String) As TreeNode
		On Error GoTo ErrorHandler
		Dim t() As TreeNode
		' Nodes.Item finds only top-level nodes; Find with True then searches all descendants by
		' Name and returns the first match.
		Dim tn As TreeNode = iTreeView.Nodes.Item(iKey)
		If (tn Is Nothing) Then
			t = iTreeView.Nodes.Find(iKey, True)	'versuchen, es per Tag zu finden
			If (Not t Is Nothing) Then
				If (Not t.Length = 0) Then
					Return (t(0))
				End If
			End If
		Else
			Return (tn)
		End If
ErrorHandler:
		Return (Nothing)
	End Function

	Friend Structure MyStringArray
		Private m_Data() As String
		Public Sub AddItem(ByVal iValue As String)
			If (m_Data Is Nothing) Then
				ReDim m_Data(0)
			Else
				' Count() before the resize is the new upper bound; for example, with 3 items,
				' ReDim Preserve m_Data(3) gives 4 slots, and the value goes into slot 3.
				ReDim Preserve m_Data(Count())
			End If
			m_Data(UBound(m_Data)) = iValue
		End Sub
		Public Sub Init()
			m_Data = Nothing
		End Sub
		Public Function Count() As Integer
			If (m_Data Is Nothing) Then
				Count = 0
			Else
				Count = UBound(m_Data) + 1
			End If
		End Function
		Public Function getItem(ByVal iIndex As Integer) As String

			If (m_Data Is Nothing) Then

				getItem = Nothing

			Else

				' An empty list or an out-of-range index returns Nothing instead of throwing.
				If (iIndex <= UBound(m_Data)) And (iIndex >= 0) Then

					getItem = m_Data(iIndex)

				Else

					getItem = Nothing

				End If

			End If

		End Function
	End Structure

End Module
