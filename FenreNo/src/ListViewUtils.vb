''' <summary>
''' Provides WinForms ListView helpers for sorting and column layout, forwarding date/time
''' comparisons to a native library and driving the column-header sort flags through Win32 header
''' messages. SortListView stores a MyListViewComparer in ListViewItemSorter on the first call,
''' sorts, and then has the comparer set its header icon. ClearLVSorting and RestoreLVSorting reuse
''' that stored comparer when one exists. CompareAsDateTime and CanNumeric tell two known views
''' apart by window handle to decide how a column compares, and LV_AutoSizeColumn fits one column
''' into the width the others leave. Most routines jump to an end label on any error, so a failure
''' returns the default (False or 0) and changes nothing further.
''' </summary>
Friend Module ListViewUtils
	Private Declare Function cCompareGermanDateTime Lib "NorvatoClient.dll" Alias "?myCompareGermanDateTime@@YGHPBD0HH@Z" (ByVal DateTime1 As String, ByVal DateTime2 As String, Optional ByVal DateTime1Len As Integer = Nothing, Optional ByVal p3 As Integer = Nothing) As Integer
	Private Declare Function cCompareUSDateTime Lib "NorvatoClient.dll" Alias "?myCompareUSDateTime@@YGHPBD0HH_N@Z" (ByVal DateTime1 As String, ByVal DateTime2 As String, Optional ByVal DateTime1Len As Integer = Nothing, Optional ByVal p3 As Integer = Nothing, Optional ByVal twelveHourClock As Boolean = False) As Integer
	Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
	Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As HDITEM) As Integer
	'=========[ LISTVIEW ]=========

    Public Function CompareGermanDateTime(ByVal DateTime1 As String, ByVal DateTime2 As String) As Integer
        ' Each string is passed together with its length, and the native function's integer result
        ' is returned unchanged.
        CompareGermanDateTime = cCompareGermanDateTime(DateTime1, DateTime2, Len(DateTime1), Len(DateTime2))
    End Function
    Public Function CompareUSDateTime(ByVal DateTime1 As String, ByVal DateTime2 As String, ByVal twelveHourClock As Boolean) As Integer
        ' This works like CompareGermanDateTime, with the twelveHourClock flag forwarded as the
        ' last native argument.
        CompareUSDateTime = cCompareUSDateTime(DateTime1, DateTime2, Len(DateTime1), Len(DateTime2), twelveHourClock)
    End Function
	Public Sub ClearLVSorting(ByRef iLV As ListView)
		' löscht eine evtl. vorhandene LV-Sortierung
		On Error GoTo ErrorHandler
		' An installed sorter is cast to MyListViewComparer; a sorter of any other type raises a
		' cast error, which jumps to ErrorHandler and does nothing. Without a sorter, the header
		' icons are cleared through Utilities and Sorting is set to None.
		If (Not iLV.ListViewItemSorter Is Nothing) Then
			CType(iLV.ListViewItemSorter, MyListViewComparer).ClearSorting()
		Else
			Utilities.LView_ClearColumnHeaderIcons(iLV)
			iLV.Sorting = SortOrder.None
		End If
