' Translates between three forms of each of five languages: display names, underscore codes and
' hyphenated culture codes. It also finds the chosen language from the registry or from the thread
' culture. setCurrentLangCode applies a language: it sets the thread cultures, builds the .NET
' resource manager, then calls Init, which points the native library at the locale and copies
' every translated label into Fax4WinBasics fields. GetLocalized and GetAllLocalized read strings
' from the native library as raw addresses and copy them into .NET strings through cStr2bStr, so
' the locale must be set before any lookup returns the right language.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility
Module Localized
    ''' <summary>
    ''' Each language has three forms. The display name is matched by getLANG_Code and getLANG_Name,
    ''' the underscore code is what getStoredLangCode accepts, and the hyphen code is compared with
    ''' .NET culture names.
    ''' </summary>
    Public LANG_DE_Name As String = "Deutsch"
    Public LANG_DE_Code As String = "de_DE"
    Public LANG_DE_CultureCode As String = "de-DE"
    Public LANG_EN_GB_Name As String = "English (GB)"
    Public LANG_EN_GB_Code As String = "en_GB"
    Public LANG_EN_GB_CultureCode As String = "en-GB"
    Public LANG_EN_US_Name As String = "English (US)"
    Public LANG_EN_US_Code As String = "en_US"
    Public LANG_EN_US_CultureCode As String = "en-US"
    Public LANG_FR_Name As String = "Français"
    Public LANG_FR_Code As String = "fr_FR"
    Public LANG_FR_CultureCode As String = "fr-FR"
    Public LANG_IT_Name As String = "Italiano"
    Public LANG_IT_Code As String = "it_IT"
    Public LANG_IT_CultureCode As String = "it-IT"

    ''' <summary>
    ''' German is the fallback everywhere: each mapping function below returns the German form for
    ''' input it does not recognise.
    ''' </summary>
    Public defaultLangCode As String = LANG_DE_Code
    ''' <summary>
    ''' Empty means no language has been applied yet; getCurrentLangCode then derives one from the
    ''' thread culture on every call instead of caching it.
    ''' </summary>
    Public currentLangCode As String = ""

    ''' <summary>
    ''' Returns the address of the translated text as an Integer; GetLocalized treats zero as "no
    ''' translation for this key".
    ''' </summary>
    Private Declare Function cGetLocalized Lib "Fax4WinLocal.dll" _
                          Alias "?getLocalized@@YGPBDPBD@Z" _
                          (ByVal Key As String) As Integer
    ''' <summary>
    ''' Returns the address of a list of string addresses; GetAllLocalized reads entries through
    ''' cGetArrayElement until one is zero.
    ''' </summary>
    Private Declare Function cGetAllLocalized Lib "Fax4WinLocal.dll" _
                         Alias "?getAllLocalized@@YGPAPBDPBD@Z" _
                         (ByVal Key As String) As Integer
    Private Declare Function cGetArrayElement Lib "Fax4WinLocal.dll" _
                         Alias "?getArrayElement@@YGPBDPAPBDH@Z" _
                         (ByVal cStringArray As Integer, ByVal Index As Integer) As Integer
    ''' <summary>
    ''' LoadBundle counts only a return value of 1 as success.
    ''' </summary>
    Private Declare Function cLoadBundle Lib "Fax4WinLocal.dll" _
                         Alias "?loadBundle@@YGFPBD@Z" _
                         (ByVal BundleName As String) As Short
    Private Declare Function cSetLocale Lib "Fax4WinLocal.dll" _
                         Alias "?Fax4WinLocal_setLocale@@YGXPBD@Z" _
                         (ByVal Locale As String) As Short

    Private Declare Function cGetUserPrimaryLocale Lib "Fax4WinLocal.dll" _
                         Alias "?Fax4WinLocal_getUserPrimaryLocale@@YGPBDXZ" _
                         () As Integer

    ''' <summary>
    ''' Gives the byte length of the text at a native address; cStr2bStr uses it when no length is
    ''' passed.
    ''' </summary>
    Private Declare Function cStrLen Lib "Fax4WinLocal.dll" _
                       Alias "?Fax4WinLocal_strlen@@YGHPBD@Z" _
                       (ByVal cString As Integer) As Integer

    ''' <summary>
    ''' The destination string is sized by cStr2bStr beforehand so that it has room for Length
    ''' characters.
    ''' </summary>
    Private Declare Function cMemCpy Lib "Fax4WinLocal.dll" _
                         Alias "?Fax4WinLocal_memcpy@@YGPAXPAX0H@Z" _
                         (ByVal Destination As String, ByVal Source As Integer, ByVal Length As Integer) As Integer

    Private Declare Function cDelete Lib "Fax4WinLocal.dll" _
                         Alias "?Fax4WinLocal_memcpy@@YGPAXPAX0H@Z" _
                         (ByVal cString As Integer) As Integer
    ''' <summary>
    ''' Receives the underscore language code and refills every localized label held in
    ''' Fax4WinBasics. The fields hold copies of the text, so this must run again after each
    ''' language change, which setCurrentLangCode does.
    ''' </summary>
    Public Sub Init(ByRef PrimaryLocale As String)
        ' The locale is set every time, also when it matches the user's primary locale, so a
        ' switch back from another language takes effect. This must happen before the
        ' GetLocalized calls below so they return the chosen language.
        cSetLocale(PrimaryLocale)

        Dim Temp As String
        Dim TempArray() As String
        Dim i As Short

        ' The default country code and the registry value name for the default profile are also
        ' looked up per language, so they change along with the labels.
        Fax4WinBasics.DefaultCountryCode = GetLocalized("Fax4Win.DefaultCountryCode")
        Fax4WinBasics.regValueDefaultProfile = GetLocalized("Registry.Value.DefaultProfile")

        Fax4WinBasics.PrioNowString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.Now")
        Fax4WinBasics.PrioNightString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.Night")
        Fax4WinBasics.PrioTimeString = GetLocalized("Fax4Win.SendFax.ExecutionTimeLabel.GivenTime")
        Fax4WinBasics.ResolutionHighString = GetLocalized("Fax4Win.SendFax.ResolutionLabel.High")
        Fax4WinBasics.ResolutionLowString = GetLocalized("Fax4Win.SendFax.ResolutionLabel.Low")

        Fax4WinBasics.JobStateStringUndefined = GetLocalized("Fax4Win.JobState.Name.Undefined")
        Fax4WinBasics.JobStateStringAnyError = GetLocalized("Fax4Win.JobState.Name.AnyError")
        Fax4WinBasics.JobStateStringDatabaseError = GetLocalized("Fax4Win.JobState.Name.DatabaseError")
        Fax4WinBasics.JobStateStringAcceptError = GetLocalized("Fax4Win.JobState.Name.AcceptError")
        Fax4WinBasics.JobStateStringCommError = GetLocalized("Fax4Win.JobState.Name.CommError")
        Fax4WinBasics.JobStateStringInvalid = GetLocalized("Fax4Win.JobState.Name.Invalid")
        Fax4WinBasics.JobStateStringOnHold = GetLocalized("Fax4Win.JobState.Name.OnHold")
        Fax4WinBasics.JobStateStringReleased = GetLocalized("Fax4Win.JobState.Name.Released")
        Fax4WinBasics.JobStateStringTransmitted = GetLocalized("Fax4Win.JobState.Name.Transmitted")
        Fax4WinBasics.JobStateStringWaiting = GetLocalized("Fax4Win.JobState.Name.Waiting")

        Fax4WinBasics.JobStateStringProcessing = GetLocalized("Fax4Win.JobState.Name.Processing")
        Fax4WinBasics.JobStateString2bCancelled = GetLocalized("Fax4Win.JobState.Name.2bCancelled")
        Fax4WinBasics.JobStateStringCancelling = GetLocalized("Fax4Win.JobState.Name.Cancelling")
        Fax4WinBasics.JobStateStringCompleted = GetLocalized("Fax4Win.JobState.Name.Completed")

        Fax4WinBasics.JobStateTipAnyError = GetLocalized("Fax4Win.JobState.Tip.AnyError")
        Fax4WinBasics.JobStateTipDatabaseError = GetLocalized("Fax4Win.JobState.Tip.DatabaseError")
        Fax4WinBasics.JobStateTipAcceptError = GetLocalized("Fax4Win.JobState.Tip.AcceptError")
        Fax4WinBasics.JobStateTipCommError = GetLocalized("Fax4Win.JobState.Tip.CommError")
        Fax4WinBasics.JobStateTipInvalid = GetLocalized("Fax4Win.JobState.Tip.Invalid")
        Fax4WinBasics.JobStateTipOnHold = GetLocalized("Fax4Win.JobState.Tip.OnHold")
        Fax4WinBasics.JobStateTipReleased = GetLocalized("Fax4Win.JobState.Tip.Released")
        Fax4WinBasics.JobStateTipTransmitted = GetLocalized("Fax4Win.JobState.Tip.Transmitted")
        Fax4WinBasics.JobStateTipWaiting = GetLocalized("Fax4Win.JobState.Tip.Waiting")

        Fax4WinBasics.JobStateTipProcessing = GetLocalized("Fax4Win.JobState.Tip.Processing")
        Fax4WinBasics.JobStateTip2bCancelled = GetLocalized("Fax4Win.JobState.Tip.2bCancelled")
        Fax4WinBasics.JobStateTipCancelling = GetLocalized("Fax4Win.JobState.Tip.Cancelling")
        Fax4WinBasics.JobStateTipCompleted = GetLocalized("Fax4Win.JobState.Tip.Completed")
        Fax4WinBasics.JobStateTipUndefined = GetLocalized("Fax4Win.JobState.Tip.Undefined")

        Fax4WinBasics.FaxHubStatusDescription_OK = GetLocalized("Fax4Win.FaxHubStatusDescription.OK")
        Fax4WinBasics.FaxHubStatusDescription_BLACKLIST = GetLocalized("Fax4Win.FaxHubStatusDescription.BLACKLIST")
        Fax4WinBasics.FaxHubStatusDescription_PBLACKLIST = GetLocalized("Fax4Win.FaxHubStatusDescription.PBLACKLIST")
        Fax4WinBasics.FaxHubStatusDescription_CANCELLED = GetLocalized("Fax4Win.FaxHubStatusDescription.CANCELLED")
        Fax4WinBasics.FaxHubStatusDescription_BUSY = GetLocalized("Fax4Win.FaxHubStatusDescription.BUSY")
        Fax4WinBasics.FaxHubStatusDescription_RING_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.RING_TO")
        Fax4WinBasics.FaxHubStatusDescription_DIAL_NC = GetLocalized("Fax4Win.FaxHubStatusDescription.DIAL_NC")
        Fax4WinBasics.FaxHubStatusDescription_NOFAX_DIS = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_DIS")
        Fax4WinBasics.FaxHubStatusDescription_REM_DIS = GetLocalized("Fax4Win.FaxHubStatusDescription.REM_DIS")
        Fax4WinBasics.FaxHubStatusDescription_PAGE_SEND_ERR = GetLocalized("Fax4Win.FaxHubStatusDescription.PAGE_SEND_ERR")
        Fax4WinBasics.FaxHubStatusDescription_EOD_FAILED = GetLocalized("Fax4Win.FaxHubStatusDescription.EOD_FAILED")
        Fax4WinBasics.FaxHubStatusDescription_EOD_FAILD = GetLocalized("Fax4Win.FaxHubStatusDescription.EOD_FAILD")
        Fax4WinBasics.FaxHubStatusDescription_WRONG_NO = GetLocalized("Fax4Win.FaxHubStatusDescription.WRONG_NO")
        Fax4WinBasics.FaxHubStatusDescription_NOFAX_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_TO")
        Fax4WinBasics.FaxHubStatusDescription_BAD_LINES = GetLocalized("Fax4Win.FaxHubStatusDescription.BAD_LINES")
        Fax4WinBasics.FaxHubStatusDescription_NOFAX_CO = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX_CO")
        Fax4WinBasics.FaxHubStatusDescription_NOFAX = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFAX")
        Fax4WinBasics.FaxHubStatusDescription_WOUT_TO = GetLocalized("Fax4Win.FaxHubStatusDescription.WOUT_TO")
        Fax4WinBasics.FaxHubStatusDescription_BADFILE = GetLocalized("Fax4Win.FaxHubStatusDescription.BADFILE")
        Fax4WinBasics.FaxHubStatusDescription_NOFILE = GetLocalized("Fax4Win.FaxHubStatusDescription.NOFILE")
        Fax4WinBasics.FaxHubStatusDescription_RMT_CSID = GetLocalized("Fax4Win.FaxHubStatusDescription.RMT_CSID")
        Fax4WinBasics.FaxHubStatusDescription_BAD_IPS_PAGE = GetLocalized("Fax4Win.FaxHubStatusDescription.BAD_IPS_PAGE")
        Fax4WinBasics.FaxHubStatusDescription_NO_TRAINING = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_TRAINING")
        Fax4WinBasics.FaxHubStatusDescription_NO_TRAIN = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_TRAIN")
        Fax4WinBasics.FaxHubStatusDescription_DIAL_GF = GetLocalized("Fax4Win.FaxHubStatusDescription.DIAL_GF")
        Fax4WinBasics.FaxHubStatusDescription_CHANGED_NO = GetLocalized("Fax4Win.FaxHubStatusDescription.CHANGED_NO")
        Fax4WinBasics.FaxHubStatusDescription_NO_REMOTEINFO = GetLocalized("Fax4Win.FaxHubStatusDescription.NO_REMOTEINFO")


        Fax4WinBasics.tokenColumnHeadingBillingCode = GetLocalized("Fax4Win.ColumnHeading.BillingCode")
        Fax4WinBasics.tokenColumnHeadingFaxNumber = GetLocalized("Fax4Win.ColumnHeading.FaxNumber")
        Fax4WinBasics.tokenColumnHeadingNumberComment = GetLocalized("Fax4Win.ColumnHeading.NumberComment")
        Fax4WinBasics.tokenColumnHeadingStatus = GetLocalized("Fax4Win.ColumnHeading.Status")
        Fax4WinBasics.tokenColumnHeadingJobComment = GetLocalized("Fax4Win.ColumnHeading.JobComment")
        Fax4WinBasics.tokenColumnHeadingPageCount = GetLocalized("Fax4Win.ColumnHeading.PageCount")
        Fax4WinBasics.tokenColumnHeadingExecutionDateTime = GetLocalized("Fax4Win.ColumnHeading.ExecutionTime")
        Fax4WinBasics.tokenColumnHeadingExpress = GetLocalized("Fax4Win.ColumnHeading.Express")
        Fax4WinBasics.tokenColumnHeadingJobSuccess = GetLocalized("Fax4Win.ColumnHeading.JobSuccess")
        Fax4WinBasics.labelCountCurrent = GetLocalized("Fax4Win.Count.Currrent")
        Fax4WinBasics.labelCountDone = GetLocalized("Fax4Win.Count.Done")

        ' The heading list arrives as one string of quoted names joined by "," with quotes. Mid
        ' drops the outer first and last characters, and Split then cuts at each
        ' quote-comma-quote. For example, the 13 characters "A","B","C" become A","B","C, which
        ' splits into A, B and C at indexes 0 to 2.
        Temp = GetLocalized("Report.Heading.FormatedNamesList")
        TempArray = Split(Mid(Temp, 2, Len(Temp) - 2), """,""")
        ' Elements keep their Split index, so JobDetailsColumnHeadings must be at least as long as
        ' the list.
        For i = LBound(TempArray) To UBound(TempArray)
            JobDetailsColumnHeadings(i) = TempArray(i)
        Next
        ' Slot 7 is then overwritten with the billing code heading, whatever the list placed
        ' there.
        i = 7
        JobDetailsColumnHeadings(i) = GetLocalized("Report.Heading.FormatedBillingCode")
        ' Mid from position 3 with length Len − 3 drops the first two and the last character; a
        ' 12-character value keeps its characters 3 to 11.
        JobDetailsColumnHeadings(i) = Mid(JobDetailsColumnHeadings(i), 3, Len(JobDetailsColumnHeadings(i)) - 3)

    End Sub

    ''' <summary>
    ''' Maps the current thread culture name to an underscore code. The Return means Err_Proc runs
    ''' only when reading the culture throws, and then German is used.
    ''' </summary>
    Function getDefaultLangCode() As String
        Dim currentCulture As String
        Dim lang_code As String
        On Error GoTo Err_Proc
        currentCulture = System.Threading.Thread.CurrentThread.CurrentCulture.ToString
        lang_code = getLANG_Code_by_CultureCode(currentCulture)
        Return lang_code
Err_Proc:
        lang_code = LANG_DE_Code
        Diagnostics.Trace.WriteLine("getDefaultLangCode=" & lang_code)
        Return lang_code
    End Function

    ''' <summary>
    ''' A culture outside the four listed, such as de-AT or en-AU, falls to Case Else and yields the
    ''' German code.
    ''' </summary>
    Function getLANG_Code_by_CultureCode(iCultureCode As String) As String
        Dim lang_code As String
        Select Case iCultureCode
            Case LANG_EN_GB_CultureCode
                lang_code = LANG_EN_GB_Code
            Case LANG_EN_US_CultureCode
                lang_code = LANG_EN_US_Code
            Case LANG_FR_CultureCode
                lang_code = LANG_FR_Code
            Case LANG_IT_CultureCode
                lang_code = LANG_IT_Code
            Case Else
                lang_code = LANG_DE_Code
        End Select
        Diagnostics.Trace.WriteLine("getLANG_Code_by_CultureCode=" & lang_code)
        Return lang_code
    End Function

    ''' <summary>
    ''' Reads the stored language from the current user's options key first. The machine-wide key is
    ''' read only when the user value is missing or empty.
    ''' </summary>
    Function getStoredLangCode() As String
        Dim UserLang As String
        UserLang = String.Empty
        
        ' Any exception, such as a missing key or an unreadable value, is swallowed, and whatever
        ' UserLang held at that point is kept.
        Try
            Using Root As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Norvato\Options")
                If Root IsNot Nothing Then
                    UserLang = CStr(Root.GetValue("Locale", [String].Empty))
                End If
            End Using


            If [String].IsNullOrEmpty(UserLang) Then
                Using Root As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Norvato\Options")
                    UserLang = CStr(Root.GetValue("Locale", [String].Empty))
                End Using
            End If
        Catch ex As Exception
        End Try

        ' The value must equal one of the five underscore codes exactly, since List.Contains uses
        ' ordinal equality. Anything else, including "de-DE" or "DE_de", is turned into an empty
        ' string, so an empty result means no usable stored value.
        Dim allowedValues As New List(Of String)(New String() {LANG_DE_Code, LANG_EN_GB_Code, LANG_EN_US_Code, LANG_FR_Code, LANG_IT_Code})
        If Not allowedValues.Contains(UserLang) Then
            UserLang = String.Empty
        End If

        Diagnostics.Trace.WriteLine("getStoredLangCode=" & UserLang)
        Return UserLang
    End Function

    ''' <summary>
    ''' Returns the applied language, or the thread-culture default when none has been applied yet.
    ''' </summary>
    Function getCurrentLangCode() As String
        If currentLangCode = "" Then
            getCurrentLangCode = getDefaultLangCode()
        Else
            getCurrentLangCode = currentLangCode
        End If
        Diagnostics.Trace.WriteLine("getCurrentLangCode=" & getCurrentLangCode)
    End Function

    ''' <summary>
    ''' Example: with currentLangCode "fr_FR" this returns "Français"; with it empty, the name comes
    ''' from the thread culture's code.
    ''' </summary>
    Function getCurrentLangName() As String
        'getCurrentLangCode   getLANG_Name
        getCurrentLangName = getLANG_Name(getCurrentLangCode())
        Diagnostics.Trace.WriteLine("getCurrentLangName=" & getCurrentLangName)
    End Function

    ''' <summary>
    ''' Uses rm and currentCI, which only setCurrentLangCode assigns, so that sub must have run
    ''' first. A key missing from the resources gives "" instead of Nothing.
    ''' </summary>
    Function getRecourceString(iKey As String) As String
        Dim ReturnValue As String
        On Error GoTo Err_Proc
        ReturnValue = rm.GetString(iKey, currentCI)
        If ReturnValue Is Nothing Then
            ReturnValue = ""
        End If
