' Sorts ListView items by the text of one column, comparing them as dates, as numbers or as
' strings, and keeps the sort state in the sort column plus the ListView's Sorting property. A
' constructor picks the column and direction and classifies the column through ListViewUtils.
' DoColumnClick and the setSortColumn methods change the column later and reclassify it. Compare
' reads the current column and direction on every call, so a change applies to the next sort.
' ClearSorting saves the state that RestoreSorting puts back, and setSortIcon redraws the header
' arrow to match.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Public Class MyListViewComparer
	Implements System.Collections.IComparer
	
	''' <summary>
	''' Column and order saved by ClearSorting; RestoreSorting copies them back as they are, even if
	''' nothing has been saved yet.
	''' </summary>
	Private m_OldSortOrder As System.Windows.Forms.SortOrder
	Private m_OldColumnNumber As Integer
	Private m_ColumnNumber As Integer
	Private m_ListView As System.Windows.Forms.ListView
	''' <summary>
	''' Set through ListViewUtils for the current column and used by Compare to choose its
	''' comparison path, so it is recomputed whenever m_ColumnNumber changes.
	''' </summary>
	Private m_CompareAsDateTime As Boolean = False
	Private m_CanNumeric As Boolean = False
	''' <summary>
	''' Profile date format and time format joined by a space; Compare parses cell text with this
	''' pattern.
	''' </summary>
	Private formatDateTime As String = Profile.DefaultDateFormat(Profile.CurrProfileKey("")) & " " & Profile.DefaultTimeFormat(Profile.CurrProfileKey(""))
	
	Public Sub ClearSorting()
		' Returns early when the view is already unsorted, so a second call does not overwrite the
		' saved state with None.
		If m_ListView.Sorting = SortOrder.None Then
			Return
		Else
			m_OldColumnNumber = m_ColumnNumber
			m_ColumnNumber = -1
			m_OldSortOrder = m_ListView.Sorting
			m_ListView.Sorting = SortOrder.None
			Utilities.LView_ClearColumnHeaderIcons(m_ListView)
		End If
	End Sub
	
	Public Sub RestoreSorting()
		m_ColumnNumber = m_OldColumnNumber
		m_ListView.Sorting = m_OldSortOrder
		setSortIcon()
	End Sub
	
	Public Sub New(ByVal column_number As Integer, ByVal iLV As System.Windows.Forms.ListView, ByVal iSortOrder As System.Windows.Forms.SortOrder)
		
		' An out-of-range column falls back to 0; for example, column 5 on a three-column view
		' sorts by column 0.
		If column_number < iLV.Columns.Count And column_number > -1 Then
			m_ColumnNumber = column_number
		Else
			m_ColumnNumber = 0
		End If
		
		m_ListView = iLV
		
		' Any order outside the three enum members becomes Ascending.
		If iSortOrder = SortOrder.Ascending Or iSortOrder = SortOrder.Descending Or iSortOrder = SortOrder.None Then
			iLV.Sorting = iSortOrder
		Else
			iLV.Sorting = SortOrder.Ascending
		End If
		
		m_CompareAsDateTime = ListViewUtils.CompareAsDateTime(iLV, m_ColumnNumber)
		m_CanNumeric = ListViewUtils.CanNumeric(iLV, m_ColumnNumber)
	End Sub
	
	Public Sub New(ByVal column_number As Integer, ByVal iLV As System.Windows.Forms.ListView)
		
		If column_number < iLV.Columns.Count And column_number > -1 Then
			m_ColumnNumber = column_number
		Else
			m_ColumnNumber = 0
		End If
		
		m_ListView = iLV
		
		If iLV.Sorting = SortOrder.None Then
			iLV.Sorting = SortOrder.Ascending
		End If
		
		m_CompareAsDateTime = ListViewUtils.CompareAsDateTime(iLV, m_ColumnNumber)
		m_CanNumeric = ListViewUtils.CanNumeric(iLV, m_ColumnNumber)
	End Sub
	
	Public Sub DoColumnClick(ByVal iColumnIndex As Short)
		
		m_ListView.Enabled = False
		
		' Clicking the current column flips the direction. Another column keeps the direction and
		' only reclassifies the new column. Header icons are not redrawn here.
		If m_ColumnNumber = iColumnIndex Then
			If m_ListView.Sorting = SortOrder.Ascending Then
				m_ListView.Sorting = SortOrder.Descending
			Else
				m_ListView.Sorting = SortOrder.Ascending
			End If
		Else
			m_ColumnNumber = iColumnIndex
			m_CompareAsDateTime = ListViewUtils.CompareAsDateTime(m_ListView, m_ColumnNumber)
			m_CanNumeric = ListViewUtils.CanNumeric(m_ListView, m_ColumnNumber)
		End If
		
		m_ListView.Enabled = True
	End Sub
	
	Public Function getSortColumnIndex() As Integer
		Return m_ColumnNumber
	End Function
	
	Public Sub setSortIcon()
		On Error GoTo L0
		
		Utilities.LView_ClearColumnHeaderIcons(m_ListView)
		
		Dim col_num As Integer
		
		' Only the sort column gets an icon, and none is added when Sorting is None; errors jump
		' to L0 and are ignored.
		For col_num = 0 To m_ListView.Columns.Count - 1
			If col_num = m_ColumnNumber Then
				If m_ListView.Sorting = SortOrder.Ascending Then
					ListViewUtils.AddColumnHeaderIcon(m_ListView, col_num, True)
				ElseIf m_ListView.Sorting = SortOrder.Descending Then 
					ListViewUtils.AddColumnHeaderIcon(m_ListView, col_num, False)
				End If
			End If
		Next 
		Exit Sub
