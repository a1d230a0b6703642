' Lets the user pick an ODBC data source or type a connection string, plus a table name and
' one-based column and row numbers, and keeps these in sync with the profile through ReadValues
' and WriteValues. The DSN list is filled once at Load by enumerating data sources through the
' ODBC32 imports at the end of the class. Whenever the DSN selection or connection string changes,
' the selection handler rebuilds the connection string, toggles the dependent controls and calls
' Fax4Win.Profiles.Changed. The isInizialisized flag, set at the end of Load, keeps the button and
' numeric handlers from acting before Load has run. getNumberList reads the stored profile values
' directly and returns getResult's set, or an initialised empty set when no source is configured.
Imports System.Runtime.InteropServices

Public Class ProfileODBC 

    Private Const SQL_SUCCESS As Integer = 0
    Private Const SQL_FETCH_NEXT As Integer = 1
    ''' <summary>
    ''' Always the first list entry, and also written to the profile when nothing is selected, so it
    ''' means no DSN in both places.
    ''' </summary>
    Public Const DSN_None_STRG As String = "<None>"

    Private isInizialisized As Boolean = False

    Private Sub ProfileODBC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Because errors are skipped, isInizialisized still becomes True if filling the list
        ' fails.
        On Error Resume Next

        fillDNS()
        isInizialisized = True
        
    End Sub

    Public Sub fillDNS()
        GetDSNsAndDrivers()
    End Sub

    Public Sub GetDSNsAndDrivers(Optional ByVal iSelectedText As String = "", _
                                 Optional ByVal iRefreshAlwaysList As Boolean = False)

        On Error GoTo L0

        ' Once the list holds entries, only a call with iRefreshAlwaysList True rebuilds it. Any
        ' iSelectedText passed without the refresh flag is then ignored.
        If cmb_DNS.Items.Count > 0 And iRefreshAlwaysList = False Then
            Return
        End If

        ' On a rebuild with no requested text, the current selection is remembered so it can be
        ' reselected after Clear. Button3 relies on this.
        If cmb_DNS.Items.Count > 0 And iSelectedText = "" Then
            If Not cmb_DNS.SelectedItem Is Nothing Then
                iSelectedText = cmb_DNS.SelectedItem
            End If
        End If

        cmb_DNS.Items.Clear()
        cmb_DNS.Items.Add(DSN_None_STRG)


    
        Utilities.DisableWOW()
        Utilities.EnableWOW()

        Dim henv As Integer
        Dim retcode As Short

        Dim buffer1 As String
        Dim iBufferLen1 As Short
        Dim buffer2 As String
        Dim iBufferLen2 As Short

        ' ODBC returns -1 on failure. The list then holds only the none entry.
        If SQLAllocEnv(henv) = -1 Then
        Else

            ' retcode starts at 0, so at least one fetch is made. The loop ends on the first
            ' non-zero return, such as the code for no more data after the last DSN.
            Do While retcode = SQL_SUCCESS

                ' Each call needs fresh 1024-character buffers, because the native side writes
                ' into them and the previous call's trimming shortened them.
                buffer1 = Space$(1024)
                buffer2 = Space$(1024)
                retcode = SQLDataSources(henv, SQL_FETCH_NEXT, buffer1, 1024, iBufferLen1, buffer2, 1024, iBufferLen2)
                buffer1 = Microsoft.VisualBasic.Left(buffer1, iBufferLen1)
                buffer2 = Microsoft.VisualBasic.Left(buffer2, iBufferLen2)

                ' Names made only of blanks are skipped. When the returned length is 0, both sides
                ' are "", so nothing is added.
                If buffer1 <> Space(iBufferLen1) Then
                    cmb_DNS.Items.Add(buffer1)
                End If

            Loop

            SQLFreeEnv(henv)

        End If

        If iSelectedText <> "" Then
            ' Selects the entry that mod_Tools.comboboxItemIndex returns for the remembered or
            ' requested DSN name.
            cmb_DNS.SelectedIndex = mod_Tools.comboboxItemIndex(cmb_DNS, iSelectedText)
        End If

        Exit Sub