ErrorHandler:
	End Sub
	''' <summary>
	''' The columns are searched linearly by Name, and the first match wins. When no column matches,
	''' or an error occurs, the result stays at its default 0, so an unknown name maps to the first
	''' column.
	''' </summary>
	Private Function getColumnNumberByName(ByRef iLV As ListView, ByVal iName As String) As Integer
		On Error GoTo ErrorHandler
		Dim i As Integer
		For i = 0 To iLV.Columns.Count - 1
			If (iLV.Columns.Item(i).Name = iName) Then
				getColumnNumberByName = i
				Exit Function
			End If
		Next
ErrorHandler:
	End Function 'getColumnNumberByName
	Public Sub RestoreLVSorting(ByRef iLV As ListView)
		' restauriert die LV-Sortierung und die Sortier-Ikonen
		' (gesichert in der PGP per SetListViewSort)
		On Error GoTo ErrorHandler
		If (Not iLV.ListViewItemSorter Is Nothing) Then
			CType(iLV.ListViewItemSorter, MyListViewComparer).RestoreSorting()
		Else
			' Only the FaxView job list starts from the column and order saved in Profile. Because
			' the column is looked up by name, a name that no longer exists gives column 0. Every
			' other view starts on column 0 with the comparer's default order.
			If (iLV.Name = Fax4Win.FaxView().JobList.Name) Then
				iLV.ListViewItemSorter = New MyListViewComparer(getColumnNumberByName(iLV, Profile.ArchiveSortColumn), iLV, CType(Profile.ArchiveSortOrder, SortOrder))
			Else
				iLV.ListViewItemSorter = New MyListViewComparer(0, iLV)
			End If
		End If
ErrorHandler:
	End Sub
	Public Function ListViewItemExists(ByRef iLV As ListView, ByVal iKey As String) As Boolean
		' ermittelt ob es in der LV ein Item mit dem key= iKey gibt
		On Error GoTo ErrorHandler
		Dim i As Integer
		' The match is against each item's Name (its key), not its Text. The result stays False
		' when nothing matches or an error occurs.
		For i = 0 To iLV.Items.Count - 1
			If (iLV.Items.Item(i).Name = iKey) Then
				ListViewItemExists = True
				Exit Function
			End If
		Next
ErrorHandler:
	End Function

#Region "IconInHeader(n)"


	'=========[ ICON IN HEADER ]=========

	Private Const LVM_FIRST As UInteger = &H1000
	Private Const LVM_SETCOLUMN As UInteger = LVM_FIRST + 96
	Private Const HDF_STRING As UInteger = &H4000
	Private Const HDI_FORMAT As UInteger = &H4

	Private Const HDF_LEFT As UInteger = &H0

	Private Const HDF_SORTUP As UInteger = &H400
	Private Const HDF_SORTDOWN As UInteger = &H200

	Private Const LVM_GETHEADER As UInteger = LVM_FIRST + 31
	Private Const HDM_GETITEM As UInteger = &H1200 + 11
	Private Const HDM_SETITEM As UInteger = HDM_GETITEM + 1

	Public Structure HDITEM
		Public mask As UInteger
		Public cxyAs As UInteger
		Public pszText As String
		Public hbm As Integer
		Public cchTextMax As UInteger
		Public fmt As UInteger
		Public lParam As UInteger
		Public iImage As UInteger
		Public iOrder As UInteger
	End Structure

	Private Const HDI_WIDTH As UInteger = &H1
	Private Const HDI_HEIGHT As UInteger = HDI_WIDTH
	Private Const HDI_TEXT As UInteger = &H2

	Private Const HDI_LPARAM As UInteger = 8
	Private Const HDI_BITMAP As UInteger = &H10
	Private Const HDI_IMAGE As UInteger = &H20
	Private Const HDI_DI_SETITEM As UInteger = &H40
	Private Const HDI_ORDER As UInteger = &H80
	Private Const HDI_FILTER As UInteger = &H100

	Private Const HDF_RIGHT As UInteger = &H1
	Private Const HDF_CENTER As UInteger = &H2
	Private Const HDF_JUSTIFYMASK As UInteger = &H3
	Private Const HDF_RTLREADING As UInteger = &H4
	Private Const HDF_OWNERDRAW As UInteger = &H8000
	Private Const HDF_BITMAP As UInteger = &H2000
	Private Const HDF_BITMAP_ON_RIGHT As UInteger = &H1000
	Private Const HDF_IMAGE As UInteger = &H800

	Private Const HDM_FIRST As UInteger = &H1200
	Private Const HDM_SETIMAGELIST As UInteger = HDM_FIRST
	Private Const HDM_GETIMAGELIST As UInteger = HDM_FIRST

	Public Sub ClearColumnHeaderIcon(ByRef iLV As ListView, ByVal colNo As Integer)
		Dim colItem As HDITEM

		On Error GoTo ErrorHandler

		colItem = New HDITEM
		' Because the mask holds only the format bit, HDM_GETITEM fills just fmt and HDM_SETITEM
		' writes back just fmt, so text, width and image stay as they are.
		colItem.mask = HDI_FORMAT

		' Nothing is sent when the list view is Nothing or has no window handle yet.
		If (Not IsNothing(iLV) AndAlso Not iLV.Handle.Equals(IntPtr.Zero)) Then
			' Retrieve the header control handle.
			Dim CntlHdr As IntPtr = SendMessage(iLV.Handle.ToInt32, LVM_GETHEADER, IntPtr.Zero.ToInt32, IntPtr.Zero.ToInt32)

			' Retrieve the current column values.
			Call SendMessage(CntlHdr.ToInt32, HDM_GETITEM, colNo, colItem)

			' Remove the flags for the sort-direction icon.
			colItem.fmt = colItem.fmt And Not HDF_SORTUP And Not HDF_SORTDOWN
			' Set the new column header values.
			Call SendMessage(CntlHdr.ToInt32, HDM_SETITEM, colNo, colItem)

		End If
ErrorHandler:
	End Sub
	Public Sub AddColumnHeaderIcon(ByRef iLV As ListView, ByVal colNo As Integer, ByVal iIsUp As Boolean)
		Dim colItem As HDITEM


		On Error GoTo ErrorHandler

		colItem = New HDITEM
		colItem.mask = HDI_FORMAT

		If (Not IsNothing(iLV) AndAlso Not iLV.Handle.Equals(IntPtr.Zero)) Then
			' Retrieve the header control handle.
			Dim CntlHdr As IntPtr = SendMessage(iLV.Handle.ToInt32, LVM_GETHEADER, IntPtr.Zero.ToInt32, IntPtr.Zero.ToInt32)

			' Retrieve the current column values.
			Call SendMessage(CntlHdr.ToInt32, HDM_GETITEM, colNo, colItem)


			' Set the flags for adding the sort-direction icon.
			If (iIsUp) Then
				' Any existing sort flag is kept. To switch direction, the other flag must be
				' removed first, for example with ClearColumnHeaderIcon; otherwise fmt &H200 plus
				' &H400 becomes &H600, with both bits set.
				colItem.fmt = colItem.fmt Or HDF_SORTUP
			Else
				colItem.fmt = colItem.fmt Or HDF_SORTDOWN

			End If

			' Set the new column header values.
			Call SendMessage(CntlHdr.ToInt32, HDM_SETITEM, colNo, colItem)

		End If
ErrorHandler:
	End Sub

#End Region

	''' <summary>
	''' iColumnIndex is used only when the comparer is first created or when isColumnClickEvent is
	''' True, where it is narrowed with CShort. A call with the flag False just re-sorts with the
	''' comparer's current settings. There is no error handler, so a sorter of another type throws
	''' to the caller.
	''' </summary>
	Public Sub SortListView(ByRef iLV As ListView, ByRef iColumnIndex As Integer, ByVal isColumnClickEvent As Boolean)
		If iLV.ListViewItemSorter Is Nothing Then
			iLV.ListViewItemSorter = New MyListViewComparer(iColumnIndex, iLV)
		ElseIf isColumnClickEvent Then
			CType(iLV.ListViewItemSorter, MyListViewComparer).DoColumnClick(CShort(iColumnIndex))
		End If

		iLV.Sort()
		' This runs after Sort on every call, including the first one, right after the comparer
		' was created.
		CType(iLV.ListViewItemSorter, MyListViewComparer).setSortIcon()
	End Sub
	Public Function CompareAsDateTime(ByRef iLV As ListView, ByVal iColumnIndex As Integer) As Boolean
		On Error GoTo ErrorHandler

		CompareAsDateTime = False

		If (Not iLV Is Nothing) Then
			' Views are identified by window handle. Column 2 of FinalReport and column 4 of the
			' job list compare as date/time; any other view or column gives False.
			If (iLV.Handle.Equals(Fax4Win.ReportForm().FinalReport.Handle)) Then				'#5196
			  CompareAsDateTime = (iColumnIndex = 2)  'Datum-/Uhrzeit-Spalte im FinalReport
			ElseIf (iLV.Handle.Equals(Fax4Win.FaxView().JobList.Handle)) Then
			  CompareAsDateTime = (iColumnIndex = 4)  'Datum-/Uhrzeit-Spalte im Archiv-View
			End If
		End If

ErrorHandler:
	End Function
	Public Function CanNumeric(ByRef iLV As ListView, ByVal iColumnIndex As Integer) As Boolean
		On Error GoTo ErrorHandler

		CanNumeric = False

		If (Not iLV Is Nothing) Then
			' Column 4 of FinalReport and column 3 of the job list count as numeric; all other
			' cases return False.
			If (iLV.Handle.Equals(Fax4Win.ReportForm().FinalReport.Handle)) Then				'#5196
				CanNumeric = (iColumnIndex = 4)
			ElseIf (iLV.Handle.Equals(Fax4Win.FaxView().JobList.Handle)) Then
				CanNumeric = (iColumnIndex = 3)
			End If
		End If

ErrorHandler:

	End Function
	''' <summary>
	''' The column gets the width the other columns leave, minus 5 pixels, and 20 more when the
	''' vertical scrollbar style is set, but never less than minSize. Example: width 500, others
	''' 300, scrollbar set gives a rest of 180 and a column width of 175; with minSize 200, the rest
	''' of 180 is below it, so the width becomes 200.
	''' </summary>
	Public Sub LV_AutoSizeColumn(ByVal LV As ListView, ByVal ColumnIndex As Integer, ByVal minSize As Integer)
		'Größenanpassung eines Spaltenelements

		On Error Resume Next
		Dim RestSpace As Long
		Dim HasScroller As Integer
		Dim LVColumn As ColumnHeader

		RestSpace = LV.Width
		' Because of On Error Resume Next, ResumeLayout below is still reached after an error,
		' keeping the suspend/resume pair balanced.
		LV.SuspendLayout()

		' Total up the width of all the columns except the one specified
		For Each LVColumn In LV.Columns
			If LVColumn.Index <> ColumnIndex Then
				RestSpace = RestSpace - LVColumn.Width
			End If
		Next

		' adds a fix value in case the view has a scrollbar
		HasScroller = Import.GetWindowLong(LV.Handle.ToInt32, Import.GWL_STYLE)
		' The window style bits are tested for WS_VSCROLL to detect a visible vertical scrollbar.
		If (HasScroller And Import.WS_VSCROLL) <> 0 Then
			RestSpace = RestSpace - 20
		End If

		' Check if set column width greatern than minimal size
		LVColumn = LV.Columns.Item(ColumnIndex)
		If RestSpace < minSize Then
			' Width is written only when it differs, which avoids needless resizes; the Long rest
			' value is narrowed with CInt when assigned.
			If LVColumn.Width <> minSize Then LVColumn.Width = minSize
		Else
			If LVColumn.Width <> RestSpace - 5 Then LVColumn.Width = CInt(RestSpace - 5)
		End If

		LV.ResumeLayout()
	End Sub
End Module
