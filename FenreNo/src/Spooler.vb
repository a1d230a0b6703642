Module Spooler
    ''' <summary>
    ''' This is in seconds. It is also the longest delay CheckAllSpoolDirs returns and the 10-second
    ''' step in SpoolerInterval2Seconds, so changing it changes both.
    ''' </summary>
    Private Const TimeBetweenProfileCheck As Integer = 10
    ''' <summary>
    ''' The arrays are used from index 1, and profiles beyond this count are not spooled.
    ''' </summary>
    Private Const SpoolingProfilesMaxCount As Integer = 100

    Private TimeLastCheckedProfiles As Integer
    Private SpoolingProfilesCount As Integer
    Private SpoolingProfileKeys() As String
    Private SpoolingLastRead() As Integer
    Private SpoolingInterval() As Integer
    Private LastProfileCheck As Integer

    Public Function CheckAllSpoolDirs() As Integer
        ' Prüft alle Spooling Verzeichnisse, in deren Profil das Spooling
        ' eingeschaltet wurde, ob es Zeit zum Prüfen werden
        ' prüft weiterhin, ob es Zeit gibt, die Anzahl der aktiven Profile neu festzustellen
        ' gibt die Ms zurück, nach der die nächste Prüfung stattfinden solle

        Dim i As Short
        Dim CurrentTime As Integer
        Dim SecondsUntilCheck As Integer
        Dim NextSpoolCheckTime As Integer

        CurrentTime = Time_t()
        ' Überprüfen, ob es Zeit wird, die aktiven Profile mit Spooling zu ermitteln
        If LastProfileCheck > 0 Then NextSpoolCheckTime = TimeBetweenProfileCheck - Minus(CurrentTime, LastProfileCheck)
        If NextSpoolCheckTime <= 0 Then
            ' Es ist Zeit für eine Erfassung der Spooling Profile
            CheckProfiles()
            LastProfileCheck = CurrentTime
        End If
        ' die einzelnen Spooling Profile prüfen
        NextSpoolCheckTime = TimeBetweenProfileCheck
        For i = 1 To SpoolingProfilesCount
            ' die einzelnen Profile unabhängig behandeln
            ' Letztes Einlesen: ist jetzt: 0 oder Differenz
            If SpoolingLastRead(i) = 0 Then
                SecondsUntilCheck = 0
            Else
                SecondsUntilCheck = Minus(CurrentTime, SpoolingLastRead(i))
                ' A difference of zero or less leaves SecondsUntilCheck at or below zero, so the
                ' folder is read now. For example, an interval of 60 with the last read 45 s ago
                ' gives 15.
                If SecondsUntilCheck > 0 Then
                    SecondsUntilCheck = SpoolingInterval(i) - SecondsUntilCheck
                End If
            End If
            If SecondsUntilCheck <= 0 Then
                ' es ist Zeit zum Prüfen
                ReadSpoolFolder(SpoolingProfileKeys(i))
                ' The time is taken after the read, so the read's own duration does not shorten
                ' the next wait.
                SpoolingLastRead(i) = Time_t()
                ' Ermitteln, wann als nächstes geprüft werden soll
                If SpoolingInterval(i) < NextSpoolCheckTime Then
                    NextSpoolCheckTime = SpoolingInterval(i)
                End If
            Else
                ' es ist noch nicht Zeit zum Prüfen, also generell prüfen, ob es früher als erwartet wird
                If SecondsUntilCheck < NextSpoolCheckTime Then
                    NextSpoolCheckTime = SecondsUntilCheck
                End If
            End If
        Next
        ' An interval of 0 can leave this at 0, and the 10-second default then prevents a zero
        ' delay.
        If NextSpoolCheckTime > 0 Then
            CheckAllSpoolDirs = NextSpoolCheckTime * 1000
        Else
            CheckAllSpoolDirs = TimeBetweenProfileCheck * 1000
        End If
    End Function

    Private Sub CheckProfiles()
        Dim Sect As String
        Dim Sctnr As Short
        Dim MaxCount As Integer

        If TimeLastCheckedProfiles = 0 Then
            ReDim SpoolingProfileKeys(SpoolingProfilesMaxCount)
            ReDim SpoolingLastRead(SpoolingProfilesMaxCount)
            ReDim SpoolingInterval(SpoolingProfilesMaxCount)
        End If
        ' This repeats the 10-second throttle, so a call within that time keeps the old list. A
        ' refresh reloads the last-read times from the registry.
        If TimeLastCheckedProfiles = 0 Or Minus(Time_t(), TimeLastCheckedProfiles) >= TimeBetweenProfileCheck Then
            SpoolingProfilesCount = 0
            Sctnr = 0
            MaxCount = &H80000001
            Do
                Sect = RegGetSection(Sctnr, MaxCount)
                ' When the first enumeration returns an empty name, it restarts once at index 0
                ' with &H80000002.
                If Len(Sect) = 0 And MaxCount = &H80000001 Then
                    MaxCount = &H80000002
                    Sctnr = 0
                    Sect = RegGetSection(Sctnr, MaxCount)
                End If
                If Right(Sect, 8) = " Profile" Then
                    If ProfileAtCurrentUser(Sect) And ProfileExisting(Sect) And SpoolerEnabled(Sect) Then
                        SpoolingProfilesCount = SpoolingProfilesCount + 1
                        SpoolingProfileKeys(SpoolingProfilesCount) = Sect
                        SpoolingLastRead(SpoolingProfilesCount) = SpoolerLastRead(Sect)
                        SpoolingInterval(SpoolingProfilesCount) = SpoolerInterval2Seconds(SpoolerInterval(Sect))
                    End If
                End If
                Sctnr = Sctnr + 1
            Loop Until Len(Sect) = 0 Or SpoolingProfilesCount = SpoolingProfilesMaxCount
            TimeLastCheckedProfiles = Time_t()
        End If
    End Sub

    Private Sub ReadSpoolFolder(ByRef ProfileKey As String)
        Dim sb As String, sbStyle As System.Windows.Forms.Border3DStyle
        Fax4Win.FaxView().Cursor = System.Windows.Forms.Cursors.WaitCursor
        sb = Fax4Win.FaxView().SB_StatusText.Text
        sbStyle = Fax4Win.FaxView().SB_StatusText.BorderStyle
        Fax4Win.FaxView().SB_StatusText.Text = "Spooling für Profil '" & CurrProfileName(ProfileKey) & "'  "
        Fax4Win.FaxView().SB_StatusText.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        ' Check and see if there are new faxes to send
        Fax4Win.DoSpoolOnProfile(ProfileKey, AddressOf JobListUtils.AddJob, AddressOf WeekNumTree.WeekNumTree_Add, AddressOf cErrorLogEvent)
        ' The time is stored so the next profile refresh starts from this read.
        SetSpoolerLastRead(ProfileKey)
        Fax4Win.FaxView().Cursor = System.Windows.Forms.Cursors.Default
        Fax4Win.FaxView().SB_StatusText.Text = sb
        Fax4Win.FaxView().SB_StatusText.BorderStyle = sbStyle
    End Sub

    Public Function SpoolerInterval2Seconds(ByVal value As Integer) As Integer
        On Error Resume Next
        ' 0-5 gives 0-5 s, 6-11 gives 10-60 s in steps of TimeBetweenProfileCheck, 12-15 gives 2-5
        ' min, 16-20 gives 10-30 min, and 21-29 gives 45-165 min. From 30 up the result is value -
        ' 27 hours, so 30 gives 3 h.
        If value <= 11 Then
            If value <= 5 Then
                SpoolerInterval2Seconds = value * 1
            Else
                SpoolerInterval2Seconds = (value - 5) * TimeBetweenProfileCheck
            End If
        Else
            If value <= 29 Then
                If value <= 15 Then
                    SpoolerInterval2Seconds = value - 10
                ElseIf value <= 20 Then
                    SpoolerInterval2Seconds = (value - 14) * 5
                Else
                    SpoolerInterval2Seconds = (value - 18) * 15
                End If
                SpoolerInterval2Seconds = SpoolerInterval2Seconds * 60
            Else
                SpoolerInterval2Seconds = value - 27
                SpoolerInterval2Seconds = SpoolerInterval2Seconds * 60 * 60
            End If
        End If
    End Function

End Module