L0: 
	End Sub
	
	Public Sub setSortColumnByKey(ByVal iName As String)
		On Error GoTo L0
		
		Dim i As Integer
		For i = 0 To m_ListView.Columns.Count - 1
			If m_ListView.Columns(i).Name = iName Then
				setSortColumnByIndex(i)
				Exit Sub
			End If
		Next 
		
		Exit Sub
L0: 
	End Sub
	
	Public Sub setSortColumnByIndex(ByVal iIndex As Integer)
		On Error GoTo L0
		
		' An out-of-range index leaves the column and its classification unchanged.
		If iIndex >= 0 And iIndex < m_ListView.Columns.Count Then
			m_ColumnNumber = iIndex
			m_CompareAsDateTime = ListViewUtils.CompareAsDateTime(m_ListView, m_ColumnNumber)
			m_CanNumeric = ListViewUtils.CanNumeric(m_ListView, m_ColumnNumber)
		End If
		
		Exit Sub
		
L0: 
	End Sub
	
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
		Dim item_x As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
		Dim item_y As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)
		Dim str_x As String
		Dim str_y As String
		Dim boolIsNum As Boolean = False
		Dim dt_x As DateTime = New Date
		Dim dt_y As DateTime = New Date
		
		' Rows with fewer subitems than the sort column compare as empty text.
		If item_x.SubItems.Count <= m_ColumnNumber Then str_x = "" Else str_x = item_x.SubItems(m_ColumnNumber).Text
		If item_y.SubItems.Count <= m_ColumnNumber Then str_y = "" Else str_y = item_y.SubItems(m_ColumnNumber).Text
		
		If m_CanNumeric Then
			' Numeric order applies only when both cells are numeric; otherwise the pair is
			' compared as strings.
			boolIsNum = IsNumeric((str_x)) And IsNumeric((str_y))
		End If
		
		formatDateTime = formatDateTime.Replace("AM/PM", "tt")
		
		' Text that does not match the pattern leaves DateTime.MinValue, so in date mode
		' unparsable cells sort before all parsed dates.
		DateTime.TryParseExact(str_x, formatDateTime, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt_x)
		DateTime.TryParseExact(str_y, formatDateTime, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt_y)
		
		If m_ListView.Sorting = SortOrder.Ascending Then
			If m_CompareAsDateTime Then
				Compare = dt_x.CompareTo(dt_y)
			ElseIf boolIsNum Then 
				Compare = Val((str_x)).CompareTo(Val((str_y)))
			Else
				Compare = String.Compare(str_x, str_y)
			End If
		Else
			' Descending swaps the operands rather than negating the result.
			If m_CompareAsDateTime Then
				Compare = dt_y.CompareTo(dt_x)
			ElseIf boolIsNum Then 
				Compare = Val((str_y)).CompareTo(Val((str_x)))
			Else
				Compare = String.Compare(str_y, str_x)
			End If
		End If
	End Function
End Class
