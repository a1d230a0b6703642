#Region "Imports-Anweisungen"
Imports System.Runtime.InteropServices
#End Region


''' <summary>
''' Wrappers around the native client library: loading, listing, creating, releasing, cancelling and
''' deleting fax jobs, and filling the job list and the date tree through callbacks.
''' </summary>
Module Fax4Win
#Region "public members"
#Region "Constants"
	''' <summary>
	''' Key looked up with getTreeViewItem in the date tree to find the outbox node.
	''' </summary>
	Public Const OutBoxKey As String = "outbox" ' needed to recognize slash tree Changes
	''' <summary>
	''' Key looked up with getTreeViewItem in the date tree to find the drafts node.
	''' </summary>
	Public Const DraftsBoxKey As String = "draftsbox" ' needed to recognize slash tree changes
#End Region

#Region "Variables"
	''' <summary>
	''' Increased on every CreateJob call before the native call, so attempts that fail are counted
	''' too.
	''' </summary>
	Public JobsCreatedCount As Integer ' is used for processing multiple sending of files
	''''''''' Speichert, ob das Berichtsfenster schon sichtbar war (nur dann wird der Bericht erzeugt)
	Public ReportFormLoaded As Boolean
	Public SendFaxFormLoaded As Boolean
	Private ReadOnly GetJobsLock As New Object
#End Region

    ''' <summary>
    ''' Delegate signatures must match the callback types encoded in the native aliases. A mismatch
    ''' corrupts the stack at the call.
    ''' </summary>
    Public Delegate Function AddJobDelegate(ByRef Job As Fax4WinBasics.Job) As Integer
    Public Delegate Function FinishJobDelegate(ByVal Mode As Short) As Integer
    Public Delegate Function UpdateJobDelegate(ByRef Job As Fax4WinBasics.Job) As Integer
    Public Delegate Function cSetOptionDelegate(ByVal cOptionName As Integer, ByVal cValue As Integer, ByRef cError As Integer) As Integer
    Public Delegate Sub WeekNumTree_AddDelegate(ByVal Year_Renamed As Short, ByVal Week As Short, ByVal Day As Short, ByVal expand As Short)
    Public Delegate Function EqualsShowedNodeKeyDelegate(ByVal cKey As Integer) As Integer
    Public Delegate Function cGetErrorDataDelegate(ByVal errorLevel As Short, ByVal cErrorMessage As Integer) As Short
    Public Delegate Function cErrorMsgBoxDelegate(ByVal errorLevel As Short, ByVal cErrorMessage As Integer) As Short
    Public Delegate Function cErrorLogEventDelegate(ByVal errorLevel As Short, ByVal cEventMessage As Integer) As Short

#Region "Singleton replacements - encapsulate global variables"
	''' <summary>
	''' Each accessor below creates its instance on first use. Setting the field to Nothing makes
	''' the next call create a new one.
	''' </summary>
	Public myFaxView As cFaxView = Nothing
	Public Function FaxView() As cFaxView
		If myFaxView Is Nothing Then myFaxView = New cFaxView
		Return myFaxView
	End Function

	Public mySendFaxForm As cSendFaxForm = Nothing
	Public Function SendFaxForm() As cSendFaxForm
		If mySendFaxForm Is Nothing Then mySendFaxForm = New cSendFaxForm
		Return mySendFaxForm
	End Function

	Public myOptions As cOptions = Nothing
	Public Function Options() As cOptions
		If myOptions Is Nothing Then myOptions = New cOptions
		Return myOptions
	End Function

	Public myProfiles As cProfiles = Nothing
	Public Function Profiles() As cProfiles
		If myProfiles Is Nothing Then myProfiles = New cProfiles
		Return myProfiles
	End Function

	Public myReportForm As cReportForm = Nothing
	Public Function ReportForm() As cReportForm
		If myReportForm Is Nothing Then myReportForm = New cReportForm
		Return myReportForm
	End Function
#End Region
#End Region

    ''' <summary>
    ''' The alias is the exported symbol name and must match the export exactly. ExecutionStep is 1
    ''' for drafts, 2 for running and 3 for completed jobs.
    ''' </summary>
    Private Declare Function cGetJob Lib "NorvatoClient.dll" Alias "?fax4WinGetJob@@YGFPBDHP6GHPBUvbFaxJob@@@ZJP6GXGGGG@Z@Z" ( _
        ByVal JobId As String, _
        ByVal ExecutionStep As Integer, _
        ByVal GetJobDataCallBack As AddJobDelegate, _
        Optional ByVal TimeLastValidated As Integer = 0, _
        Optional ByVal GetWeekDataCallBack As Integer = 0) As Short

    ''' <summary>
    ''' Two declarations of the same export. Here the yield callback is an Integer, so 0 means none
    ''' and a raw address can be passed through.
    ''' </summary>
    Private Declare Function cGetJobs Lib "NorvatoClient.dll" Alias "?fax4WinGetJobs@@YGFHP6GHPBUvbFaxJob@@@ZP6GJJ@ZJJJJ@Z" ( _
        ByVal ExecutionStep As Integer, _
        ByVal GetJobDataCallBack As AddJobDelegate, _
        Optional ByVal YieldCallBack As Integer = 0, _
        Optional ByVal YieldArgument As Integer = 0, _
        Optional ByVal Year_Renamed As Integer = 0, _
        Optional ByVal Week As Integer = 0, _
        Optional ByVal Day As Integer = 0) As Short

    ''' <summary>
    ''' Same export with the yield callback as a delegate, used when EqualsShowedNodeKey is passed.
    ''' </summary>
    Private Declare Function cGetJobs Lib "NorvatoClient.dll" Alias "?fax4WinGetJobs@@YGFHP6GHPBUvbFaxJob@@@ZP6GJJ@ZJJJJ@Z" ( _
        ByVal ExecutionStep As Integer, _
        ByVal GetJobDataCallBack As AddJobDelegate, _
        ByVal YieldCallBack As EqualsShowedNodeKeyDelegate, _
        Optional ByVal YieldArgument As Integer = 0, _
        Optional ByVal Year_Renamed As Integer = 0, _
        Optional ByVal Week As Integer = 0, _
        Optional ByVal Day As Integer = 0) As Short

    Private Declare Function cGetYears Lib "NorvatoClient.dll" Alias "?fax4WinGetYears@@YGFP6GXGGGG@Z@Z" ( _
        ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate) As Short

    Private Declare Function cGetWeeksInYear Lib "NorvatoClient.dll" Alias "?fax4WinGetWeeksInYear@@YGFP6GXGGGG@ZFH@Z" ( _
        ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate, _
        Optional ByVal Year_Renamed As Integer = 0, _
        Optional ByVal ExpandCurrentWeek As Integer = 0) As Short

    Private Declare Function cGetDaysInWeek Lib "NorvatoClient.dll" Alias "?fax4WinGetDaysInWeek@@YGFP6GXGGGG@ZFFH@Z" ( _
        ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate, _
        Optional ByVal Year_Renamed As Integer = 0, _
        Optional ByVal Week_Renamed As Integer = 0, _
        Optional ByVal ExpandCurrentWeek As Integer = 0) As Short

	'***************************************************************************************
	'## Privat:  GetJob
	'## Funktion: Lädt einen Job physikalisch von der Festplatte
	'## Parameter:
	'## Datum:    01.07.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Private Function GetJob(ByVal JobId As String, _
                            ByVal ExecutionStep As Integer, _
        Optional ByVal GetJobDataCallBack As AddJobDelegate = Nothing, _
        Optional ByVal TimeLastValidated As Integer = Nothing, _
        Optional ByVal GetWeekDataCallBack As Integer = Nothing _
                            ) As Short

        ' Only the call itself matters here; the returned value is not used.
        SecondsServerAhead()
        GetJob = cGetJob(JobId, ExecutionStep, GetJobDataCallBack, TimeLastValidated, GetWeekDataCallBack)
    End Function

	'***************************************************************************************
	'## Öffentlicher: GetRunningJob
	'## Funktion: lädt einen laufenden Job
	'## Parameter:
	'## Erstelldatum: 10.04.01
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Public Function GetRunningJob(ByVal JobId As String, ByVal GetJobDataCallBack As AddJobDelegate) As Short
        ' Any error ends the function with the default result of 0.
        On Error GoTo L0
        Dim ParentNode As TreeNode
        ParentNode = getTreeViewItem(FaxView.WeekNumTree, OutBoxKey)
        ' If the outbox node is not selected, selecting it reloads the whole list. The single job
        ' is not loaded through GetJobDataCallBack, and the result stays 0.
        If Not ParentNode Is FaxView.WeekNumTree.SelectedNode Then
            FaxView.TreeNodeSelectionChanged(ParentNode) ' Selektiert Knoten (läd Jobs)
        Else
            GetRunningJob = GetJob(JobId, 2, GetJobDataCallBack)
        End If
