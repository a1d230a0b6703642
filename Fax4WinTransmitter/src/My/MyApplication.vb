' Application startup sends unhandled exceptions to the trace output, then sets the startup
' thread's UI and formatting culture from a stored language code, or from the default code when
' the stored one is blank.
Namespace My
Partial Class MyApplication

    Private Shared Sub AppDomainExceptionHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)
        Diagnostics.Trace.WriteLine(args.ExceptionObject)
    End Sub

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomainExceptionHandler
        Dim LANG As String
        LANG = getStoredLangCode()
        ' A stored value of only spaces counts as blank.
        If (Trim(LANG) = "") Then LANG = getDefaultLangCode()
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(getCultureCode(LANG))
        ' Formatting follows the same culture as the displayed language.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentUICulture
    End Sub

End Class
End Namespace
