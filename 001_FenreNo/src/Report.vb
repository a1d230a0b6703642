Module Report
    Public ReportFormInPreparation As Boolean
    Public ReportFormPaintPrepared As Boolean
    Public StateNotOKColumn As Integer

    Public Sub Report_SetSuccess(ByVal Total As Integer, ByVal Succeeded As Integer, ByVal Cancelled As Integer, ByVal Failed As Integer, ByVal Killed As Integer)
    End Sub

    Public Function Report_TakeJobData(ByRef Job As Fax4WinBasics.Job) As Integer
    End Function

    Public Sub Report_UpdateJob(ByVal JobId As String, ByVal TimeLastValidated As Integer, ByVal Mode As Integer)
    End Sub

    Public Sub Report_ShowJob(ByVal JobId As String)
    End Sub

    Public Sub Report_Refresh(ByVal JobId As String, ByVal TimeLastValidated As Integer)
    End Sub

    Public Function MsgBox_JobCancel(ByVal JobState As Integer) As Boolean
    End Function

    Public Function Job_Delete(ByVal JobId As String, ByVal JobState As Integer) As Integer
    End Function
End Module