' Any error is only printed to debug output, so the list may be left partly filled.
L0:
        On Error Resume Next

        Debug.Print(Err.Description)

    End Sub

    

    Public Sub ReadValues(Optional ByRef ProfileKey As String = "")
        On Error Resume Next

        ' A blank stored DSN is treated as the none entry, so the selection handler re-enables the
        ' connection string box.
        Dim sDSN As String = Profile.ODBC_DSN(ProfileKey)

        If Trim(sDSN) = "" Then
            sDSN = DSN_None_STRG
        End If

        ' The list is built here only if Load has not filled it yet. Otherwise the stored name is
        ' selected only if it is already listed.
        If cmb_DNS.Items.Count < 1 Then
            GetDSNsAndDrivers(sDSN)
        Else
            Dim iIndex As Integer = cmb_DNS.Items.IndexOf(sDSN)
            If iIndex >= 0 Then
                cmb_DNS.SelectedIndex = iIndex
            End If
        End If

        tTableName.Text = Profile.ODBC_TableName(ProfileKey)

        ' Setting this text fires TextChanged, which runs the selection handler. If a DSN is
        ' selected, the handler overwrites this text with "DSN=" plus the name.
        TextBox_ConnectionString.Text = Profile.ODBC_ConnectionString(ProfileKey)

        ' The profile stores zero-based numbers and the controls show one-based ones. A stored 0
        ' displays as 1.
        numDesCol.Value = CInt(Profile.ODBC_DesColNum(ProfileKey)) + 1

        numNumCol.Value = CInt(Profile.ODBC_NumColNum(ProfileKey)) + 1

        numReadFrom.Value = CInt(Profile.ODBC_ReadFrom(ProfileKey)) + 1

        numReadTo.Value = CInt(Profile.ODBC_ReadTo(ProfileKey)) + 1

        ' Called explicitly because setting SelectedIndex to the index already selected does not
        ' raise the event.
        cmb_DNS_SelectedIndexChanged(cmb_DNS, System.EventArgs.Empty)

    End Sub

    Public Sub WriteValues(Optional ByRef ProfileKey As String = "")
        On Error Resume Next

        If Not cmb_DNS.SelectedItem Is Nothing Then
            Profile.SetODBC_DSN(cmb_DNS.SelectedItem.ToString, ProfileKey)
        Else
            Profile.SetODBC_DSN(DSN_None_STRG, ProfileKey)
        End If

        Profile.SetODBC_TableName(tTableName.Text, ProfileKey)
        ' Reverses the ReadValues offset. A control showing 3 is stored as "2".
        Profile.SetODBC_ReadFrom((numReadFrom.Value - 1).ToString, ProfileKey)
        Profile.SetODBC_ReadTo((numReadTo.Value - 1).ToString, ProfileKey)
        Profile.SetODBC_NumColNum((numNumCol.Value - 1).ToString, ProfileKey)
        Profile.SetODBC_DesColNum((numDesCol.Value - 1).ToString, ProfileKey)
        Profile.SetODBC_ConnectionString(TextBox_ConnectionString.Text, ProfileKey)

    End Sub

    Private Sub EnDisableControls(ByVal iValue As Boolean)

        tTableName.Enabled = iValue
        numDesCol.Enabled = iValue
        numNumCol.Enabled = iValue
        numReadFrom.Enabled = iValue
        numReadTo.Enabled = iValue
        btn_Test.Enabled = iValue

    End Sub

    Private Sub cmb_DNS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_DNS.SelectedIndexChanged

        Dim sDSN As String = DSN_None_STRG

        If cmb_DNS.SelectedItem Is Nothing = False Then
            sDSN = cmb_DNS.SelectedItem.ToString
        End If

        With TextBox_ConnectionString

            ' The box is editable only for the none entry. Choosing a DSN such as Sales disables
            ' it and sets its text to "DSN=Sales".
            .Enabled = (sDSN = DSN_None_STRG)

            If .Enabled = False Then
                TextBox_ConnectionString.Text = String.Format("DSN={0}", sDSN)
            End If

        End With

        ' And binds tighter than Or. The controls are enabled when a real DSN name is selected or
        ' the connection string is not empty.
        EnDisableControls(sDSN <> DSN_None_STRG And Trim(sDSN) <> "" Or _
                          String.IsNullOrEmpty(TextBox_ConnectionString.Text) = False)


        Fax4Win.Profiles.Changed()

    End Sub

    Private Sub btn_Test_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Test.Click

        On Error GoTo L0

        Me.Cursor = Cursors.WaitCursor

        ' Label1's caption is used as the name of the missing field in the message.
        If Len(Trim(tTableName.Text)) = 0 Then
            MsgBox("Missing: " & Label1.Text)
        Else
            ' If nothing is selected, SelectedItem.ToString raises an error, which jumps to L0 and
            ' is shown in a message box.
            ShowResult(getResult(cmb_DNS.SelectedItem.ToString, _
                                 TextBox_ConnectionString.Text, _
                                 tTableName.Text, _
                                 CInt(numNumCol.Value) - 1, _
                                 CInt(numDesCol.Value) - 1, _
                                 CInt(numReadFrom.Value) - 1, _
                                 CInt(numReadTo.Value) - 1, _
                                 False))
        End If