L0:
    End Function

	'***************************************************************************************
	'## Öffentlicher: GetDraftJob
	'## Funktion: lädt einen Entwurf (Job mit Status eintragen)
	'##   noch zu übergeben:
	'##      1) ByRef JobId As String       eindeutiger Ausdruck, welcher den Dateiname...
	'##                                     '...bestimmt, zB LicenseKey + Selectedtime
	'**      5) ByVal NewJob AS TNewJob
	'## Erstelldatum: 10.04.01
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Public Function GetDraftJob(ByVal JobId As String, ByVal GetJobDataCallBack As AddJobDelegate) As Short
        On Error GoTo L0
        Dim ParentNode As TreeNode
        ParentNode = getTreeViewItem(FaxView.WeekNumTree, DraftsBoxKey)
        ' Same rule as in GetRunningJob, for the drafts node.
        If Not ParentNode Is FaxView.WeekNumTree.SelectedNode Then
            FaxView.TreeNodeSelectionChanged(ParentNode) ' Selektiert Knoten (läd Jobs)
        Else
            ' lädt nur die Daten + löscht die Datei sofort
            GetDraftJob = GetJob(JobId, 1, GetJobDataCallBack)
        End If
L0:
    End Function

	'***************************************************************************************
	'## Öffentlicher: GetCompletedJob
	'## Funktion: lädt einen abgeschlossenen Job
	'##   noch zu übergeben:
	'##      1) ByRef JobId As String        eindeutiger Ausdruck, welcher den Dateiname...
	'##                                     '...bestimmt, zB LicenseKey + Selectedtime
	'**      5) ByVal NewJob AS TNewJob
	'## Erstelldatum: 10.04.01
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Public Function GetCompletedJob(ByVal JobId As String, ByVal GetJobDataCallBack As AddJobDelegate, _
        Optional ByVal GetWeekDataCallBack As Integer = Nothing) As Short
        ' TimeLastValidated is omitted and becomes 0.
        GetCompletedJob = GetJob(JobId, 3, GetJobDataCallBack, , GetWeekDataCallBack)
    End Function

    ''' <summary>
    ''' The Validate variants pass TimeLastValidated through to the native call. They use the same
    ''' step numbers as the Get variants.
    ''' </summary>
    Public Function ValidateRunningJob(ByVal JobId As String, ByVal TimeLastValidated As Integer, _
    ByVal GetJobDataCallBack As AddJobDelegate) As Short
        ValidateRunningJob = GetJob(JobId, 2, GetJobDataCallBack, TimeLastValidated)
    End Function
    Public Function ValidateDraftJob(ByVal JobId As String, ByVal TimeLastValidated As Integer, ByVal GetJobDataCallBack As AddJobDelegate) As Short
        ValidateDraftJob = GetJob(JobId, 1, GetJobDataCallBack, TimeLastValidated)
    End Function
    Public Function ValidateCompletedJob(ByVal JobId As String, ByVal TimeLastValidated As Integer, ByVal GetJobDataCallBack As AddJobDelegate) As Short
        ValidateCompletedJob = GetJob(JobId, 3, GetJobDataCallBack, TimeLastValidated)
    End Function

	'***************************************************************************************
	'## Privat:  GetJobs
	'## Funktion: baut für einen Ordner die Dateinamen zusammen, öffnet sie, liest die
	'##  Daten ein und gibt sie an eine benutzerbestimmbare Funktion weiter
	'## Parameter:
	'**   1) ByVal ExecutionStep As Integer      1=Entwürfe / 2=Laufend / 3=Versendet
	'##      2) ByVal GetJobDataCallBack As Long     Zeiger auf Nutzerfunktion
	'##      3) ByVal YieldCallBack As Long          Zeiger auf Nutzerfunktion
	'##      4) ByVal YieldArgument As Long          Zeiger auf Nutzerfunktion
	'##      5) ByVal Year As Integer        0=Alle 1990...Jahre   (Für abg. Aufträge)
	'##      6) ByVal Week As Integer                1 ... 52/53
	'##      7) ByVal Day As Integer                 1=Montag...
	'## Datum:    06.07.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Private Function GetJobs(ByVal ExecutionStep As Integer, ByVal GetJobDataCallBack As AddJobDelegate, _
        Optional ByVal YieldCallBack As Integer = Nothing, _
        Optional ByVal YieldArgument As Integer = Nothing, _
        Optional ByVal Year_Renamed As Integer = Nothing, _
        Optional ByVal WeekNumber As Integer = Nothing, _
        Optional ByVal DayNumber As Integer = Nothing _
    ) As Short
        ' Die Routine ist mit einem Exclusivlock geschützt, denn wenn benutzer
        ' an ein paar Klicks für verschiedene Jobs das Versenden...
        ' ...öffnen, kann es vorkommen, daß die Daten von mehreren Jobs überschrieben...
        ' ...werden, das Verhalten ist nicht schön anzuschauen!
        SyncLock GetJobsLock

            Try

                ' While this flag is set, jobs go into the NVListView staging list, which is
                ' copied into FaxView.JobList in the Finally block.
                usingNVListView = True
                ' NVListView is cleared only here, at the start of the next load. Its items remain
                ' after the copy.
                NVListView.Clear()
                ' With no sorter, items keep the order in which the callback adds them.
                NVListView.ListViewItemSorter = Nothing
                ' Paired with JobListEndUpdate in the Finally block, so an exception does not
                ' leave the list in update mode.
                FaxView.JobListBeginUpdate(True)

                ' eifach nur so auslesen 
                If YieldCallBack = 0 Then
                    ' Exit Function inside Try still runs the Finally block. Items staged so far
                    ' are copied, JobListEndUpdate is called, and the function returns 0.
                    If IsNothing(ShowedNode) Then Exit Function
                    Dim ShowedNodeKey As Integer
                    ' Native copy of the node name, taken at the start of loading. ShowedNode may
                    ' change during DoEvents in EqualsShowedNodeKey, so the comparison needs a
                    ' fixed key. The copy is freed with DeleteArray below.
                    ShowedNodeKey = StrClone(ShowedNode.Name, -1) 'ShowedNode: Schutz vor gleichzeitigem Ändern
                    GetJobs = cGetJobs(ExecutionStep, GetJobDataCallBack, _
                    AddressOf EqualsShowedNodeKey, _
                    ShowedNodeKey, Year_Renamed, WeekNumber, DayNumber)
                    DeleteArray(ShowedNodeKey)
                Else
                    GetJobs = cGetJobs(ExecutionStep, GetJobDataCallBack, _
                        YieldCallBack, YieldArgument, Year_Renamed, WeekNumber, DayNumber)
                End If

            Finally

                ' Alle Einträge an das VisualListView klonen
                Dim ItemNV As ListViewItem
                For Each ItemNV In NVListView.Items
                    ' The copy is built from the texts: Mono's Clone leaves the copied subitems owned
                    ' by the original item, and the JobList then draws none of them.
                    Dim ItemVis As New ListViewItem(ItemNV.Text)
                    For i As Integer = 1 To ItemNV.SubItems.Count - 1
                        ItemVis.SubItems.Add(ItemNV.SubItems.Item(i).Text)
                    Next
                    ItemVis.Tag = ItemNV.Tag
                    ItemVis.ToolTipText = ItemNV.ToolTipText
                    ' The name, image key and subitem tags of the copy are set explicitly, so key
                    ' lookups in JobList find the copied entries with their icons and paths.
                    ItemVis.Name = ItemNV.Name
                    ItemVis.ImageKey = ItemNV.ImageKey
                    For i As Integer = 0 To ItemNV.SubItems.Count - 1
                        ItemVis.SubItems.Item(i).Name = ItemNV.SubItems.Item(i).Name
                        ItemVis.SubItems.Item(i).Tag = ItemNV.SubItems.Item(i).Tag
                    Next
                    FaxView.JobList.Items.Add(ItemVis)
                Next

                usingNVListView = False
                FaxView.JobListEndUpdate()

            End Try
        End SyncLock

    End Function

	'***************************************************************************************
	'## Privat:  GetRunningJobs
	'## Funktion: Füllt die ListView
	'## Parameter:
	'##      1) ByVal GetJobDataCallBack As AddJobDelegate     Zeiger auf Nutzerfunktion
    Public Function GetRunningJobs(ByVal GetJobDataCallBack As AddJobDelegate, Optional ByVal YieldCallBack As Integer = Nothing, Optional ByVal YieldArgument As Integer = Nothing) As Short
        ' 1 = draft, 3 = completed, 2 = running
        GetRunningJobs = GetJobs(2, GetJobDataCallBack, YieldCallBack, YieldArgument)
    End Function

	'***************************************************************************************
	'## Privat:  GetDraftJobs
	'## Funktion: Füllt die ListView
	'## Parameter:
	'##      1) ByVal GetJobDataCallBack As AddJobDelegate     Zeiger auf Nutzerfunktion
	'##      2) ByVal YieldCallBack As Long          Zeiger auf Nutzerfunktion
	'##      3) ByVal YieldArgument As Long          Zeiger auf Argument
    Public Function GetDraftJobs(ByVal GetJobDataCallBack As AddJobDelegate, Optional ByVal YieldCallBack As Integer = Nothing, Optional ByVal YieldArgument As Integer = Nothing) As Short
        ' 1 = draft, 3 = completed, 2 = running
        GetDraftJobs = GetJobs(1, GetJobDataCallBack, YieldCallBack, YieldArgument)
    End Function

	'***************************************************************************************
	'## Privat:  GetCompletedJobs
	'## Funktion: Füllt die ListView
	'## Parameter:
	'** - ByVal GetJobDataCallBack As AddJobDelegate     Zeiger auf Nutzerfunktion
	'**   - ByVal YieldCallBack As Long          Zeiger auf Nutzerfunktion
	'**   - ByVal YieldArgument As Long          Zeiger auf Nutzerfunktion
    Public Function GetCompletedJobs(ByRef Year_Renamed As Integer, ByRef WeekNumber As Integer, ByRef DayNumber As Integer, ByVal GetJobDataCallBack As AddJobDelegate, Optional ByVal YieldCallBack As Integer = Nothing, Optional ByVal YieldArgument As Integer = Nothing) As Short
        ' 1 = draft, 3 = completed, 2 = running
        On Error Resume Next

        ' On Error Resume Next means a failure in GetJobs leaves the result at 0. The ByRef date
        ' arguments are only passed on, never changed here.
        GetCompletedJobs = GetJobs(3, GetJobDataCallBack, YieldCallBack, YieldArgument, _
            Year_Renamed, WeekNumber, DayNumber)
    End Function

	'***************************************************************************************
	'## Privat:  GetYears, GetWeeksInYear, GetDaysInWeek
	'## Funktion: Füllt den Baum
	'## Parameter:
	'##      1) ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate     Zeiger auf Nutzerfunktion
    Public Function GetYears(ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate) As Short
        GetYears = cGetYears(GetWeekDataCallBack)
    End Function
    ''' <summary>
    ''' Omitted Short arguments become 0 and are widened to Integer for the native call.
    ''' </summary>
    Public Function GetWeeksInYear(ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate, Optional ByVal Year_Renamed As Short = Nothing, Optional ByVal ExpandCurrentWeek As Short = Nothing) As Short
        GetWeeksInYear = cGetWeeksInYear(GetWeekDataCallBack, Year_Renamed, ExpandCurrentWeek)
    End Function
    Public Function GetDaysInWeek(ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate, Optional ByVal Year_Renamed As Short = Nothing, Optional ByVal Week_Renamed As Short = Nothing, Optional ByVal ExpandCurrentWeek As Short = Nothing) As Short
        GetDaysInWeek = cGetDaysInWeek(GetWeekDataCallBack, Year_Renamed, Week_Renamed, ExpandCurrentWeek)
    End Function

	'***************************************************************************************
	'## Privat:  CreateJob
	'## Funktion: Generiert einen Job
	'## Hinweise: Ruft die Funktion auf und übernimmt anhand der Fehlermeldung die
	'##  Interaktionen mit dem Benutzer
	'## Parameter:
	'** - ByRef Parameter As JobParameter      Job-Parameter
	'** - ByVal GetJobDataCallBack As AddJobDelegate         Zeiger auf Nutzerfunktion
	'**   - ByVal GetWeekDataCallBack As WeekNumTree_AddDelegate    Zeiger auf Nutzerfunktion
	'** - ByVal GetErrorDataCallBack As cGetErrorDataDelegate   Zeiger auf Nutzerfunktion
	'## Datum:    15.10.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Private Declare Function cCreateJob Lib "NorvatoClient.dll" Alias "?fax4winCreateJob@@YGPADPBUvbJobParameter@@P6GHPBUvbFaxJob@@@ZP6GXGGGG@ZP6GFFPBD@Z@Z" ( _
        ByRef Parameter As Fax4WinBasics.JobParameter, _
            ByVal GetJobDataCallBack As AddJobDelegate, _
         ByVal GetWeekDataCallBack As Integer, _
            ByVal GetErrorDataCallBack As cGetErrorDataDelegate) As Integer

    ''' <summary>
    ''' Same export again with the job-data callback as an Integer, so 0 can be passed for no
    ''' callback.
    ''' </summary>
    Private Declare Function cCreateJob Lib "NorvatoClient.dll" Alias "?fax4winCreateJob@@YGPADPBUvbJobParameter@@P6GHPBUvbFaxJob@@@ZP6GXGGGG@ZP6GFFPBD@Z@Z" ( _
        ByRef Parameter As Fax4WinBasics.JobParameter, _
            ByVal GetJobDataCallBack As Integer, _
         ByVal GetWeekDataCallBack As Integer, _
            ByVal GetErrorDataCallBack As cGetErrorDataDelegate) As Integer


    Public Function CreateJob(ByRef Parameter As Fax4WinBasics.JobParameter, ByRef AddressOfJobDataFct As AddJobDelegate, _
        ByRef AddressOfWeekDataFct As Integer, ByRef AddressOfErrorDataFct As cGetErrorDataDelegate) As String
        JobsCreatedCount += 1
        ' The native call returns the address of a string buffer. It is converted to a .NET string
        ' and then released with DeleteArray.
        Dim pStr As Integer = cCreateJob(Parameter, AddressOfJobDataFct, AddressOfWeekDataFct, AddressOfErrorDataFct)
        CreateJob = cStr2bStr(pStr, -1)
        DeleteArray(pStr)
    End Function

	'***************************************************************************************
	'## Privat:  CreateFaxJob
	'## Funktion: Generiert einen Faxjob
	'## Parameter:
	'** - ByRef Parameter As JobParameter   Eigenschaften für Faxjob
	'## Datum:    15.10.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Public Function CreateJob(ByRef Parameter As Fax4WinBasics.JobParameter, ByRef AddressOfErrorDataFct As cGetErrorDataDelegate) As String
        JobsCreatedCount += 1
        ' CType(0, Integer) selects the declaration whose job-data callback is an Integer. This
        ' passes 0 for both the job-data and the week-data callbacks.
        Dim pStr As Integer = cCreateJob(Parameter, CType(0, Integer), CType(0, Integer), AddressOfErrorDataFct)
        CreateJob = cStr2bStr(pStr, -1)
        DeleteArray(pStr)
    End Function

	'***************************************************************************************
	'## Privat:  ReleaseJob
	'## Funktion: macht aus einem Entwurf einen zum Versand freigegebenen Job
	'## Parameter:
	'** - ByVal GetJobDataCallBack As AddJobDelegate     Zeiger auf Nutzerfunktion
	'## Datum:    15.10.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Private Declare Function cReleaseJob Lib "NorvatoClient.dll" Alias "?fax4WinReleaseJob@@YGHPBDP6GHPBUvbFaxJob@@@ZP6GFF0@Z@Z" _
    (ByVal JobId As String, Optional ByVal GetJobDataCallBack As Integer = 0, Optional ByVal GetErrorDataCallBack As Integer = 0) As Integer

    Public Function ReleaseJob(ByVal JobId As String, _
    Optional ByVal GetJobDataCallBack As Integer = Nothing, _
    Optional ByVal GetErrorDataCallBack As Integer = Nothing) As Short
        ' The Integer result is narrowed to Short. A value outside -32768..32767 raises an
        ' overflow error here.
        ReleaseJob = cReleaseJob(JobId, GetJobDataCallBack, GetErrorDataCallBack)
        ' -2 means a blacklist stopped sending. The user is told why, and -2 is still returned.
        If ReleaseJob = -2 Then

            ' If the blacklist blocks all numbers, the message depends on whether the personal
            ' blacklist file exists. Otherwise the receiver itself is blacklisted.
            If BlackListBlocksAllCallNumbers() Then

                Dim y As String = ""
                If FileExists(PersonalBlackListFileName(y)) Then
                    MsgBox(GetLocalized("Fax4Win.XmitAborted.Msg_BlackListError", "%1", "%2", "%3"), _
                    MsgBoxStyle.Information, GetLocalized("Fax4Win.XmitAborted.Caption", "%1", "%2", "%3"))
                Else
                    MsgBox(GetLocalized("Fax4Win.XmitAborted.Msg_BlackListNotFound", "%1", "%2", "%3"), _
                    MsgBoxStyle.Information, GetLocalized("Fax4Win.XmitAborted.Caption", "%1", "%2", "%3"))
                End If

            Else

                MsgBox(GetLocalized("Fax4Win.XmitAborted.Msg_ReceiverBlacklisted", "%1", "%2", "%3"), _
                MsgBoxStyle.Information, GetLocalized("Fax4Win.XmitAborted.Caption", "%1", "%2", "%3"))

            End If

        End If
    End Function

	'***************************************************************************************
	'## Privat:  Set2bCancelled, DeleteJob
	'## Funktion: Diverse Routinen für die OutBox + Papierkorb
	'## Parameter:
	'** - ByVal GetJobDataCallBack As AddJobDelegate     Zeiger auf Nutzerfunktion
	'** - ByVal GetErrorDataCallBack As cGetErrorDataDelegate
	'## Datum:    15.10.99 / 20.12.2003
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Private Declare Function cSet2bCancelled Lib "NorvatoClient.dll" Alias "?fax4WinSet2bCancelled@@YGFPBDP6GHPBUvbFaxJob@@@ZP6GFF0@Z@Z" _
        (ByVal JobId As String, ByVal GetJobDataCallBack As UpdateJobDelegate, Optional ByVal GetErrorDataCallBack As Integer = 0) As Short
    Public Function Set2bCancelled(ByVal JobId As String, ByVal GetJobDataCallBack As UpdateJobDelegate, _
        ByVal GetErrorDataCallBack As Integer) As Short
        Set2bCancelled = cSet2bCancelled(JobId, GetJobDataCallBack, GetErrorDataCallBack)
    End Function
    ''' <summary>
    ''' Passes 0 for the error callback, meaning none.
    ''' </summary>
    Public Function Set2bCancelled(ByVal JobId As String, ByVal GetJobDataCallBack As UpdateJobDelegate) As Short
        Set2bCancelled = cSet2bCancelled(JobId, GetJobDataCallBack, 0)
    End Function
    Private Declare Function cDeleteJob Lib "NorvatoClient.dll" Alias "?fax4WinDeleteJob@@YGFPBDP6GFF0@Z@Z" _
        (ByVal JobId As String, ByVal GetErrorDataCallBack As cErrorMsgBoxDelegate) As Short
    Public Function DeleteJob(ByVal JobId As String, ByVal GetErrorDataCallBack As cErrorMsgBoxDelegate) As Short
        DeleteJob = cDeleteJob(JobId, GetErrorDataCallBack)
    End Function

    Private Declare Function cDoSpoolOnProfile Lib "NorvatoClient.dll" Alias "?fax4WinSpooler@@YGFPBDP6GHPBUvbFaxJob@@@ZP6GXGGGG@ZP6GFF0@Z@Z" _
    (ByVal ProfileKey As String, ByVal AddressOfJobDataFct As AddJobDelegate, _
    ByVal AddressOfWeekDataFct As WeekNumTree_AddDelegate, ByVal AddressOfErrorDataFct As cErrorLogEventDelegate) As Integer
    Public Function DoSpoolOnProfile(ByVal ProfileKey As String, ByVal AddressOfJobDataFct As AddJobDelegate, _
    ByVal AddressOfWeekDataFct As WeekNumTree_AddDelegate, ByVal AddressOfErrorDataFct As cErrorLogEventDelegate) As Integer
        DoSpoolOnProfile = cDoSpoolOnProfile(ProfileKey, AddressOfJobDataFct, AddressOfWeekDataFct, AddressOfErrorDataFct)
    End Function

    ''' <summary>
    ''' Returns an Integer. GetJob calls it before every single-job load.
    ''' </summary>
    Private Declare Function SecondsServerAhead Lib "NorvatoClient.dll" Alias "?fax4winReadSecondsServerAhead@@YGJXZ" () As Integer

    Private Declare Function cTiffGetImageDescription Lib "NorvatoClient.dll" _
      Alias "?myTiffGetImageDescription@@YGPADPBD@Z" (ByVal TiffFileName As String) As Integer

    Public Function TiffGetImageDescription(ByVal TiffFileName As String) As String
        ' Same ownership as in CreateJob: the native buffer is copied, then freed with
        ' DeleteArray.
        Dim pImageDescription As Integer = cTiffGetImageDescription(TiffFileName)
        TiffGetImageDescription = cStr2bStr(pImageDescription, -1)
        DeleteArray(pImageDescription)
    End Function

	'***************************************************************************************
	'## Privat:  TIFF_GetPrinterNumCopies
	'## Funktion: verarbeitet das Datum "dmCopies=123"
	'## Parameter:
	'** - FileName
	'## Datum:    02.10.99
	'## Version:  1.00
	'History:
	'***************************************************************************************
    Public Function TiffGetPrinterNumCopies(ByVal TiffFileName As String) As Short
        Dim ImageDescription As String = TiffGetImageDescription(TiffFileName)
        ' Only the first occurrence counts. InStr is 1-based, and "dmCopies=" has 9 characters, so
        ' J + 9 is the first character after "=". Example: in "dmCopies=123", J = 1 and Mid from
        ' 10 gives "123".
        Dim J As Integer = InStr(1, ImageDescription, "dmCopies=")
        If J > 0 Then
            ' Val reads the leading number and stops at the first non-numeric character: "3;x"
            ' gives 3, and no digits gives 0. A value above 32767 overflows Short. Without
            ' "dmCopies=", the result is 0.
            TiffGetPrinterNumCopies = Val(Mid(ImageDescription, J + 9))
        End If
    End Function

	'**************************************************************************
    '## Funktion: cProcessCommandline
    Private Declare Function cProcessCommandline Lib "NorvatoClient.dll" Alias "?fax4WinProcessCommandline@@YGFPBDP6GH00PAPAD@ZP6GHF@ZP6GFF0@Z@Z" _
    (ByVal CommandLine As String, ByVal AddressOfSetOptionFct As cSetOptionDelegate, ByVal AddressOfFinishJobFct As FinishJobDelegate, ByVal AddressOfErrorDataFct As cErrorMsgBoxDelegate) As Short
    Public Function ProcessCommandline(ByVal CommandLine As String) As Short
        ' The flag is set during the native call. The native library calls SendFax.cSetOption for
        ' options and SendFax.FinishJob for each job.
        FaxView.ProcessingCommandLine = True
        ProcessCommandline = cProcessCommandline(CommandLine, AddressOf SendFax.cSetOption, AddressOf SendFax.FinishJob, AddressOf cErrorMsgBox)
        ' These flags are set after the native call returns, whatever its result.
        FaxView.CommandLineProcessed = True
        FaxView.SetSendFaxToFront = True
        FaxView.ProcessingCommandLine = False
    End Function

    ''' <summary>
    ''' Yield callback for cGetJobs. DoEvents lets the UI run while a long enumeration is in
    ''' progress, so the user may select another node, and any handler may run here, including one
    ''' that starts another load. Returns 1 only while ShowedNode still carries the key passed in.
    ''' Returns 0 when ShowedNode is Nothing or its name differs.
    ''' </summary>
    Public Function EqualsShowedNodeKey(ByVal cKey As Integer) As Integer
        Application.DoEvents()
        If Not (ShowedNode Is Nothing) Then
            If cStrCmp(ShowedNode.Name, cKey) = 0 Then
                EqualsShowedNodeKey = 1
            End If
        End If
    End Function

End Module
