Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' False while the start waits on another instance, True once FaxView_Load is through.
        ''' </summary>
        Public Property WatchDogForcedClose As Boolean
    End Class
End Namespace
