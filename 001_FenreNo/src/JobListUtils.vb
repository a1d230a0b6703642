Module JobListUtils
    Public ShowedNode As TreeNode
    Public NVListView As New ListView
    Public usingNVListView As Boolean

    Public Function AddJob(ByRef Job As Fax4WinBasics.Job) As Integer
    End Function

    Public Function UpdateJob(ByRef Job As Fax4WinBasics.Job) As Integer
    End Function

    Public Sub JobList_Loaded()
    End Sub

    Public Sub JobList_Refresh()
    End Sub

    Public Sub JobList_Unload()
    End Sub
End Module