' Both normal completion and errors reach this point. Err.Number is non-zero only after an error.
L0:
        Me.Cursor = Cursors.Default
        If Err.Number <> 0 Then MsgBox(Err.Description)

    End Sub

    Friend Function getNumberList() As DistListResultSet

        ' Each read uses a variable reset to "", so nothing a call writes back into sKey is
        ' carried into the next read.
        Dim sKey As String = ""
        Dim sDSN As String = Profile.ODBC_DSN(sKey)

        sKey = ""
        Dim sConnectionString As String = Profile.ODBC_ConnectionString(sKey)

        sKey = ""
        Dim sTableName As String = Profile.ODBC_TableName(sKey)

        sKey = ""
        Dim sDesCol As Integer = Profile.ODBC_DesColNum(sKey)

        sKey = ""
        Dim sNumCol As Integer = Profile.ODBC_NumColNum(sKey)

        sKey = ""
        Dim sReadFrom As Integer = Profile.ODBC_ReadFrom(sKey)

        sKey = ""
        Dim sReadTo As Integer = Profile.ODBC_ReadTo(sKey)

        ' Uses the same rule as the enable check in the selection handler. The stored numbers are
        ' already zero-based, so no offset is applied.
        If Trim(sDSN) <> DSN_None_STRG And Trim(sDSN) <> "" Or _
                          String.IsNullOrEmpty(sConnectionString) = False Then


            getNumberList = getResult(sDSN, sConnectionString, sTableName, sNumCol, sDesCol, sReadFrom, sReadTo, True)

        Else
            getNumberList = New DistListResultSet
            getNumberList.Init()
            Exit Function
        End If


    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If isInizialisized = False Then Exit Sub
        If cmb_DNS.SelectedItem Is Nothing Then Exit Sub
        ShowResult(mod_ODBC.getSystables(cmb_DNS.SelectedItem.ToString))
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If isInizialisized = False Then Exit Sub
        On Error Resume Next
        ' Passes the form's window handle as a 32-bit integer.
        runODBCConfig(Me.Handle.ToInt32)
    End Sub

    Private Sub numDesCol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDesCol.ValueChanged
        If isInizialisized Then Fax4Win.Profiles.Changed()
    End Sub

    Private Sub numNumCol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numNumCol.ValueChanged
        If isInizialisized Then Fax4Win.Profiles.Changed()
    End Sub

    Private Sub numReadTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numReadTo.ValueChanged
        If isInizialisized Then Fax4Win.Profiles.Changed()
    End Sub

    Private Sub numReadFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numReadFrom.ValueChanged
        If isInizialisized Then Fax4Win.Profiles.Changed()
    End Sub

    Private Sub tTableName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tTableName.TextChanged
        If isInizialisized Then Fax4Win.Profiles.Changed()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If isInizialisized = False Then Exit Sub
        On Error Resume Next

        ' Forces a rebuild of the list while keeping the current selection.
        GetDSNsAndDrivers(, True)
    End Sub

    Private Sub TextBox_ConnectionString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ConnectionString.TextChanged
        ' Not guarded by isInizialisized, so text set during ReadValues also reaches the selection
        ' handler.
        cmb_DNS_SelectedIndexChanged(cmb_DNS, System.EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' VBByRefStr lets the native call write into the preallocated VB strings. The buffers must be
    ''' at least as long as the maximum lengths passed, which is 1024 here.
    ''' </summary>
    <DllImport("ODBC32.DLL", CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SQLDataSources(ByVal henv As Integer, _
            ByVal fDirection As Short, _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef szDSN As String, _
            ByVal cbDSNMax As Short, _
            ByRef pcbDSN As Short, _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef szDescription As String, _
            ByVal cbDescriptionMax As Short, _
            ByRef pcbDescription As Short) _
        As Short
    End Function

    <DllImport("ODBC32.DLL", CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SQLAllocEnv(ByRef env As Integer) As Short
    End Function

    <DllImport("ODBC32.DLL", CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SQLFreeEnv(ByVal env As Integer) As Short
    End Function


End Class