' The label is also reached on normal flow, so the assignment below runs whether or not an error
' occurred.
Err_Proc:
        getRecourceString = ReturnValue
        Diagnostics.Trace.WriteLine(String.Format("getRecourceString({0})={1}", iKey, getRecourceString))
    End Function

    ''' <summary>
    ''' Applies a language in four steps: it stores the code, sets the UI and regular cultures of
    ''' the current thread, rebuilds the resource manager for the new UI culture, and reloads the
    ''' native labels through Init. Example: "fr_FR" gives culture code "fr-FR", UI culture "fr",
    ''' and regular culture fr-FR.
    ''' </summary>
    Sub setCurrentLangCode(iLangCode As String)
        On Error GoTo Err_set_currentLangName_param

        currentLangCode = iLangCode
        ' Only the first two letters of the culture code are used, so en-GB and en-US both become
        ' the neutral culture "en". The regular culture is that language's specific culture (en-US
        ' for "en"), since Mono's RegionInfo, which PageSetupDialog reads, refuses a neutral one.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(getCultureCode(iLangCode).Substring(0, 2))
        System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(System.Threading.Thread.CurrentThread.CurrentUICulture.Name)
        GoTo set_currentLangName_param

' If building either culture throws, the default from the current thread culture replaces the
' requested code, and both cultures are rebuilt from it. Resume Next keeps a second failure from
' aborting the sub.
Err_set_currentLangName_param:
        On Error Resume Next

        currentLangCode = getDefaultLangCode()
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(getCultureCode(getDefaultLangCode()).Substring(0, 2))
        System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(System.Threading.Thread.CurrentThread.CurrentUICulture.Name)

' Both the success path and the fallback path continue here.
set_currentLangName_param:
        On Error GoTo Err_set_currentLangName

        ' getRecourceString reads this pair of values.
        currentCI = System.Threading.Thread.CurrentThread.CurrentUICulture
        rm = New System.Resources.ResourceManager("Fenreno.Fenreno", System.Reflection.Assembly.GetExecutingAssembly())
' An error while building the resource manager jumps to this label, so Init still runs and the
' native labels follow the new language.
Err_set_currentLangName:
        On Error GoTo Err_Proc

        Init(currentLangCode)

' Errors raised inside Init end the sub without any message.
Err_Proc:
    End Sub

    ''' <summary>
    ''' Trim lets padded codes match, so " it_IT " gives "it-IT". An unknown or empty code gives
    ''' "de-DE".
    ''' </summary>
    Function getCultureCode(iLangCode As String) As String
        Select Case Trim(iLangCode)
            Case LANG_FR_Code
                getCultureCode = LANG_FR_CultureCode
            Case LANG_EN_GB_Code
                getCultureCode = LANG_EN_GB_CultureCode
            Case LANG_EN_US_Code
                getCultureCode = LANG_EN_US_CultureCode
            Case LANG_IT_Code
                getCultureCode = LANG_IT_CultureCode
            Case Else
                getCultureCode = LANG_DE_CultureCode
        End Select
        Diagnostics.Trace.WriteLine(String.Format("getCultureCode({0})={1}", iLangCode, getCultureCode))

    End Function


    ''' <summary>
    ''' Only records the code. It changes no culture and reloads no labels; setCurrentLangCode is
    ''' what applies a language.
    ''' </summary>
    Sub setCurrentLangname(iLangName As String)
        currentLangCode = getLANG_Code(iLangName)
    End Sub

    ''' <summary>
    ''' Reverse of getLANG_Name over the display names. An unlisted name, such as "Español", gives
    ''' "de_DE".
    ''' </summary>
    Function getLANG_Code(iLangName As String) As String
        Select Case Trim(iLangName)
            Case LANG_DE_Name
                getLANG_Code = LANG_DE_Code
            Case LANG_EN_GB_Name
                getLANG_Code = LANG_EN_GB_Code
            Case LANG_EN_US_Name
                getLANG_Code = LANG_EN_US_Code
            Case LANG_FR_Name
                getLANG_Code = LANG_FR_Code
            Case LANG_IT_Name
                getLANG_Code = LANG_IT_Code
            Case Else
                getLANG_Code = LANG_DE_Code
        End Select
        Diagnostics.Trace.WriteLine(String.Format("getLANG_Code({0})={1}", iLangName, getLANG_Code))

    End Function

    ''' <summary>
    ''' An unknown code gives "Deutsch", so a round trip through getLANG_Code and back can turn
    ''' unknown input into German.
    ''' </summary>
    Function getLANG_Name(iLangCode As String) As String
        Select Case Trim(iLangCode)
            Case LANG_DE_Code
                getLANG_Name = LANG_DE_Name
            Case LANG_EN_GB_Code
                getLANG_Name = LANG_EN_GB_Name
            Case LANG_EN_US_Code
                getLANG_Name = LANG_EN_US_Name
            Case LANG_FR_Code
                getLANG_Name = LANG_FR_Name
            Case LANG_IT_Code
                getLANG_Name = LANG_IT_Name
            Case Else
                getLANG_Name = LANG_DE_Name
        End Select
        Diagnostics.Trace.WriteLine(String.Format("getLANG_Name({0})={1}", iLangCode, getLANG_Name))
    End Function

    ''' <summary>
    ''' Keeps only the first two characters of the native primary locale, so a value such as en_US
    ''' gives "en". A zero address gives "".
    ''' </summary>
    Function GetUserPrimaryLocale() As String
        GetUserPrimaryLocale = Left(cStr2bStr(cGetUserPrimaryLocale), 2)
    End Function

    ''' <summary>
    ''' Copies native text at an address into a .NET string. A Length of −1 means the length is
    ''' measured with cStrLen. Zero and negative addresses give "" without calling the library.
    ''' </summary>
    Private Function cStr2bStr(cString As Integer, Optional Length As Integer = -1) As String
        If cString > 0 Then
            If Length < 0 Then
                Length = cStrLen(cString)
            End If
            ' Builds a string of exactly Length characters so that cMemCpy has a buffer of the
            ' right size to overwrite.
            cStr2bStr = StrDup(Length, Chr(20))
            cMemCpy(cStr2bStr, cString, Length)
        Else
            cStr2bStr = ""
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the native call returns 1. Any other value, or an exception from the
    ''' call, gives False.
    ''' </summary>
    Function LoadBundle(ByRef BundleName As String) As Boolean
        On Error GoTo Err_Proc
        If cLoadBundle(BundleName) = 1 Then
            LoadBundle = True
        Else
            LoadBundle = False
        End If
        Exit Function
Err_Proc:
        LoadBundle = False
    End Function

    ''' <summary>
    ''' Fetches the translation for Key and fills placeholders %1 to %3. Each default equals its own
    ''' placeholder, so an omitted argument leaves that marker in the text. Example: "Page %1 of %2"
    ''' with Arg1 "5" gives "Page 5 of %2".
    ''' </summary>
    Public Function GetLocalized(ByRef Key As String, Optional ByRef Arg1 As String = "%1", Optional ByRef Arg2 As String = "%2", Optional ByRef Arg3 As String = "%3") As String
        On Error Resume Next
        Dim Temp As Integer

        Temp = cGetLocalized(Key)
        ' A zero address means the library has no text for the key; the caller gets "" and the
        ' miss is traced.
        If IsNothing(Temp) OrElse Temp = 0 Then
            Diagnostics.Trace.WriteLine(String.Format("Error while retrieving translation for '{0}'", Key))
            Return String.Empty
        End If
        GetLocalized = cStr2bStr(Temp)

        ' Replacement runs in order, so %2 inside Arg1's value would itself be replaced by Arg2 on
        ' the next line.
        If Arg1 <> "%1" Then GetLocalized = Replace(GetLocalized, "%1", Arg1)
        If Arg2 <> "%2" Then GetLocalized = Replace(GetLocalized, "%2", Arg2)
        If Arg3 <> "%3" Then GetLocalized = Replace(GetLocalized, "%3", Arg3)

        Diagnostics.Trace.WriteLine(String.Format("GetLocalized({0}, ...)={1}", Key, GetLocalized))
    End Function

    ''' <summary>
    ''' Returns every translation the library holds for Key. The first loop counts entries up to the
    ''' first zero, and the second fills the array from the last index down.
    ''' </summary>
    Public Function GetAllLocalized(ByRef Key As String) As String()
        Dim ArrayPointer As Integer
        ArrayPointer = cGetAllLocalized(Key)
        Dim ByeCount As Integer = 0
        While cGetArrayElement(ArrayPointer, ByeCount) <> 0
            ByeCount += 1
        End While

        Dim InternalArray() As String
        ' Example: three addresses followed by a zero give a count of 3, a three-element array,
        ' and reads at indexes 2, 1 and 0.
        If ByeCount > 0 Then
            ReDim InternalArray(ByeCount - 1)
            While ByeCount > 0
                ByeCount -= 1
                InternalArray(ByeCount) = cStr2bStr(cGetArrayElement(ArrayPointer, ByeCount))
            End While
        Else
            ' When there are no entries, a single element "???Key???" is returned, so callers
            ' always get at least one string.
            ReDim InternalArray(0)
            InternalArray(0) = "???" + Key + "???"
        End If

        ' CopyArray hands back a separate array rather than the local one.
        GetAllLocalized = VB6.CopyArray(InternalArray)

        Diagnostics.Trace.WriteLine(String.Format("GetAllLocalized({0}, ...)={1}", Key, String.Join(",", GetAllLocalized)))
    End Function


    ''' <summary>
    ''' Starts from the common application-data folder and returns a shared documents location
    ''' derived from it, or "" when the folder path is empty.
    ''' </summary>
    Function allUsersDocumentsDir() As String
        Dim ret As String
        Dim documentsDir As String

        ret = ""

        documentsDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        If Len(documentsDir) > 0 Then
            ' A path containing ProgramData, in any letter case, is returned unchanged. Otherwise
            ' the documents folder beside it in the All Users profile is used, with the German
            ' folder name when the path already contains "dokumente". An empty path gives "".
            If InStr(1, LCase(documentsDir), LCase("ProgramData")) > 0 Then
                ret = documentsDir
            Else
                If InStr(1, LCase(documentsDir), "dokumente") > 0 Then
                    ' GetDirectoryName takes the parent folder, so "C:\Dokumente und
                    ' Einstellungen\All Users\Anwendungsdaten" becomes "C:\Dokumente und
                    ' Einstellungen\All Users\Dokumente". Any other path without ProgramData gets
                    ' "\Documents" beside its parent instead.
                    ret = System.IO.Path.GetDirectoryName(documentsDir) & "\Dokumente"
                Else
                    ret = System.IO.Path.GetDirectoryName(documentsDir) & "\Documents"
                End If
            End If
        End If

        allUsersDocumentsDir = ret
    End Function

End Module
