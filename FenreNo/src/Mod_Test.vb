''' <summary>
''' Lists ODBC data sources through the ODBC32 API and writes to the console the DSN name and driver
''' description of each source whose description starts with the prefix tested below. GetDSNList
''' allocates an environment handle, fetches entries with SQL_FETCH_NEXT into two 1024-character
''' space buffers, cuts each buffer to its returned length, and frees the environment at the end.
''' </summary>
Module mod_test
	' so wurde es bei der direkten ODBC-Abfrage gelöst

	Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As Integer, ByVal fDirection As Short, ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Short
	Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As Integer) As Short
	Private Declare Function SQLFreeEnv Lib "ODBC32.DLL" (ByVal env As Integer) As Short

	Private Const SQL_SUCCESS As Integer = 0
	Private Const SQL_FETCH_NEXT As Integer = 1

	Public Sub GetDSNList()
		' this sub is to test, to get all ODBC-Instances of the connection to Pervasive

		Dim RetVal As Short
		Dim DSNName As String
		Dim DriverDesc As String
		Dim DSNLen As Short
		Dim DriverDescLen As Short
		Dim henv As Integer


		If SQLAllocEnv(henv) <> -1 Then
			' RetVal starts at its default 0, which equals SQL_SUCCESS, so the first fetch always
			' runs. The loop ends after the first pass that returns any other code, and that
			' pass's buffers are still checked.
			While RetVal = SQL_SUCCESS
				DSNName = Space(1024)
				DriverDesc = Space(1024)

				RetVal = SQLDataSources(henv, SQL_FETCH_NEXT, DSNName, 1024, DSNLen, DriverDesc, 1024, DriverDescLen)

				DSNName = Left(DSNName, DSNLen)
				DriverDesc = Left(DriverDesc, DriverDescLen)

				If DSNName <> Space(DSNLen) Then
					If Left(DriverDesc, 9) = "Pervasive" Then
						Console.WriteLine("DSN Name: " & DSNName)
						Console.WriteLine("Driver Name: " & DriverDesc)
						Console.WriteLine("")
					End If
				End If

			End While
			SQLFreeEnv(henv)
		End If
	End Sub

End Module
