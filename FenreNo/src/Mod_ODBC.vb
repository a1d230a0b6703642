Option Strict Off
Option Explicit On 

Imports System.Data.Odbc

Module mod_ODBC

	Public Sub runODBCConfig(ByRef iParent As Integer)
		' startet den ODBC-Manager von MS

		On Error Resume Next


		Utilities.DisableWOW()
		Utilities.EnableWOW()

		' runAsAdmin replaces %1 in the err_RunODBC text with the Import.GetLastError value.
		runAsAdmin("odbcad32.exe", False, Localized.getRecourceString("err_RunODBC"))

	End Sub
	''' <summary>
	''' Number becomes the item text and Description its subitem. The list is cleared only when
	''' there is data; an empty set shows a message instead of the modal dialog.
	''' </summary>
	Public Sub ShowResult(ByVal iResultSet As DistListResultSet)
		'stellt die AdressListe im ShowDistListResult-Form als Ergebnis zur Verfügung.
		Dim i As Integer

		If (iResultSet.Count() > 0) Then
			ShowDistListResult.ListView1.Items.Clear()
			For i = 0 To iResultSet.Count() - 1
				ShowDistListResult.ListView1.Items.Add(iResultSet.getItem(i).Number).SubItems.Add(iResultSet.getItem(i).Description)
			Next i

			Fax4WinUtils.ColumnResize(ShowDistListResult.ListView1)

			ShowDistListResult.ShowDialog()
		Else
			MsgBox(Localized.GetLocalized("Fax4Win.Profile.Basics.ODBC.NoDataInTable", "%1", "%2", "%3"), MsgBoxStyle.Exclamation)

		End If
	End Sub
	''' <summary>
	''' Unlike the other overload, an empty set shows nothing and columns are not resized.
	''' </summary>
	Public Sub ShowResult(ByVal iResultSet As mod_Tools.MyStringArray)
		'stellt die AdressListe im ShowDistListResult-Form als Ergebnis zur Verfügung.
		Dim i As Integer

		If (iResultSet.Count() > 0) Then
			ShowDistListResult.ListView1.Items.Clear()
			For i = 0 To iResultSet.Count() - 1
				ShowDistListResult.ListView1.Items.Add(iResultSet.getItem(i))
			Next i

			ShowDistListResult.ShowDialog()
		End If
	End Sub
	''' <summary>
	''' Rows are counted from 0 in reader order. Rows iReadFrom..iReadTo inclusive are kept when
	''' both columns are non-blank; for example, 1 and 3 keep the second to fourth rows. Blank table
	''' or DSN gives an empty set. Errors never propagate, and items added before a failure are
	''' still returned.
	''' </summary>
	Public Function getResult(ByVal iODBC_DSN As String, ByVal ConnectionString As String, ByVal iTableName As String, ByVal iNumberColNum As Integer, ByVal iDesColNum As Integer, ByVal iReadFrom As Integer, ByVal iReadTo As Integer, ByVal iQuiet As Boolean) As DistListResultSet
		' Liest aus einer Tabelle, angegeben in iTableName, die Spalten
		' mit jeweils den Index aus iNumberColNum und iDesColNum.
		' Abgefragt wird per Datenbank-Anbindung, die per ODBC angebunden ist und
		' dessen iODBC_DSN an die Funktion übergeben wird.
		' Das DatenbankVerzeichnis wird per ConnectionString übergeben.
		' Die Daten werden in die Struture "DistListResultSet" zurückgegeben.

		Dim Exist As String = "0"
		Dim iResultSet As DistListResultSet
		Dim oConnection As OdbcConnection = Nothing 'used for the connection
		Dim oReader As OdbcDataReader = Nothing 'will be used for tablestructures
		iResultSet = New DistListResultSet

		Utilities.DisableWOW()
		Utilities.EnableWOW()
		iResultSet.Init()
		If Trim(iTableName) <> "" And Trim(iODBC_DSN) <> "" Then
			Try

				'//init the connection and assign the connectionstring
				oConnection = New OdbcConnection("dsn=" & iODBC_DSN)
				' Exist records the last step reached and is shown in the error message to locate
				' the failure.
				Exist = "1"
				' Setting ConnectionString replaces the whole string, including the dsn= part
				' given to the constructor.
				oConnection.ConnectionString = ConnectionString
				oConnection.Open() 'open the dbase-connection

				Exist = "2"
				'//initialize the command
				Dim oCommand As New OdbcCommand("SELECT * FROM " & iTableName, oConnection)

				Exist = "3"
				'//open the connection and read out the fields
				oReader = oCommand.ExecuteReader
				Exist = "4"

				Dim i As Integer 'used to see in the first cycle
				i = 0 'become 1 after the first cycle
				'//loop thru the recordcount
				While oReader.Read

					If i >= iReadFrom And i <= iReadTo Then
						If Trim(oReader.Item(iNumberColNum).ToString) <> "" And Trim(oReader.Item(iDesColNum).ToString) <> "" Then
							iResultSet.AddItem(oReader.Item(iNumberColNum).ToString, oReader.Item(iDesColNum).ToString)

						End If
					End If
					i += 1
				End While


				Exist = "5"
				If Not oReader Is Nothing AndAlso oReader.IsClosed = False Then oReader.Close()
				Exist = "6"
				If Not oConnection Is Nothing AndAlso oConnection.State = ConnectionState.Open Then oConnection.Close()

			Catch ex As Exception
				' iQuiet suppresses both messages, but the result set is still returned.
				If Not iQuiet Then
					MsgBox("Error: Cannot get Data. (" & Exist & ")" & vbNewLine & ex.Message)
				End If
				Try
					If Not oReader Is Nothing AndAlso oReader.IsClosed = False Then oReader.Close()
					If Not oConnection Is Nothing AndAlso oConnection.State = ConnectionState.Open Then oConnection.Close()
				Catch oEX As Exception
					If Not iQuiet Then
						MsgBox("Error: Cannot close Objects." & vbNewLine & oEX.Message)
					End If
				End Try
			End Try
		End If
		getResult = iResultSet
	End Function
	''' <summary>
	''' Collects column 0 of every row. Errors are shown as messages, and whatever was read is still
	''' returned.
	''' </summary>
	Public Function getSystables(ByVal iODBC_DSN As String) As mod_Tools.MyStringArray
		Dim iResultSet As mod_Tools.MyStringArray
		iResultSet = New mod_Tools.MyStringArray

		iResultSet.Init()

		Try
			Dim oConnection As New OdbcConnection("dsn=" & iODBC_DSN)
			oConnection.Open() 'open the dbase-connection
			Dim oReader As OdbcDataReader = Nothing

			Try
				Dim oCommand As New OdbcCommand("SELECT * FROM [systables$]", oConnection)
				oReader = oCommand.ExecuteReader

				While oReader.Read

					iResultSet.AddItem(oReader.Item(0).ToString)

				End While

			Catch ex As Exception

				MsgBox(ex.Message)

			Finally
				Try

					If Not oReader Is Nothing AndAlso oReader.IsClosed = False Then oReader.Close()
					If Not oConnection Is Nothing AndAlso oConnection.State = ConnectionState.Open Then oConnection.Close()

				Catch ex As Exception

					MsgBox(ex.Message)

				End Try
			End Try

		Catch ex As Exception

			MsgBox(ex.Message)

		End Try

		getSystables = iResultSet
	End Function
	''' <summary>
	''' Grows by one element per AddItem with ReDim Preserve, so n adds copy the array n times.
	''' After Init, Count is 0.
	''' </summary>
	Friend Structure DistListResultSet
		Private m_Data() As DistListResultSetItem
		Public Sub AddItem(ByVal iNumber As String, ByVal iDescription As String)
			If (m_Data Is Nothing) Then
				ReDim m_Data(0)
			Else
				ReDim Preserve m_Data(Count())
			End If
			m_Data(UBound(m_Data)).Number = iNumber
			m_Data(UBound(m_Data)).Description = iDescription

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
		Public Function getItem(ByVal iIndex As Integer) As DistListResultSetItem

			If (m_Data Is Nothing) Then

				getItem = Nothing

			Else

				' An out-of-range index returns an item whose fields are Nothing rather than
				' throwing.
				If (iIndex <= UBound(m_Data)) And (iIndex >= 0) Then

					getItem = m_Data(iIndex)

				Else

					getItem = Nothing

				End If

			End If

		End Function
	End Structure
	Friend Structure DistListResultSetItem
		Public Number As String
		Public Description As String
	End Structure

End Module
